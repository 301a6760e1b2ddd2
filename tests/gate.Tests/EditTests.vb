Imports gate

<Collection("Forms")>
Public Class EditTests
    ''' <summary>Picks tiles in the tileset window: a click with tool 0, or a drag with tool 1.</summary>
    Private Sub PickTiles(tool As Integer, fromX As Integer, fromY As Integer, toX As Integer, toY As Integer)
        Dim window As tileform = gate.My.MyProject.Forms.tileform
        ' LTool is set before the mouse events because it decides how the tileset window reads
        ' them: one tile for a click, or a block for a drag.
        Main.LTool = tool
        ' Points aim at the middle of a 16-pixel tileset tile, so tile column 5 becomes 5 * 16 + 8
        ' = 88.
        Mouse(window, "MouseDown", MouseButtons.Left, fromX * 16 + 8, fromY * 16 + 8)
        Mouse(window, "MouseMove", MouseButtons.Left, toX * 16 + 8, toY * 16 + 8)
        Mouse(window, "MouseUp", MouseButtons.Left, toX * 16 + 8, toY * 16 + 8)
    End Sub

    <Fact>
    Public Sub Tool0ClickAndDragPlaceThePickedTile()
        Dim f As Main = Loaded(0)
        PickTiles(0, 5, 0, 5, 0)
        ' Map cells are 32 pixels here, so 3 * 32 + 5 hits cell (3, 2), index 3 + 2 * 12 = 27 on
        ' the 12-wide small map.
        Mouse(f.Area, "MouseDown", MouseButtons.Left, 3 * 32 + 5, 2 * 32 + 5)
        Mouse(f.Area, "MouseMove", MouseButtons.Left, 4 * 32 + 5, 2 * 32 + 5)
        Mouse(f.Area, "MouseUp", MouseButtons.Left, 4 * 32 + 5, 2 * 32 + 5)
        ' A move with no button held after the release must not paint, so cell (6, 2) stays -1 and
        ' only two cells are set.
        Mouse(f.Area, "MouseMove", MouseButtons.None, 6 * 32 + 5, 2 * 32 + 5)
        Assert.Equal({3 + 2 * 12, 4 + 2 * 12}, Enumerable.Range(0, Main.SetADD.Length).Where(Function(i) Main.SetADD(i) = 5))
        Assert.Equal(2, Main.SetADD.Count(Function(cell) cell <> -1))
    End Sub

    <Fact>
    Public Sub Tool1RightClickPlacesTheBlockFromItsTopLeftCutAtTheEdge()
        Dim f As Main = Loaded(0)
        ' Drags a 3 x 2 block from tile (2, 0) to (4, 1), then gives the left button a single tile
        ' and the right button the block.
        PickTiles(1, 2, 0, 4, 1)
        Main.LTool = 0
        Main.RTool = 1
        Try
            ' The block starts at cell (10, 6). Its third column would fall at x = 12, past the
            ' 12-wide map, so only tiles 2, 3, 18 and 19 land.
            Mouse(f.Area, "MouseDown", MouseButtons.Right, 10 * 32 + 5, 6 * 32 + 5)
            Mouse(f.Area, "MouseUp", MouseButtons.Right, 10 * 32 + 5, 6 * 32 + 5)
            Dim cells = Enumerable.Range(0, Main.SetADD.Length).Where(Function(i) Main.SetADD(i) <> -1)
            Assert.Equal({10 + 6 * 12, 11 + 6 * 12, 10 + 7 * 12, 11 + 7 * 12}, cells)
            Assert.Equal({2, 3, 18, 19}, cells.Select(Function(i) Main.SetADD(i)))
        Finally
            ' RTool is shared with later tests, so it is put back even when an assertion fails.
            Main.RTool = 0
        End Try
    End Sub

    <Fact>
    Public Sub CellFollowsScrollAndTileSizeAndNothingPastTheEdge()
        Dim f As Main = Loaded(1)
        PickTiles(0, 7, 0, 7, 0)
        Main.BufSize = 64
        Try
            ' With 64-pixel tiles and the view scrolled by 100 and 70 pixels, point (10, 10) lies
            ' at map pixel (110, 80), which is cell (1, 1), index 1 + 1 * 40 = 41.
            f.myformSetting()
            f.Xbar.Value = 100
            f.Ybar.Value = 70
            Mouse(f.Area, "MouseDown", MouseButtons.Left, 10, 10)
            Assert.Equal(7, Main.SetADD(1 + 1 * 40))

            ' 40 * 64 - 100 + 2 lies just past the right edge of the 40-wide map once scrolled,
            ' and the next point lies just past the bottom of its 30 rows. Neither point may set a
            ' cell.
            Mouse(f.Area, "MouseDown", MouseButtons.Left, 40 * 64 - 100 + 2, 10)
            Mouse(f.Area, "MouseDown", MouseButtons.Left, 10, 30 * 64 - 70 + 2)
            Assert.Equal(1, Main.SetADD.Count(Function(cell) cell <> -1))
        Finally
            Main.BufSize = 32
        End Try
    End Sub
End Class
