' Handles clicks and selections on the main form: one menu item shares a label's handler, changing
' the group combo rebinds Grid1, and any drop-down item clicked on MenuStrip1 opens the file named
' by its text.
Namespace drareno
Partial Public Class SpcmsMain
    Inherits System.Windows.Forms.Form

    Private Sub GBBPToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GBBPToolStripMenuItem.Click
        ' Reuses the label handler so the menu item and the label both run SUBQLXMGL.
        Call Label27_Click(sender, e)
    End Sub

    Private Sub Label27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label_28.Click
        SUBQLXMGL()
    End Sub


    Private Sub Label38_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label_29.Click
        ItemDcEdit.ShowDialog()
    End Sub
    Private Sub ComboBoxGroup_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxGroup.SelectedValueChanged
        ' Empty combo text skips rebinding.
        If ComboBoxGroup.Text <> "" Then
            NowTable = LoadLanguage(31680)
            ' Redraw stays off while SetDataBinding runs, then the grid refreshes once.
            Grid1.AutoRedraw = False
            SetDataBinding()
            Grid1.AutoRedraw = True
            Grid1.Refresh()
            Grid1.DisplayRowNumber = True
        End If
    End Sub
    Private Sub MenuStrip1_DropDownItemClicked(sender As System.Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles MenuStrip1.DropDownItemClicked
        Dim openflag As Boolean = False

        ' Blank items and the item whose text matches LoadLanguage(20772) open nothing.
        If e.ClickedItem.Text <> "" And e.ClickedItem.Text <> LoadLanguage(20772) Then
            openfile(e.ClickedItem.Text, False)
        End If
    End Sub
End Class


End Namespace
