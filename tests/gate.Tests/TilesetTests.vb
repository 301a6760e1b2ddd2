Imports gate

<Collection("Forms")>
Public Class TilesetTests
    Private ReadOnly Property window As tileform
        Get
            Return gate.My.MyProject.Forms.tileform
        End Get
    End Property

    Private Sub Click(x As Integer, y As Integer)
        Mouse(window, "MouseDown", MouseButtons.Left, x, y)
        Mouse(window, "MouseUp", MouseButtons.Left, x, y)
    End Sub

    <Fact>
    Public Sub ClickPicksTheTileUnderThePointerAlsoAfterResizing()
        Loaded(0)
        window.Show()
        ' At 16 pixels a tile, point (83, 19) is tileset tile (5, 1), number 5 + 1 * 16 = 21. The
        ' caption ends with ＃ and that number.
        Click(5 * 16 + 3, 16 + 3)
        Assert.Equal(21, tileform.ChoosingTiles(0))
        Assert.EndsWith("＃21", window.Text)
        ' Dragged past the edges, the pick stays on the tileset's edge tiles.
        Mouse(window, "MouseMove", MouseButtons.Left, -5, 16 + 3)
        ' An x below 0 is held at column 0 of row 1, which is tile 16.
        Assert.Equal(16, tileform.ChoosingTiles(0))
        Mouse(window, "MouseMove", MouseButtons.Left, 300, -5)
        ' An x of 300 is held at column 15 and a y of -5 at row 0, which is tile 15.
        Assert.Equal(15, tileform.ChoosingTiles(0))

        ' A window 512 pixels wide shows tiles 32 pixels across, so (325, 37) is tile 10 + 16 =
        ' 26.
        window.ClientSize = New Size(512, 64)
        Click(10 * 32 + 5, 32 + 5)
        Assert.Equal(26, tileform.ChoosingTiles(0))
    End Sub

    <Fact>
    Public Sub DragPicksTheBlockInEitherDirectionWithinTheTileset()
        Loaded(1)
        Main.LTool = 1
        Try
            Mouse(window, "MouseDown", MouseButtons.Left, 4 * 16 + 8, 16 + 8)
            ' Dragging up and left from (4, 1) to (2, 0) still gives a 3 x 2 block read from its
            ' top-left tile, 2.
            Mouse(window, "MouseMove", MouseButtons.Left, 2 * 16 + 8, 8)
            Assert.Equal(New General.Binallysize(3, 2), tileform.ChoosingTilesSize)
            Assert.Equal({2, 3, 4, 18, 19, 20}, tileform.ChoosingTiles)

            ' Dragged past the right and bottom edges of the 16 x 4 tileset.
            Mouse(window, "MouseDown", MouseButtons.Left, 14 * 16 + 8, 2 * 16 + 8)
            Mouse(window, "MouseMove", MouseButtons.Left, 400, 300)
            Assert.Equal(New General.Binallysize(2, 2), tileform.ChoosingTilesSize)
            ' The drag from (14, 2) is held at (15, 3), giving tiles 2 * 16 + 14 = 46, 47, 62 and
            ' 63.
            Assert.Equal({46, 47, 62, 63}, tileform.ChoosingTiles)
        Finally
            Main.LTool = 0
        End Try
    End Sub
End Class
