Imports gate

<Collection("Forms")>
Public Class LoadTests
    <Fact>
    Public Sub MainWindowOpensWithNoFileInUse()
        Dim f As Main = Started()
        ' This caption is what the window shows when no file is in use.
        Assert.Equal("こーどせいせいき", f.Text)
        Assert.True(f.Menu_Load.Enabled)
        Assert.False(f.Menu_Close.Enabled)
        Assert.False(f.Menu_Edit.Enabled)
    End Sub

    <Fact>
    Public Sub LoadShowsTheChosenMapAndCloseDropsIt()
        Dim f As Main = Loaded(1)
        ' The "\empty" record and the one before the all-255 record are left out.
        Assert.Equal({"Small room", "大きな洞窟"}, Main.MapsSt.Select(Function(m) m.MapName))
        ' 40 x 30 is the size of the second listed map in tiles.
        Assert.Equal(New General.Binallysize(40, 30), Main.AddSize)
        Assert.Equal(1, Main.ADDRESS(0))
        ' Cell 0 is on the edge and holds wall tile 1. Inside, cell (1, 1) holds (1 + 2 * 1) mod
        ' (4 rows * 16) = 3.
        Assert.Equal((1 + 2 * 1) Mod 64, Main.ADDRESS(1 + 1 * 40))
        ' Four tileset rows of 16 tiles give 64 chips.
        Assert.Equal(64, General.ChipSet.Length)
        ' ScriptSize must match the byte length of the chosen map's .tsc file.
        Assert.Equal(New IO.FileInfo(IO.Path.Combine(IO.Path.GetDirectoryName(GameExe), "data", "Stage", "Large.tsc")).Length, General.ScriptSize)
        Assert.Equal(1, Main.SetADDMaps.Count)
        Assert.All(Main.SetADD, Sub(cell) Assert.Equal(-1, cell))
        ' The horizontal scroll range covers one tile more than the map's 40, less the visible
        ' width of the area.
        Assert.Equal(41 * Main.BufSize - f.Area.Width, f.Xbar.Maximum)
        Assert.True(f.Menu_Close.Enabled)

        f.Menu_Close.PerformClick()
        Assert.Empty(Main.MapsSt)
        Assert.Null(Main.ADDRESS)
        Assert.Equal(0, Main.SetADDMaps.Count)
        Assert.True(f.Menu_Load.Enabled)
        ' Recent stays enabled after closing because Exepath is still set.
        Assert.True(f.Menu_Recent.Enabled)

        ' A tileset that is no image fails the load and keeps its name.
        Main.Exepath = gamegen.GameFolder.Write(IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName()))
        Dim tileset As String = IO.Path.Combine(IO.Path.GetDirectoryName(Main.Exepath), "data", "Stage", "PrtMimi.pbm")
        ' Three bytes make no bitmap, so loading the first map must throw.
        IO.File.WriteAllBytes(tileset, {1, 2, 3})
        Dim title As String = f.Text
        Pick(0)
        Assert.ThrowsAny(Of Exception)(Sub() f.Menu_Recent.PerformClick())
        Assert.True(IO.File.Exists(tileset))
        f.Menu_Close.PerformClick()
        ' The caption is put back so that later tests find the title they expect.
        f.Text = title
    End Sub

    <Fact>
    Public Sub DecideWithNoRowWaitsAndCancelLoadsNothing()
        Loaded(0).Menu_Close.PerformClick()
        ' Pressing 決定 with no row selected must leave the dialog open. 取り消し then loads nothing and
        ' leaves MapIndex at -1.
        WhenShown(Function(f) TypeOf f Is SelectMap,
                  Sub(f)
                      CType(f, SelectMap).enterb.PerformClick()
                      Assert.True(f.Visible)
                      CType(f, SelectMap).cancelb.PerformClick()
                  End Sub)
        Form.Menu_Recent.PerformClick()
        Assert.False(Form.IsUsingFile)
        Assert.Equal(-1, Main.MapIndex)
    End Sub

    <Fact>
    Public Sub RecentLoadsTheSavedPathOrSaysTheFileIsGone()
        Loaded(1).Menu_Close.PerformClick()
        Pick(0)
        Form.Menu_Recent.PerformClick()
        Assert.Equal(New General.Binallysize(12, 8), Main.AddSize)

        Form.Menu_Close.PerformClick()
        ' A path with a suffix added names no file, so Recent shows a message instead of loading.
        Main.Exepath = GameExe & ".gone"
        Dim said = AnswerMessage(DialogResult.OK)
        Form.Menu_Recent.PerformClick()
        Assert.Contains("ファイルが存在しない", said())
        Assert.False(Form.IsUsingFile)
    End Sub

    <Fact>
    Public Sub ClosingWritesTheSettingsAndTheNextStartReadsThem()
        Started()
        Main.Exepath = GameExe
        Main.BufSize = 16
        Main.LTool = 1
        Form.Close()
        ' Each setting is written on its own line as a bracketed key followed by its value.
        Assert.Equal({"[Path]" & GameExe, "[TileSize]16", "[LTool]1", "[RTool]0"}, IO.File.ReadAllLines(Main.SettingPath))

        ' The values are cleared first so the assertions show they were read back from the file.
        Main.Exepath = ""
        Main.BufSize = 32
        Main.LTool = 0
        Dim f As Main = Started()
        Assert.Equal(GameExe, Main.Exepath)
        Assert.Equal(16, Main.BufSize)
        Assert.Equal(1, Main.LTool)
        Assert.True(f.Menu_Recent.Enabled)
        Main.BufSize = 32
        Main.LTool = 0
    End Sub

    <Fact>
    Public Sub GetEncStrSplitsASettingLine()
        Dim value As String = Nothing
        ' GetEncStr returns the text between the two marks and puts what follows the closing mark
        ' in value. A line without the marks gives Nothing and clears value.
        Assert.Equal("Path", General.GetEncStr("[Path]/game/Game.exe", "[", "]", value))
        Assert.Equal("/game/Game.exe", value)
        Assert.Null(General.GetEncStr("no key", "[", "]", value))
        Assert.Null(value)
    End Sub
End Class
