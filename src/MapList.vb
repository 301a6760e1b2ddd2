''' <summary>
''' Lists the map sheets held in Main.SetADDMaps and keeps the list box selection in step with
''' Main.ActiveMap. Adding, deleting and picking a row all go through the selection-change handler.
''' That handler copies the chosen sheet into Main.SetADD and calls Main.UsingMap only when the
''' index differs from ActiveMap.
''' </summary>
Public Class MapList
    'シート削除
    Private Sub killmap_Click(sender As Object, e As EventArgs) Handles killmap.Click


        If mapslist.SelectedIndex = -1 Then Exit Sub

        If MsgBox("選択してる項目を消す？", MsgBoxStyle.Question + vbYesNo) = MsgBoxResult.Yes Then
            ' At least one sheet always remains. The list item is removed at the same index as the
            ' collection entry, so the list and the collection stay aligned.
            If Main.SetADDMaps.Count > 1 Then
                Main.SetADDMaps.RemoveAt(mapslist.SelectedIndex)
                mapslist.Items.RemoveAt(mapslist.SelectedIndex)
                ' The indexes have moved, so the change handler makes the last sheet the edited one.
                Main.ActiveMap = -1
                mapslist.SelectedIndex = Main.SetADDMaps.Count - 1
            Else
                MsgBox("これ以上消せない・・・", MsgBoxStyle.Exclamation)
            End If
        End If
    End Sub

    Public Sub listload()
        mapslist.Items.Clear()
        For i = 0 To Main.SetADDMaps.Count - 1
            mapslist.Items.Add("＊" & ZeroFill(i))
        Next
    End Sub

    'シート追加
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Main.AddMap()
        ' ActiveMap is set before the reselect on the last line, so the change handler returns
        ' early for the new sheet instead of loading it a second time.
        Main.ActiveMap = Main.SetADDMaps.Count - 1

        Main.UsingMap(Main.ActiveMap)
        listload()
        mapslist.SelectedIndex = Main.ActiveMap

    End Sub

    Private Sub mapslist_SelectedIndexChanged(sender As Object, e As EventArgs) Handles mapslist.SelectedIndexChanged
        If mapslist.SelectedIndex = -1 Then Exit Sub
        If mapslist.SelectedIndex = Main.ActiveMap Then Exit Sub
        Main.SetADD = Main.SetADDMaps.Item(mapslist.SelectedIndex)
        Main.ActiveMap = mapslist.SelectedIndex
        Main.UsingMap(Main.ActiveMap)
        Main.Refresh()
    End Sub

    Private Sub MapList_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        mapslist.SelectedIndex = Main.ActiveMap
    End Sub
End Class
