' Lists the stored maps, makes a chosen one the active map, and writes the active map's filled
' cells as text commands. Loading fills the list; picking an entry assigns that map to SetADD,
' sets Main.ActiveMap and redraws Main; the review button rebuilds the text from whatever SetADD
' then holds.
Imports gate.Main
Public Class CodeOpen
    Private Sub output_KeyDown(ByVal sender As Object, _
        ByVal e As System.Windows.Forms.KeyEventArgs) _
        Handles output.KeyDown
      ' [Ctrl]+[A]キーが押されたか調べる
        If e.Control Then
            If e.KeyCode = Keys.A Then
                ' outputの全選択
                output.SelectAll()
            End If
        End If
    End Sub

    ''' <summary>
    ''' リストボックスに格納
    ''' </summary>
    Public Sub LoadMaps()
        ListBox1.Items.Clear()                                  'クリア
        For i = 0 To SetADDMaps.Count - 1
            'リストボックスに追加
            ListBox1.Items.Add("＊" & ZeroFill(i))
        Next
    End Sub

    ''' <summary>
    ''' コード作成
    ''' </summary>
    ''' <param name="IsUseNewLine">改行あり</param>
    Public Sub MakeCode(ByVal IsUseNewLine As Boolean)
        Dim Script As String = Nothing
        Dim val As String
        Dim x, y As Integer
        For cnt = 0 To SetADD.Length() - 1
            If SetADD(cnt) <> -1 Then
                val = "<CMP"
                ' Cells are stored row by row, each row AddSize.x wide: with width 20, cnt 45
                ' gives x 5 and y 2, so a value of 3 yields <CMP0005:0002:0003.
                x = cnt Mod AddSize.x
                y = Math.Floor(cnt / AddSize.x)
                val &= ZeroFill(x) & ":" & ZeroFill(y) & ":" & ZeroFill(SetADD(cnt))
                If IsUseNewLine Then val &= vbCrLf
                Script &= val

            End If
        Next
        output.Text = Script
    End Sub

    Private Sub review_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles review.Click
        output.Text = ""
        ' A checked CheckBox1 puts all commands on one line.
        MakeCode(Not CheckBox1.Checked)
    End Sub

    Private Sub closeb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles closeb.Click
        Close()
    End Sub

    Private Sub CodeOpen_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadMaps()
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox1.SelectedIndexChanged
        ' The index is -1 when nothing is selected, for example after LoadMaps clears the list.
        If ListBox1.SelectedIndex = -1 Then Exit Sub
        SetADD = SetADDMaps(ListBox1.SelectedIndex)      '指定されたmapを読み込み
        Main.ActiveMap = ListBox1.SelectedIndex

        Main.Refresh()
    End Sub

End Class
