''' <summary>
''' Sets Main.BufSize from a combo box and reapplies the main form's settings.
''' </summary>
Public Class TileSize

    Private Sub ComboBox1_TextChanged(sender As Object, e As EventArgs) Handles ComboBox1.TextChanged

        Select Case ComboBox1.SelectedIndex
            Case 0 : Main.BufSize = 8
            Case 1 : Main.BufSize = 16
            Case 2 : Main.BufSize = 32
            Case 3 : Main.BufSize = 64
            Case Else
                Dim tmp As Integer = 32
                ' Presets 0 to 3 give 8, 16, 32 and 64. Typed text that is not a positive integer
                ' falls back to 32.
                Main.BufSize = IIf(Integer.TryParse(ComboBox1.Text, tmp), IIf(tmp > 0, tmp, 32), 32)
        End Select
        Main.myformSetting()
        Main.Refresh()
    End Sub

    Private Sub TileSize_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ComboBox1.Text = Main.BufSize
    End Sub

    Private Sub TileSize_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub
End Class
