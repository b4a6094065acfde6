' Copies the selected row's group, item and sequence into form fields, then opens the Itemprocess
' dialog modally. At load, Panel2 is hidden.
Namespace drareno
Partial Public Class Etiming
    Inherits System.Windows.Forms.Form

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' The row index comes from Grid3's selection, but the cell text is read from Grid1 at that
        ' index. Only an index above zero proceeds.
        Dim i As Integer = Grid3.Selection.FirstRow
        If i > 0 Then
            GroupName = Grid1.Cell(i, 4).Text
            ItemName = Grid1.Cell(i, 5).Text
            ItemSequence = Grid1.Cell(i, 6).Text
            ProessMode = False
            Try
                ' Any exception while showing the dialog is caught and reported in a critical
                ' message box.
                My.Forms.Itemprocess.ShowDialog()
            Catch ex As Exception
                MsgBox(ChrW(25169) & ChrW(20107) & ChrW(39033) & ChrW(26080) & ChrW(27861) & ChrW(25171) & ChrW(24320), MsgBoxStyle.Critical, ChrW(25552) & ChrW(31034))
            End Try
        Else
            MsgBox(ChrW(35831) & ChrW(20808) & ChrW(36873) & ChrW(25321) & ChrW(25972) & ChrW(20010) & ChrW(39033) & ChrW(30446), MsgBoxStyle.Critical, ChrW(25552) & ChrW(31034))
        End If
    End Sub
    Private Sub Etiming_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Panel2 starts hidden, 100 pixels from the form's left edge.
        Panel2.Visible = False
        Panel2.Left = 100
    End Sub
    Private Sub Grid3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Grid3.Load
    End Sub
End Class
End Namespace
