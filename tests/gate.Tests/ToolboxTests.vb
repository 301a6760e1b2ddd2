Imports gate

<Collection("Forms")>
Public Class ToolboxTests
    <Fact>
    Public Sub ChoiceSetsTheButtonsToolAndSurvivesTheSettingsFile()
        Dim f As Main = Started()
        Dim box As Toolbox = gate.My.MyProject.Forms.Toolbox
        box.Show()
        ' Activated copies Main's tools into the lists, and both tools are 0 at the start.
        Raise(box, "Activated", EventArgs.Empty)
        Assert.Equal(0, box.LToolBox.SelectedIndex)
        Try
            box.LToolBox.SelectedIndex = 1
            Assert.Equal(1, Main.LTool)
            Assert.Equal(0, Main.RTool)
            box.RToolBox.SelectedIndex = 1
            Assert.Equal(1, Main.RTool)

            ' Makesetting writes the tools and Readsetting reads them back. Zeroing them in
            ' between proves the values come from the settings file.
            f.Makesetting()
            Main.LTool = 0
            Main.RTool = 0
            f.Readsetting()
            Assert.Equal(1, Main.LTool)
            Assert.Equal(1, Main.RTool)
        Finally
            Main.LTool = 0
            Main.RTool = 0
            box.Close()
        End Try
    End Sub
End Class
