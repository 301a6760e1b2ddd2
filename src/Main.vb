' Implements the main window of a grid editor that shows a base layer of chips with an editable
' overlay on top, over several overlay sheets. ADDRESS holds the base chip per cell and SetADD the
' overlay chip, or -1 for none, both in row-major order AddSize.x cells wide. SetADD always points
' at one array in SetADDMaps, so mouse edits made through PutTiles land directly in the active
' sheet. Each paint rebuilds a bitmap of the whole map in Makebuffer and draws it shifted by the
' scroll bars. Settings are kept in a Shift_JIS text file of [Key]Value lines.
Imports System.Drawing.Drawing2D
Imports gate.General
Public Class Main

    ''' <summary>
    ''' Recreated by Makebuffer on every paint and disposed by Area_Paint once it has been drawn.
    ''' </summary>
    Dim buffer As Bitmap
    Public Shared Exepath As String = ""
    Public Shared MapIndex As Integer = -1
    Public Shared MapsSt As Mapdata() = {}
    Public Shared AddSize As Binallysize
    ''' <summary>
    ''' Pixel size of one cell on screen, saved as TileSize and used for hit testing, scrolling and
    ''' drawing.
    ''' </summary>
    Public Shared BufSize As Integer = 32
    Public Shared ADDRESS As Integer()
    ''' <summary>
    ''' Overlay chips for the active sheet, where -1 means empty; it is the same array object as
    ''' SetADDMaps(ActiveMap), not a copy.
    ''' </summary>
    Public Shared SetADD As Integer()
    Dim Selectmapdialog As SelectMap
    Public Shared ReadOnly SettingPath As String = My.Application.Info.DirectoryPath & "\setting.txt"
    ''' <summary>
    ''' Mirrors the Menu_Zero check and chooses how cleanSetADD clears a sheet.
    ''' </summary>
    Public Shared Zero As Boolean

    ''' <summary>
    ''' One Integer array per sheet, each the length of ADDRESS.
    ''' </summary>
    Public Shared SetADDMaps As New ArrayList

    ''' <summary>
    ''' Tool codes per mouse button: 0 writes one chip at the pointer and 1 writes the whole chosen
    ''' block, as PutTiles applies them.
    ''' </summary>
    Public Shared LTool As Integer = 0
    Public Shared RTool As Integer = 0

    Dim StartPos, ExitPos As Point
    Dim StartTile, ExitTile As Integer
    ''' <summary>
    ''' Cells covered by the block under the pointer, set by PutTiles and outlined by Makebuffer.
    ''' </summary>
    Dim SelectTilesSize As Binallysize
    Dim SelectTiles As Integer()
    Public ActiveMap As Integer

    ''' <summary>
    ''' Derived from the menu state rather than stored, so the Load item being disabled is what
    ''' marks a map as open.
    ''' </summary>
    Public Property IsUsingFile As Boolean
        Get
            Return Not Menu_Load.Enabled
        End Get

        Set(value As Boolean)
            Menu_Load.Enabled = Not value
            Menu_Close.Enabled = value
            Menu_GO.Enabled = value
            Menu_Kill.Enabled = value
            Menu_del.Enabled = value
            Menu_add.Enabled = value
            Menu_Edit.Enabled = value
            tileform.Enabled = value
            Menu_Recent.Enabled = Not value

        End Set
    End Property
    ''' <summary>
    ''' Renders every cell into a fresh bitmap: the base chip first, then, where the overlay is not
    ''' -1, the overlay chip with a yellow outline.
    ''' </summary>
    Public Sub Makebuffer()
        If ADDRESS Is Nothing Then
            Return
        End If
        If SetADD Is Nothing Then
            Return
        End If
        If IsUsingFile = False Then
            Return
        End If
        Dim chipy, chipx, Chipmain, Chipsub As Integer
        Dim destination As Rectangle
        buffer = New Bitmap(AddSize.x * BufSize, AddSize.y * BufSize)
        Dim g As Graphics = Graphics.FromImage(buffer)
        Dim p As Drawing.Pen
        g.InterpolationMode = InterpolationMode.NearestNeighbor
        p = New Drawing.Pen(System.Drawing.Brushes.White)
        p.Color = Drawing.Color.Yellow
        p.Width = 1.0F
        p.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
        p.DashCap = DashCap.Flat

        For chipy = 0 To AddSize.y - 1
            For chipx = 0 To AddSize.x - 1
                Chipmain = ADDRESS(chipx + chipy * AddSize.x)
                Chipsub = SetADD(chipx + chipy * AddSize.x)
                ' The image rectangle is one pixel larger than a cell, so each chip overlaps its
                ' right and bottom neighbour by one pixel.
                destination = New Rectangle(chipx * BufSize, chipy * BufSize, BufSize + 1, BufSize + 1)
                g.DrawImage(ChipSet(Chipmain), destination)
                If Chipsub = -1 Then Continue For

                g.DrawImage(ChipSet(Chipsub), destination)
                ' GDI+ draws a rectangle outline one pixel wider and taller than its size, so
                ' BufSize - 1 keeps the outline inside the cell.
                g.DrawRectangle(p, New Rectangle(destination.X, destination.Y, BufSize - 1, BufSize - 1))

            Next chipx
        Next

        ' The block outline is drawn only while a button uses the block tool.
        If LTool = 1 OrElse RTool = 1 Then


            p.Color = Drawing.Color.White
            p.Width = 1.0F
            p.DashStyle = System.Drawing.Drawing2D.DashStyle.DashDot
            Dim Selecty, Selectx As Integer
            For Selecty = 0 To SelectTilesSize.y - 1
                For Selectx = 0 To SelectTilesSize.x - 1
                    Dim destination2 As Rectangle
                    ' Turns a cell index back into pixels: with AddSize.x 20 and index 45 the cell
                    ' is column 5, row 2, drawn at (160, 64) when BufSize is 32.
                    destination2 = New Rectangle((SelectTiles(Selectx + Selecty * SelectTilesSize.x) Mod AddSize.x) * BufSize, Math.Floor(SelectTiles(Selectx + Selecty * SelectTilesSize.x) / AddSize.x) * BufSize, BufSize, BufSize)
                    g.DrawRectangle(p, New Rectangle(destination2.X, destination2.Y, BufSize - 1, BufSize - 1))

                Next
            Next
        End If
        p.Dispose()
        g.Dispose()
    End Sub

    Private Sub Menu_Load_Chose(sender As Object, e As EventArgs) Handles Menu_Load.Click

        If ExeOpen.ShowDialog = DialogResult.OK Then
            Exepath = ExeOpen.FileName
            ExeOpen.FileName = Exepath

            ' DoEvents lets the title change show before the SelectMap dialog is built for the
            ' chosen file.
            Me.Text = My.Application.Info.Title & " 読み込み中"
            My.Application.DoEvents()

            Selectmapdialog = New SelectMap(Exepath)


            If Selectmapdialog.ShowDialog() = DialogResult.OK Then

                myLoading()

            End If
            Me.Text = My.Application.Info.Title

        End If


    End Sub
    ''' <summary>
    ''' IsUsingFile is set first so that the paint and buffer guards let the first draw through. The
    ''' loaded SetADD then becomes sheet 0.
    ''' </summary>
    Private Sub myLoading()
        IsUsingFile = True
        ActiveMap = 0
        LoadMap()

        SetADDMaps.Add(SetADD)
        UsingMap(ActiveMap)
        tileform.LoadTilesetForm()
        myformSetting()
        ' Saves settings at once, so the file just opened becomes the Recent entry.
        Makesetting()
        Xbar.Value = 0
        Ybar.Value = 0
        Refresh()
    End Sub

    ''' <summary>
    ''' Scroll range is the map in pixels plus one spare cell, minus the visible area, floored at 0;
    ''' 30 cells of 32 pixels in an 800 pixel area give a maximum of 192.
    ''' </summary>
    Public Sub myformSetting()

        Dim Xsizetmp, Ysizetmp As Integer
        Xsizetmp = ((AddSize.x + 1) * BufSize) - Area.Size.Width
        Ysizetmp = ((AddSize.y + 1) * BufSize) - Area.Size.Height

        If Xsizetmp < 0 Then Xsizetmp = 0
        If Ysizetmp < 0 Then Ysizetmp = 0


        Xbar.Maximum = Xsizetmp
        Ybar.Maximum = Ysizetmp
        Xbar.LargeChange = BufSize
        Ybar.LargeChange = BufSize

    End Sub

    Private Sub Main_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Makesetting()

    End Sub

    Private Sub Main_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If System.IO.File.Exists(SettingPath) Then Readsetting()

        Me.SetStyle(ControlStyles.ResizeRedraw, True)
        ' With Opaque set, the form does not paint its own background.
        Me.SetStyle(ControlStyles.Opaque, True)
        ExeOpen.InitialDirectory = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal)
        Me.Text = My.Application.Info.Title
        IsUsingFile = False
        Menu_Recent.Enabled = System.IO.File.Exists(Exepath)
        Menu_Zero.Checked = True
        Zero = Menu_Zero.Checked

    End Sub
    ''' <summary>
    ''' Overwrites the whole file each time; Zero is not saved, so Main_Load always starts with it
    ''' checked.
    ''' </summary>
    Public Sub Makesetting()

        Dim Writer As New IO.StreamWriter(SettingPath, False, System.Text.Encoding.GetEncoding("Shift_JIS"))

        Writer.WriteLine("[Path]" & Exepath.ToString)
        Writer.WriteLine("[TileSize]" & BufSize.ToString)
        Writer.WriteLine("[LTool]" & LTool.ToString)
        Writer.WriteLine("[RTool]" & RTool.ToString)

        Writer.Close()
        Writer.Dispose()

    End Sub
    ''' <summary>
    ''' GetEncStr splits each line into the key that the Select matches and its Value; keys it does
    ''' not know are skipped.
    ''' </summary>
    Public Sub Readsetting()

        Dim reader As New System.IO.StreamReader(SettingPath, System.Text.Encoding.GetEncoding("Shift_JIS"))
        While Not reader.EndOfStream

            Dim rdr As String = reader.ReadLine
            Dim Value As Object = Nothing
            Dim Key As String = GetEncStr(rdr, "[", "]", Value)

            Select Case Key

                Case "Path"
                    If Not (Value Is Nothing) Then Exepath = Value.ToString
                Case "TileSize"
                    BufSize = Value
                Case "LTool"
                    LTool = CInt(Value)
                Case "RTool"
                    RTool = CInt(Value)
            End Select


        End While
        reader.Close()


    End Sub

    Private Sub Menu_Tile_Click(sender As Object, e As EventArgs) Handles Menu_Tile.Click

        tileform.Show()
        tileform.Activate()

    End Sub

    Private Sub Area_Paint(sender As Object, e As PaintEventArgs) Handles Area.Paint
        If IsUsingFile = False Then
            Return
        End If

        If ADDRESS Is Nothing Then
            Return
        End If
        If SetADD Is Nothing Then
            Return
        End If

        ' The map is redrawn into a new buffer on every paint, so edits appear as soon as Refresh
        ' is called.
        Makebuffer()
        e.Graphics.InterpolationMode = InterpolationMode.NearestNeighbor
        e.Graphics.Clear(Color.Black)
        Dim dst As Rectangle
        ' The blue frame sits one pixel outside the buffer and moves with it as the view scrolls.
        dst = New Rectangle(0 - Xbar.Value - 1, 0 - Ybar.Value - 1, buffer.Width + 1, buffer.Height + 1)
        e.Graphics.DrawImage(buffer, New Point(0 - Xbar.Value, 0 - Ybar.Value))
        e.Graphics.DrawRectangle(Pens.Blue, dst)

        buffer.Dispose()
        e.Dispose()
        TileLastNumShow()

    End Sub
    ''' <summary>
    ''' Counts the non-empty overlay cells over all sheets, 18 units each, and shows how many more
    ''' cells fit in 19096; sheets with 3 and 2 cells give 90 used and floor(19006 / 18) = 1055
    ''' left.
    ''' </summary>
    Private Sub TileLastNumShow()
        Dim Sheet, SheetTiles, Cell As Integer
        Dim MapTiles As Integer
        Dim LastTiles As Integer
        For Sheet = 0 To SetADDMaps.Count - 1
            SheetTiles = 0
            For Cell = 0 To SetADDMaps(Sheet).Length - 1
                If SetADDMaps(Sheet)(Cell) <> -1 Then SheetTiles += 1
            Next
            MapTiles += SheetTiles * 18
        Next
        LastTiles = Math.Floor((19096 - MapTiles) / 18)
        Menu_TileNum.Text = "残りタイル：" & ZeroFill(LastTiles)
    End Sub
    Private Sub ChipScroll(sender As Object, e As ScrollEventArgs) Handles Xbar.Scroll, Ybar.Scroll
        Refresh()
    End Sub

    Private Sub Area_MouseDown(sender As Object, e As MouseEventArgs) Handles Area.MouseDown
        If IsUsingFile = False Then Return
        StartPos = e.Location
        StartTile = PutTiles(e)
        Refresh()
    End Sub

    ''' <summary>
    ''' Moving with no button pressed gives tool -1, so only the block highlight moves and nothing
    ''' is written.
    ''' </summary>
    Private Sub Area_MouseMove(sender As Object, e As MouseEventArgs) Handles Area.MouseMove
        If IsUsingFile = False Then Return
        PutTiles(e)
        Refresh()
    End Sub

    Private Sub Area_MouseUp(sender As Object, e As MouseEventArgs) Handles Area.MouseUp
        If IsUsingFile = False Then Return
        ExitPos = e.Location
        ExitTile = PutTiles(e)
        Refresh()
    End Sub

    ''' <summary>
    ''' ポインタの下のセルに、押されたボタンのツールで書き込む。SelectTilesにはブロックが重なるセル
    ''' </summary>
    ''' <returns>ポインタの下のセル、マップの外は-1</returns>
    Private Function PutTiles(e As MouseEventArgs) As Integer
        ' Integer division maps pixels to cells after adding the scroll offset; e.X 50 with Xbar
        ' 40 and BufSize 32 gives column 2.
        Dim x As Integer = (e.X + Xbar.Value) \ BufSize
        Dim y As Integer = (e.Y + Ybar.Value) \ BufSize
        Dim tool As Integer = -1
        If e.Button = MouseButtons.Left Then tool = LTool
        If e.Button = MouseButtons.Right Then tool = RTool

        SelectTilesSize = Nothing
        If x < 0 OrElse y < 0 OrElse x >= AddSize.x OrElse y >= AddSize.y Then Return -1

        ' The block is cut at the map's right and bottom edges.
        SelectTilesSize = New Binallysize(Math.Min(tileform.ChoosingTilesSize.x, AddSize.x - x), Math.Min(tileform.ChoosingTilesSize.y, AddSize.y - y))
        ReDim SelectTiles(SelectTilesSize.x * SelectTilesSize.y - 1)
        For j = 0 To SelectTilesSize.y - 1
            For i = 0 To SelectTilesSize.x - 1
                SelectTiles(i + j * SelectTilesSize.x) = x + i + (y + j) * AddSize.x
                ' The source index uses the full chosen width, so a clipped block keeps the layout
                ' of its left part; a 3 by 2 choice two cells from the right edge writes only its
                ' first two columns.
                If tool = 1 Then SetADD(x + i + (y + j) * AddSize.x) = tileform.ChoosingTiles(i + j * tileform.ChoosingTilesSize.x)
            Next
        Next
        ' The single-cell tool writes only the first chosen chip, at the pointer cell.
        If tool = 0 Then SetADD(x + y * AddSize.x) = tileform.ChoosingTiles(0)
        Return x + y * AddSize.x
    End Function

    ''' <summary>
    ''' Resets all shared map state, so a later load starts again from empty arrays and sheets.
    ''' </summary>
    Private Sub Menu_Close_Click(sender As Object, e As EventArgs) Handles Menu_Close.Click
        ' Closed while still enabled: Mono ignores Close on a disabled form.
        tileform.Close()
        IsUsingFile = False
        Menu_Recent.Enabled = System.IO.File.Exists(Exepath)

        TileSource = Nothing

        MapList.Close()
        CodeOpen.Close()
        Toolbox.Close()

        ChipSet = Nothing
        MapsSt = {}
        AddSize = Nothing
        ADDRESS = Nothing
        SetADD = Nothing
        SetADDMaps.Clear()
        MapIndex = -1

        buffer.Dispose()
        Refresh()

    End Sub

    Private Sub Main_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        myformSetting()
        Me.Refresh()
    End Sub

    Private Sub Menu_Recent_Click(sender As Object, e As EventArgs) Handles Menu_Recent.Click

        If System.IO.File.Exists(Exepath) = False Then MsgBox("ファイルが存在しない", vbCritical) : Return

        Me.Text = My.Application.Info.Title & " 読み込み中"
        My.Application.DoEvents()

        Selectmapdialog = New SelectMap(Exepath)

        If Selectmapdialog.ShowDialog() = DialogResult.OK Then

            myLoading()

        End If
        Me.Text = My.Application.Info.Title

    End Sub

    Private Sub Menu_List_Click(sender As Object, e As EventArgs) Handles Menu_List.Click
        MapList.listload()
        MapList.Show()
        MapList.Activate()
    End Sub
    ''' <summary>
    ''' Because arrays are references, SetADD and the list entry are the same array from here on.
    ''' </summary>
    Public Sub UsingMap(num As Integer)
        SetADD = SetADDMaps(num)
        SetADDMaps(num) = SetADD
        Refresh()
    End Sub
    ''' <summary>
    ''' The current sheet is stored as a copy first, because cleanSetADD in zero mode changes SetADD
    ''' in place and would otherwise clear the stored sheet too. The cleared SetADD then becomes the
    ''' new last sheet.
    ''' </summary>
    Public Sub AddMap()
        Dim tmp(SetADD.Length - 1) As Integer
        For i = 0 To SetADD.Length - 1
            tmp(i) = SetADD(i)
        Next
        SetADDMaps(ActiveMap) = tmp

        cleanSetADD(Zero)
        SetADDMaps.Add(SetADD)
        Refresh()
    End Sub

    Private Sub Menu_GO_Click(sender As Object, e As EventArgs) Handles Menu_GO.Click
        CodeOpen.ShowDialog()
    End Sub

    Private Sub Add_map(sender As Object, e As EventArgs) Handles Menu_add.Click
        AddMap()
        ' The new sheet is the last entry, so it becomes the active one.
        ActiveMap = SetADDMaps.Count - 1
        UsingMap(ActiveMap)
        MapList.listload()
    End Sub
    ''' <summary>
    ''' In zero mode, cells keep only the fact that they were set: [5, 0, -1] becomes [0, -1, -1] in
    ''' the same array. Otherwise a new array of -1 the length of ADDRESS replaces SetADD.
    ''' </summary>
    Public Sub cleanSetADD(ByVal IsZero As Boolean)
        If IsZero Then
            For i = 0 To ADDRESS.Length - 1
                If SetADD(i) > 0 Then
                    SetADD(i) = 0
                Else
                    SetADD(i) = -1
                End If
            Next
        Else
            ReDim SetADD(ADDRESS.Length - 1)
            For i = 0 To SetADD.Length - 1
                SetADD(i) = -1
            Next
        End If
    End Sub
    Private Sub Menu_Kill_Click(sender As Object, e As EventArgs) Handles Menu_Kill.Click
        cleanSetADD(Zero)
        ' Without auto-zero the cleared sheet is a new array, so it is stored again.
        SetADDMaps(ActiveMap) = SetADD
        Refresh()
    End Sub

    ''' <summary>
    ''' Once confirmed, drops every sheet and keeps only the cleared current overlay as sheet 0.
    ''' </summary>
    Private Sub del_lis(sender As Object, e As EventArgs) Handles Menu_del.Click
        If MsgBox("全部消す？", vbQuestion + vbYesNo) <> MsgBoxResult.Yes Then Return
        SetADDMaps.RemoveRange(0, SetADDMaps.Count)
        cleanSetADD(Zero)
        SetADDMaps.Add(SetADD)
        ActiveMap = 0
        UsingMap(ActiveMap)
        MapList.listload()
        Refresh()

    End Sub

    Private Sub Menu_Ver_Click(sender As Object, e As EventArgs) Handles Menu_Ver.Click
        MsgBox("Sue'sWorkshop補助ツール：" & My.Application.Info.Title & vbCrLf & _
               "Version : " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor, _
               vbInformation, My.Application.Info.Copyright)
    End Sub

    ''' <summary>
    ''' Toggles the menu check by hand and copies it to Zero for later clears.
    ''' </summary>
    Private Sub Menu_Zero_Click(sender As Object, e As EventArgs) Handles Menu_Zero.Click
        Menu_Zero.Checked = Not Menu_Zero.Checked
        Zero = Menu_Zero.Checked
    End Sub

    Private Sub Menu_tool_Click(sender As Object, e As EventArgs) Handles Menu_tool.Click
        Toolbox.Show()
        Toolbox.Activate()
    End Sub

    Private Sub Menu_Size_Click(sender As Object, e As EventArgs) Handles Menu_Size.Click
        TileSize.Show()
        TileSize.Activate()
    End Sub

    Private Sub ジーシーコレクトToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ジーシーコレクトToolStripMenuItem.Click
        ' Forces a full garbage collection on request.
        System.GC.Collect()
    End Sub
End Class
