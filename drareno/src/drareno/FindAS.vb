' Dialog that searches the main form's Grid1 for the text in TextBox1 and moves focus to the first
' matching cell. The OK handler turns the checked radio button into a row and column range, then
' scans it row by row, left to right within each row, and stops at the first hit. CheckBox1
' selects substring matching over exact matching. Each search starts over from the top of the
' range.
Namespace drareno
Public Class FindAS

    
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        ' If no radio button is checked, all four bounds stay 0, so only cell (0,0) is tested.
        Dim r1, r2, c1, c2, i, j As Integer
        Dim returns As Boolean

        returns = False

        If RadioAll.Checked = True Then                 '搜索整个表单

            ' Whole-sheet mode starts at 1, so row 0 and column 0 are never searched.
            r1 = 1
            c1 = 1
            r2 = SpcmsMain.Grid1.Rows - 1
            c2 = SpcmsMain.Grid1.Cols - 1

        ElseIf RadioRow.Checked = True Then               '搜索当前行

            r1 = SpcmsMain.Grid1.Selection.FirstRow
            c1 = 1
            r2 = SpcmsMain.Grid1.Selection.FirstRow
            c2 = SpcmsMain.Grid1.Cols - 1

        ElseIf RadioCol.Checked = True Then                 '搜索当前列

            ' The column scan begins one row below the selection's first row, so the selected cell
            ' itself is not tested.
            r1 = SpcmsMain.Grid1.Selection.FirstRow + 1
            c1 = SpcmsMain.Grid1.Selection.FirstCol
            r2 = SpcmsMain.Grid1.Rows - 1
            c2 = SpcmsMain.Grid1.Selection.FirstCol

        ElseIf RadioSel.Checked = True Then                   '搜索选中区域
            r1 = SpcmsMain.Grid1.Selection.FirstRow
            c1 = SpcmsMain.Grid1.Selection.FirstCol
            r2 = SpcmsMain.Grid1.Selection.LastRow
            c2 = SpcmsMain.Grid1.Selection.LastCol

        End If

        For i = r1 To r2

            For j = c1 To c2


                If CheckBox1.Checked = True Then

                    ' InStr returns 0 when the text is absent, and an empty search text matches
                    ' the first cell scanned.
                    If InStr(SpcmsMain.Grid1.Cell(i, j).Text, TextBox1.Text) > 0 Then
                        SpcmsMain.Grid1.Cell(i, j).SetFocus()

                        returns = True
                        ' Jumping to 11 leaves both loops at once, so the focused cell stays the
                        ' first hit in scan order.
                        GoTo 11
                    End If

                Else

                    If SpcmsMain.Grid1.Cell(i, j).Text = TextBox1.Text Then
                        SpcmsMain.Grid1.Cell(i, j).SetFocus()
                        returns = True
                        GoTo 11
                    End If

                End If

            Next

        Next

11:
        If returns = False Then

            MsgBox("找不到指定的文本。", MsgBoxStyle.Information, "搜索")


        End If

        ' The dialog reports OK and closes whether or not a match was found.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    
    Private Sub FindAS_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub
End Class
End Namespace
