' Stand-in for the game whose files gate reads: writes a small game folder with an .exe that
' holds only a map table, and a tileset (.pbm), layout (.pxm) and script (.tsc) for each map.
' Usage: gamegen.exe <folder>
Imports System.IO

Public Module GameFolder
    ''' <summary>Where SelectMap.SearchExe looks for the map table.</summary>
    Public Const TableAddress As Integer = &H169010

    ''' <summary>The listed maps: tileset, file name, map name, width and height in tiles, tileset rows.</summary>
    Public ReadOnly Maps As (TileSet As String, File As String, Name As String, Width As Integer, Height As Integer, Rows As Integer)() = {
        ("Mimi", "Small", "Small room", 12, 8, 2),
        ("Cave", "Large", "大きな洞窟", 40, 30, 4)}

    Public Function Main(args As String()) As Integer
        If args.Length <> 1 Then
            Console.Error.WriteLine("usage: gamegen.exe <folder>")
            Return 1
        End If
        Console.WriteLine(Write(args(0)))
        Return 0
    End Function

    ''' <summary>Writes the game folder and returns the path of its .exe.</summary>
    Public Function Write(folder As String) As String
        Dim stage As String = Path.Combine(folder, "data", "Stage")
        Directory.CreateDirectory(stage)
        Dim sjis As Text.Encoding = Text.Encoding.GetEncoding("Shift_JIS")

        ' The listed maps, a "\empty" record, a spare record (dropped, being just before the end)
        ' and an all-255 record that ends the table.
        Dim records As New List(Of String())
        For Each m In Maps
            records.Add({m.TileSet, m.File, m.Name})
        Next
        records.Add({"0", "\empty", "empty"})
        records.Add({"0", "Spare", "Spare"})
        Dim exe(TableAddress + (records.Count + 1) * 200 - 1) As Byte
        For r = 0 To records.Count - 1
            For Each field In {(0, records(r)(0)), (32, records(r)(1)), (165, records(r)(2))}
                Dim text() As Byte = sjis.GetBytes(field.Item2)
                Array.Copy(text, 0, exe, TableAddress + r * 200 + field.Item1, text.Length)
            Next
        Next
        For i = TableAddress + records.Count * 200 To exe.Length - 1
            exe(i) = 255
        Next
        Dim exePath As String = Path.Combine(folder, "Game.exe")
        File.WriteAllBytes(exePath, exe)

        For Each m In Maps
            WriteTileset(Path.Combine(stage, "Prt" & m.TileSet & ".pbm"), m.Rows)
            Dim pxm(8 + m.Width * m.Height - 1) As Byte
            Array.Copy(Text.Encoding.ASCII.GetBytes("PXM"), pxm, 3)
            pxm(3) = 16
            BitConverter.GetBytes(CUShort(m.Width)).CopyTo(pxm, 4)
            BitConverter.GetBytes(CUShort(m.Height)).CopyTo(pxm, 6)
            For y = 0 To m.Height - 1
                For x = 0 To m.Width - 1
                    ' Walls (tile 1) round the edge, a pattern of the other tiles inside.
                    Dim edge As Boolean = x = 0 OrElse y = 0 OrElse x = m.Width - 1 OrElse y = m.Height - 1
                    pxm(8 + x + y * m.Width) = If(edge, 1, (x + 2 * y) Mod (m.Rows * 16))
                Next
            Next
            File.WriteAllBytes(Path.Combine(stage, m.File & ".pxm"), pxm)
            File.WriteAllBytes(Path.Combine(stage, m.File & ".tsc"), sjis.GetBytes("#0100" & vbCrLf & "<END" & vbCrLf))
        Next
        Return exePath
    End Function

    ''' <summary>A BMP 256 px wide, 16 tiles a row, each tile its own colour with a dark edge.</summary>
    Private Sub WriteTileset(file As String, rows As Integer)
        Using bmp As New Bitmap(256, rows * 16)
            Using g As Graphics = Graphics.FromImage(bmp)
                For n = 0 To rows * 16 - 1
                    Dim tile As New Rectangle((n Mod 16) * 16, (n \ 16) * 16, 16, 16)
                    g.FillRectangle(Brushes.Black, tile)
                    Using fill As New SolidBrush(Color.FromArgb((n * 53) Mod 256, (n * 97 + 80) Mod 256, (n * 151 + 160) Mod 256))
                        g.FillRectangle(fill, tile.X + 1, tile.Y + 1, 14, 14)
                    End Using
                Next
            End Using
            bmp.Save(file, Imaging.ImageFormat.Bmp)
        End Using
    End Sub
End Module
