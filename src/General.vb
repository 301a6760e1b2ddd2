Imports gate.General
Imports gate.Main


Public Module General
    ''' <summary>
    ''' タイルセットをプロパティ
    ''' </summary>
    Public TileSource As Bitmap

    Public ChipSet() As Bitmap

    Public ScriptSize As Integer

    ''' <summary>
    ''' タイルセットのサイズをプロパティ Bitmap未読み込みで初期値を返す
    ''' </summary>
    Public ReadOnly Property Tsize As Size

        Get

            ' With no tileset loaded, Nothing returns an empty Size, so width and height read as
            ' 0.
            If TileSource Is Nothing Then
                Return Nothing
            Else
                Return TileSource.Size
            End If

        End Get

    End Property

    ''' <summary>
    ''' タイルのサイズをプロパティ Bitmap未読み込みで初期値を返す
    ''' </summary>
    Public ReadOnly Property TBsize As Binallysize
        Get
            If TileSource Is Nothing Then
                Return Nothing
            Else
                ' Pixel size divided by 16 gives the tile grid; a 256x64 tileset gives 16 by 4
                ' tiles.
                Return New Binallysize(TileSource.Size.Width / 16, TileSource.Size.Height / 16)
            End If
        End Get
    End Property

    ''' <summary>
    ''' タイルとtscのセット
    ''' </summary>
    ''' <returns></returns>
    ''' 
    Public Function LoadMap() As Boolean
        'フォーム側checkedchanged
        TilesetLoad()
        ' Must run after TilesetLoad, because it cuts TileSource into chips.
        TileDivide() 'タイルを連番で分解
        PXMLoad()
        ScriptSize = TSCSize()
        ' Failures surface as exceptions, so False is never returned.
        Return True
    End Function

    ''' <summary>
    ''' TSCsizeを確認
    ''' </summary>
    ''' <returns></returns>
    Private Function TSCSize()
        ' FileInfo.Length throws when this script file does not exist.
        Dim fi As New System.IO.FileInfo(IO.Path.GetDirectoryName(Exepath) & "\data\Stage\" & MapsSt(MapIndex).IDName & ".tsc")
        Return fi.Length
    End Function


    ''' <summary>
    ''' pxm読み込み
    ''' </summary>
    Private Sub PXMLoad()
        ' "PXM" and one byte, width and height as 16-bit little-endian, then one byte per tile, row by row.
        Dim data() As Byte = My.Computer.FileSystem.ReadAllBytes(IO.Path.GetDirectoryName(Exepath) & "\data\Stage\" & MapsSt(MapIndex).IDName & ".pxm")
        AddSize = New Binallysize(BitConverter.ToUInt16(data, 4), BitConverter.ToUInt16(data, 6))
        ReDim ADDRESS(AddSize.x * AddSize.y - 1)
        Array.Copy(data, 8, ADDRESS, 0, ADDRESS.Length)
        Main.cleanSetADD(False) '空のシート
    End Sub

    ''' <summary>
    ''' 指定された文字列内で開始文字列と終了文字列に囲まれた文字列を返す
    ''' </summary>
    ''' <param name="str">文字列</param>
    ''' <param name="StartStr">開始文字列</param>
    ''' <param name="Endstr">終了文字列</param>
    ''' <param name="val">開始終了文字列を除いた文字列</param>
    ''' <returns>str内にて開始文字列と終了文字列に囲まれる1つ目の文字列</returns>
    ''' <remarks></remarks>
    Public Function GetEncStr(ByVal str As String, ByVal StartStr As String, ByVal Endstr As String, ByRef val As String) As String
        Dim StartFlg As Boolean = False
        Dim EndFlg As Boolean = False
        Dim result As String = Nothing
        val = Nothing
        ' Each single character is compared, so StartStr and Endstr match only when they are one
        ' character long. Characters after the start marker go to the result, and characters after
        ' the end marker go to val. Later markers are dropped, and with no start marker the result
        ' stays Nothing.
        For cnt As Integer = 0 To str.Length - 1
            If str.Substring(cnt, 1) = StartStr Then
                StartFlg = True
            ElseIf str.Substring(cnt, 1) = Endstr Then
                EndFlg = True
            ElseIf EndFlg = True Then
                val &= str.Substring(cnt, 1)
            ElseIf StartFlg = True Then
                result &= str.Substring(cnt, 1)
            End If
        Next
        Return result
    End Function


    ''' <summary>
    ''' タイルの分解
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub TileDivide()
        ' Assigning the quotient to Integer rounds instead of truncating, so a width of 250 gives
        ' 16 columns.
        Dim tx As Integer = Tsize.Width / 16
        Dim ty As Integer = Tsize.Height / 16
        ' There is one chip per tile; 16 by 4 tiles give indices 0 to 63.
        ReDim ChipSet(tx * ty - 1)

        For j As Integer = 0 To ty - 1

            For i As Integer = 0 To tx - 1
                '2.タイルを一枚ずつ16x16の小さな画像に髪のボードで描画位置を決めます
                Dim tile_source_board As Bitmap = New Bitmap(16, 16) '元ボード
                Dim line_draw As Graphics = Graphics.FromImage(tile_source_board) '描画開始
                Dim source_rect As Rectangle = New Rectangle(i * 16, j * 16, 16, 16) '描画位置
                Dim dest_rect As Rectangle = New Rectangle(0, 0, 16, 16) '出力位置

                ' Nearest neighbour copies pixels without blending them.
                line_draw.InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor 'おそらく重なり方
                ' Transparent or uncovered pixels end up white.
                line_draw.Clear(Color.White) '背景白塗り
                line_draw.DrawImage(TileSource, dest_rect, source_rect, GraphicsUnit.Pixel) '描画

                ' The clone outlives the board and the Graphics disposed below.
                ChipSet(i + (16 * j)) = tile_source_board.Clone
                line_draw.Dispose()
                tile_source_board.Dispose()
            Next
        Next
    End Sub
    ''' <summary>
    ''' タイル読み込み
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function TilesetLoad() As Boolean
        Dim pbm As String = IO.Path.GetDirectoryName(Exepath) & "\data\Stage\Prt" & MapsSt(MapIndex).TileSet.Trim & ".pbm"
        Dim bmp As String = IO.Path.ChangeExtension(pbm, "bmp") '拡張子変更
        ' The tileset is renamed to .bmp only for loading and is renamed back to .pbm right after,
        ' also when it fails to load.
        System.IO.File.Move(pbm, bmp) '一旦変更
        Try
            ' CreateImage closes its file, which releases it before the rename back.
            TileSource = CreateImage(bmp) 'bmpのまま読み込み
        Finally
            System.IO.File.Move(bmp, pbm)
        End Try
        Return True
    End Function

    ''' <summary>
    ''' 色の判断がおかしくなるので
    ''' </summary>
    ''' <param name="filename"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CreateImage(ByVal filename As String) As System.Drawing.Image
        '画像ファイルのFileStreamを作成
        Dim fs As New System.IO.FileStream(filename, _
            System.IO.FileMode.Open, System.IO.FileAccess.Read)
        ' The Image keeps reading its stream for its lifetime, so it gets a copy in memory.
        Dim ms As New System.IO.MemoryStream()
        fs.CopyTo(ms)
        ms.Position = 0
        '後始末
        fs.Close()
        'Imageオブジェクトを作成
        Dim img As Image = Image.FromStream(ms)
        '結果を返す
        Return img
    End Function

    Public Function ZeroFill(ByVal Num) As String
        ' Pads to at least four digits and never truncates: 7 gives "0007", and 12345 stays
        ' "12345".
        Return (Num.ToString().PadLeft(4, "0"c))
    End Function

    Public Structure Binallysize
        Public x As Integer    'XYは1byteのため符号なしOK
        Public y As Integer
        Public Sub New(ByVal x_, ByVal y_)
            x = x_
            y = y_

        End Sub

    End Structure

    Public Structure Mapdata
        Public MapName As String
        Public IDName As String
        Public TileSet As String
    End Structure
End Module
