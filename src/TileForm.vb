''' <summary>
''' Tileset picker that shows General.TileSource scaled to the window. It turns mouse clicks or
''' drags into tile indices stored in the shared ChoosingTiles, and ChoosingTilesSize gives the
''' block's width and height. Mouse events update the selection, and Paintbuffer redraws the tileset
''' with dashed outlines into an off-screen bitmap. Paint then stretches that bitmap over the client
''' area.
''' </summary>
Public Class tileform

    Private buffer As Bitmap
    Public Shared ChoosingTilesSize As Binallysize
    Public TileSize As Binallysize
    ''' <summary>
    ''' Tile indices are row-major with 16 tiles per row, so index = column + row * 16.
    ''' </summary>
    Public Shared ChoosingTiles(0) As Integer

    Private StartPos As Point
    Private ExitPos As Point

    Private StartTile As Integer
    Private ExitTile As Integer

    Private Sub tileform_Load(sender As Object, e As EventArgs) Handles Me.Load
        LoadTilesetForm()
    End Sub

    Private Sub tileform_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
        StartPos = e.Location
        ' Running the move handler here makes a single click select a tile without any drag.
        tileform_MouseMove(sender, e)
    End Sub

    Private Sub tileform_MouseUp(sender As Object, e As MouseEventArgs) Handles Me.MouseUp
        ExitPos = e.Location
    End Sub

    Private Sub tileform_MouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove
        If Me.Enabled = False Then Exit Sub

        ExitPos = e.Location
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Select Case Main.LTool
                Case 0
                    ' The tileset is 16 tiles wide. For example, with TileSize 32×32, a click at
                    ' (70,40) gives 2 + 1*16 = 18. A drag past an edge keeps the edge tile.
                    ChoosingTiles(0) = TileColumnOrRow(e.X, TileSize.x, TBsize.x) + TileColumnOrRow(e.Y, TileSize.y, TBsize.y) * 16
                    Me.Text = "タイルセット" & "　選択中タイル ＃" & ChoosingTiles(0).ToString
                Case 1
                    GetTiles()
                    Me.Text = "タイルセット"
            End Select

        End If

        Paintbuffer()

        Me.Refresh()
    End Sub
    ''' <summary>
    ''' 読み込んだタイルセットでフォームを作り直す
    ''' </summary>
    Public Sub LoadTilesetForm()
        buffer = New Bitmap(Tsize.Width, Tsize.Height)
        ' 16 px a tile, so the client area is the tileset's own size.
        ClientSize = Tsize
        tileform_SizeChanged(Me, EventArgs.Empty)
        Paintbuffer()
    End Sub

    ''' <summary>
    ''' ドラッグした範囲のタイルを選択
    ''' </summary>
    Private Sub GetTiles()
        ' Both corners as tile columns and rows, kept within the tileset.
        Dim x1 As Integer = TileColumnOrRow(StartPos.X, TileSize.x, TBsize.x)
        Dim y1 As Integer = TileColumnOrRow(StartPos.Y, TileSize.y, TBsize.y)
        Dim x2 As Integer = TileColumnOrRow(ExitPos.X, TileSize.x, TBsize.x)
        Dim y2 As Integer = TileColumnOrRow(ExitPos.Y, TileSize.y, TBsize.y)

        ' The corners are ordered so that any drag direction works. For example, dragging from
        ' column 3 row 1 to column 1 row 2 gives StartTile 17, a size of 3 by 2, and tiles 17, 18,
        ' 19, 33, 34, 35.
        StartTile = Math.Min(x1, x2) + Math.Min(y1, y2) * 16
        ExitTile = Math.Max(x1, x2) + Math.Max(y1, y2) * 16
        ChoosingTilesSize = New Binallysize(Math.Abs(x2 - x1) + 1, Math.Abs(y2 - y1) + 1)
        ReDim ChoosingTiles(ChoosingTilesSize.x * ChoosingTilesSize.y - 1)
        For j = 0 To ChoosingTilesSize.y - 1
            For i = 0 To ChoosingTilesSize.x - 1
                ChoosingTiles(i + j * ChoosingTilesSize.x) = StartTile + i + j * 16
            Next
        Next
    End Sub

    ''' <summary>
    ''' 位置をタイルの列か行に。タイルセットの外は端のタイル
    ''' </summary>
    Private Function TileColumnOrRow(pos As Integer, tileLength As Integer, tileCount As Integer) As Integer
        ' Divides by the displayed tile length, floors, then clamps. With tileLength 32 and
        ' tileCount 16, pos -5 gives 0 and pos 600 gives 15.
        Return Math.Min(Math.Max(Math.Floor(pos / tileLength), 0), tileCount - 1)
    End Function

    Private Sub Paintbuffer()
        Dim gr As Graphics = Graphics.FromImage(buffer)

        Dim pen As New Pen(Brushes.White)

        pen.Width = 0.5
        pen.DashStyle = Drawing2D.DashStyle.DashDotDot
        gr.Clear(Color.Black)


        gr.InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor
        gr.DrawImage(General.TileSource, New Point(0, 0))

        Dim rect As Rectangle

        For i = 0 To ChoosingTiles.Length - 1
            ' Outlines are drawn in buffer pixels at 16 per tile, so tile 18 is drawn at (32, 16).
            rect = New Rectangle((ChoosingTiles(i) Mod 16) * 16, Math.Floor(ChoosingTiles(i) / 16) * 16, 16, 16)
            gr.DrawRectangle(pen, rect)
        Next

        pen.Dispose()
        gr.Dispose()
    End Sub

    Private Sub tileform_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        If Me.Enabled = False Then Exit Sub


        e.Graphics.InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor

        ' Nearest-neighbour keeps the tiles sharp when the 16-pixel buffer is scaled up to a
        ' larger window.
        e.Graphics.DrawImage(buffer, Me.ClientRectangle)
    End Sub

    Private Sub tileform_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged


        If Main.IsUsingFile = False Then
            Exit Sub
        End If


        If General.TileSource Is Nothing Then Exit Sub

        ' TileSize is the on-screen tile size. A window twice the tileset's width gives 32, which
        ' TileColumnOrRow uses to map mouse positions.
        TileSize.x = 16 * (ClientSize.Width / Tsize.Width)
        TileSize.y = 16 * (ClientSize.Height / Tsize.Height)

    End Sub
End Class
