Imports gate

<Collection("Forms")>
Public Class SheetTests
    ''' <summary>The small map loaded, its sheet 0 holding tile 5 in cell 0, tile 0 in cell 1 and tile 17 in cell (3, 1).</summary>
    Private Function WithTiles() As Main
        Dim f As Main = Loaded(0)
        Main.SetADD(0) = 5
        Main.SetADD(1) = 0
        ' Cell (3, 1) of the 12-wide map is index 3 + 12 = 15.
        Main.SetADD(3 + 12) = 17
        Return f
    End Function

    Private Function Sheet(index As Integer) As Integer()
        Return Main.SetADDMaps(index)
    End Function

    <Fact>
    Public Sub AddSheetKeepsTheStoredSheetAndAutoZeroesTheNewOne()
        Dim f As Main = WithTiles()
        Assert.True(f.Menu_Zero.Checked)
        f.Menu_add.PerformClick()
        Assert.Equal(2, Main.SetADDMaps.Count)
        Assert.Equal(1, f.ActiveMap)
        ' SetADD is the stored sheet's own array, so edits to it change the sheet in SetADDMaps.
        Assert.Same(Sheet(1), Main.SetADD)
        Assert.Equal({5, 0, -1}, Sheet(0).Take(3))
        ' With auto-zero on, the new sheet gets 0 only where sheet 0 holds a non-zero tile, cells
        ' 0 and 15. Cell 1 already held tile 0, so it stays -1.
        Assert.Equal({0, -1, -1}, Sheet(1).Take(3))
        Assert.Equal(0, Sheet(1)(15))
    End Sub

    <Fact>
    Public Sub ClearSheetAutoZeroesInPlaceOrEmptiesTheStoredSheet()
        Dim f As Main = WithTiles()
        ' With auto-zero on, clearing follows the same rule as adding: non-zero tiles become 0,
        ' and everything else becomes -1.
        f.Menu_Kill.PerformClick()
        Assert.Equal({0, -1, -1}, Sheet(0).Take(3))

        ' This click turns auto-zero off. Clearing then sets every cell to -1 in the same array,
        ' and a new sheet starts empty.
        f.Menu_Zero.PerformClick()
        Try
            f.Menu_Kill.PerformClick()
            Assert.Same(Sheet(0), Main.SetADD)
            Assert.All(Sheet(0), Sub(cell) Assert.Equal(-1, cell))
            Main.SetADD(0) = 5
            f.Menu_add.PerformClick()
            Assert.Equal(5, Sheet(0)(0))
            Assert.All(Sheet(1), Sub(cell) Assert.Equal(-1, cell))
        Finally
            ' The click turns auto-zero back on for the tests that follow.
            f.Menu_Zero.PerformClick()
        End Try
    End Sub

    <Fact>
    Public Sub DeleteAllSheetsAsksFirst()
        Dim f As Main = WithTiles()
        f.Menu_add.PerformClick()
        Dim said = AnswerMessage(DialogResult.No)
        ' Answering No keeps every sheet, so tile 5 is still in cell 0.
        f.Menu_del.PerformClick()
        Assert.Contains("全部消す", said())
        Assert.Equal(5, Sheet(0)(0))

        said = AnswerMessage(DialogResult.Yes)
        f.Menu_del.PerformClick()
        said()
        ' Answering Yes leaves a single sheet with no tile 5, and that sheet is active. The sheet
        ' list shows as many rows as there are sheets.
        Assert.Equal(0, f.ActiveMap)
        Assert.Equal(1, Main.SetADDMaps.Count)
        Assert.Same(Sheet(0), Main.SetADD)
        Assert.All(Main.SetADDMaps.Cast(Of Integer()), Sub(s) Assert.DoesNotContain(5, s))
        Assert.Equal(Main.SetADDMaps.Count, gate.My.MyProject.Forms.MapList.mapslist.Items.Count)
    End Sub

    <Fact>
    Public Sub SheetListSelectsAddsAndDeletesSheets()
        Dim f As Main = WithTiles()
        Dim list As MapList = gate.My.MyProject.Forms.MapList
        f.Menu_List.PerformClick()
        ' Button1 adds a sheet and selects it, which also makes it the active sheet.
        list.Button1.PerformClick()
        Assert.Equal(1, list.mapslist.SelectedIndex)
        Assert.Equal(1, f.ActiveMap)
        list.mapslist.SelectedIndex = 0
        Assert.Equal(0, f.ActiveMap)
        Assert.Same(Sheet(0), Main.SetADD)

        ' With no row selected, killmap asks nothing and deletes nothing, so no message box is
        ' seen.
        list.mapslist.SelectedIndex = -1
        Dim said = AnswerMessage(DialogResult.Yes)
        list.killmap.PerformClick()
        Assert.Null(said())
        Assert.Equal(2, Main.SetADDMaps.Count)

        ' Deleting the edited sheet 0 makes the remaining one, the old sheet 1, the edited sheet.
        list.mapslist.SelectedIndex = 0
        said = AnswerMessage(DialogResult.Yes)
        list.killmap.PerformClick()
        Assert.Contains("消す", said())
        Assert.Equal(1, Main.SetADDMaps.Count)
        Assert.Same(Sheet(0), Main.SetADD)
        ' The old sheet 1 was auto-zeroed from sheet 0, so cell 0 holds 0 and cell 1 holds -1.
        Assert.Equal({0, -1}, Main.SetADD.Take(2))

        said = AnswerMessage(DialogResult.Yes)
        list.killmap.PerformClick()
        ' The last sheet cannot be deleted. The message says so and the count stays at 1.
        Assert.Contains("これ以上消せない", said())
        Assert.Equal(1, Main.SetADDMaps.Count)
    End Sub

    <Fact>
    Public Sub OutputListsSheetsAndWritesCmpLines()
        Loaded(0)
        Using empty As New CodeOpen
            ' Just after a load every cell is -1, so MakeCode(True) writes no text.
            empty.MakeCode(True)
            Assert.Equal("", empty.output.Text)
        End Using
        Dim f As Main = WithTiles()
        f.Menu_add.PerformClick()
        Dim items As String() = Nothing
        Dim lines As String = Nothing, flat As String = Nothing
        Dim selected As String = Nothing
        WhenShown(Function(x) TypeOf x Is CodeOpen,
                  Sub(x)
                      Dim dialog = CType(x, CodeOpen)
                      items = dialog.ListBox1.Items.Cast(Of String).ToArray()
                      dialog.ListBox1.SelectedIndex = 0
                      dialog.review.PerformClick()
                      lines = dialog.output.Text
                      ' Ctrl+A in the output box selects all of its text.
                      Raise(dialog.output, "KeyDown", New KeyEventArgs(Keys.Control Or Keys.A))
                      selected = dialog.output.SelectedText
                      ' Ticking CheckBox1 joins the lines with no line breaks.
                      dialog.CheckBox1.Checked = True
                      dialog.review.PerformClick()
                      flat = dialog.output.Text
                      dialog.closeb.PerformClick()
                  End Sub)
        f.Menu_GO.PerformClick()
        Assert.Equal({"＊0000", "＊0001"}, items)
        ' Sheets are listed as ＊ plus a four-digit number. Each cell that is not -1 gives one <CMP
        ' line with its column, row and tile as four digits, so tile 0 in cell 1 is written too.
        Assert.Equal("<CMP0000:0000:0005" & vbCrLf & "<CMP0001:0000:0000" & vbCrLf & "<CMP0003:0001:0017" & vbCrLf, lines)
        Assert.Equal(lines.Replace(vbCrLf, ""), flat)
        Assert.Equal(lines, selected)
        ' After the dialog closes, sheet 0 is active again, although Menu_add had made sheet 1
        ' active.
        Assert.Equal(0, f.ActiveMap)
    End Sub

    <Fact>
    Public Sub TileSizeSetsTheViewAndFallsBackTo32()
        Dim f As Main = Loaded(1)
        Dim box As TileSize = gate.My.MyProject.Forms.TileSize
        box.Show()
        Try
            box.ComboBox1.Text = "20"
            ' Typing a size sets BufSize at once and rescales the scroll range to 41 tiles of 20
            ' pixels.
            Assert.Equal(20, Main.BufSize)
            Assert.Equal(41 * 20 - f.Area.Width, f.Xbar.Maximum)
            box.ComboBox1.Text = "abc"
            ' Text that is not a number, or 0, falls back to 32. The fourth entry in the list is
            ' 64.
            Assert.Equal(32, Main.BufSize)
            box.ComboBox1.Text = "0"
            Assert.Equal(32, Main.BufSize)
            box.ComboBox1.SelectedIndex = 3
            Assert.Equal(64, Main.BufSize)
        Finally
            Main.BufSize = 32
            box.Close()
        End Try
    End Sub

    <Fact>
    Public Sub RemainingTilesCountsSetCellsOverAllSheets()
        Dim f As Main = WithTiles()
        f.Menu_add.PerformClick()
        ' The label is read only after pending window messages have run.
        Application.DoEvents()
        ' Three cells on sheet 0 and two on sheet 1: (19096 - 5 x 18) / 18 = 1055.9.
        Assert.Equal("残りタイル：1055", f.Menu_TileNum.Text)
    End Sub

    <Fact>
    Public Sub VersionSaysTheTitleAndVersion()
        Dim f As Main = Started()
        Dim said = AnswerMessage(DialogResult.OK)
        f.Menu_Ver.PerformClick()
        Assert.Contains("こーどせいせいき" & vbCrLf & "Version : 1.0", said())
        ' The ジーシーコレクト item is pressed only to see that it runs without throwing.
        f.ジーシーコレクトToolStripMenuItem.PerformClick()
    End Sub
End Class
