''' <summary>
''' Reads map records out of a chosen executable and lets the user pick one by its map name, storing
''' the pick in Main.MapIndex. The constructor fills Main.MapsSt from the file before the list box
''' is filled from it.
''' </summary>
Public Class SelectMap
    Private Sub enterb_Click(sender As Object, e As EventArgs) Handles enterb.Click
        If maplist.SelectedIndex = -1 Then
            My.Computer.Audio.PlaySystemSound(System.Media.SystemSounds.Asterisk)
            Exit Sub
        End If
        Main.MapIndex = maplist.SelectedIndex
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub cancelb_Click(sender As Object, e As EventArgs) Handles cancelb.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Sub New(Path As String)

        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()
        SearchExe(Path)
        ListMaps()
        ' InitializeComponent() 呼び出しの後で初期化を追加します。
    End Sub

    Public Sub SearchExe(Path As String)
        Dim data() As Byte = My.Computer.FileSystem.ReadAllBytes(Path)
        Dim startaddr As Integer = &H169010
        Dim record As Integer = -1
        Dim finish As Boolean = False
        Dim tmp(199) As Byte
        Dim skip As Boolean = True
        Dim lineCounter As Byte = 0
        Dim lineCounter2 As Byte
        Dim SearchingString As String = Nothing

        ' Each record is 200 bytes from a fixed offset and holds three Shift-JIS fields. One
        ' MapsSt entry is grown per record and then filled field by field.
        Main.MapsSt = {}

        Do Until finish 'どこから終わったかわからないまま突っ走る
            If skip Then
                ReDim Preserve Main.MapsSt(Main.MapsSt.Length)
                record += 1
                lineCounter = 0
                lineCounter2 = 0
                skip = False
            End If


            ' Field offsets and lengths: the tileset is at record*200 with 32 bytes, the IDName at
            ' +32 with 36 bytes, and the MapName at +32+133 with 35 bytes.
            Array.Copy(data, (startaddr + 32 * lineCounter2) + record * 200 + lineCounter * 133, tmp, 0, 36 - lineCounter + 4 * (lineCounter2 - 1))
            SearchingString = ConvertByteArrayToString(tmp)


            Array.Copy(data, startaddr + ((record + 1) * 200), tmp, 0, 200)
            ' If the following record is made only of 255 bytes, the scan ends and the entry
            ' opened for the current record is dropped.
            If tmp.Min = 255 Then 'げんだいを超えたら終わり
                ReDim Preserve Main.MapsSt(Main.MapsSt.Length - 2)
                finish = True '全部の行の英語を攻略済み
                skip = True
            Else 'でなかったら続く
                If lineCounter2 = 0 Then 'タイルセット
                    Main.MapsSt(Main.MapsSt.Length - 1).TileSet = Trim(SearchingString)
                    lineCounter2 = 1
                ElseIf lineCounter = 0 Then 'IDNAME

                    ' An IDName beginning with \empty discards the entry, and the loop starts the
                    ' next record.
                    If SearchingString.IndexOf("\empty") = 0 Then '最後にえぬぷい入ってる奴
                        ReDim Preserve Main.MapsSt(Main.MapsSt.Length - 2)
                        skip = True
                        Continue Do
                    End If

                    Main.MapsSt(Main.MapsSt.Length - 1).IDName = Trim(SearchingString)
                    lineCounter = 1
                Else 'えむぺーな
                    Main.MapsSt(Main.MapsSt.Length - 1).MapName = Trim(SearchingString)
                    skip = True
                End If

                tmp = New Byte(199) {}
                SearchingString = Nothing
            End If


        Loop
    End Sub

    Private Sub ListMaps()
        For i = 0 To Main.MapsSt.Length - 1
            maplist.Items.Add(Main.MapsSt(i).MapName)
        Next
        My.Application.DoEvents()
    End Sub

    Private Function ConvertByteArrayToString(ByVal byteArray() As Byte) As String

        Dim sjis As System.Text.Encoding = System.Text.Encoding.GetEncoding("SHIFT_JIS")
        Dim i As Integer = 0
        Dim strData As String
        For j = 0 To byteArray.Length - 1
            ' Text ends at the first zero byte. With no zero byte, i stays 0 and the result is an
            ' empty string.
            If byteArray(j) = 0 Then
                i = j
                Exit For
            End If
        Next j
        Dim tmp((i - 1)) As Byte
        Array.Copy(byteArray, 0, tmp, 0, i)
        strData = sjis.GetString(tmp)


        Return strData

    End Function

End Class
