''' <summary>
''' Keeps the two tool lists and Main's LTool and RTool in step: choosing in either list stores its
''' index and repaints Main, and activating the window loads both lists back from Main.
''' </summary>
Public Class Toolbox

    Private Sub ToolBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LToolBox.SelectedIndexChanged, RToolBox.SelectedIndexChanged

        ' 0 = one tile, 1 = the block picked in the tileset window.
        If sender Is LToolBox Then
            Main.LTool = LToolBox.SelectedIndex
        Else
            Main.RTool = RToolBox.SelectedIndex
        End If
        Main.Refresh()
    End Sub

    Private Sub Toolbox_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        LToolBox.SelectedIndex = Main.LTool
        RToolBox.SelectedIndex = Main.RTool
    End Sub
End Class
