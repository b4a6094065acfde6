' Menu and toolbar handlers that edit the grids on the form's tabs: deleting rows and columns,
' setting sizes, fonts, borders, colours, alignment and wrapping, and exporting to PDF. Nearly
' every handler picks its target with the same dispatch on TabControl1.SelectedIndex: 1 goes to
' Grid2, 2 to Grid3, 3 to Grid4, and any other index, tab 0 included, falls through to Grid1. Each
' change is applied to the target grid's current Selection range. Some commands read from or act
' on Grid1 whichever tab is open: the default size and font offered in the dialogs, colour
' changes, and PDF export. Row deletion on the tab mapped to Grid2 is guarded by a count of rows
' that share the key in column 0.
Imports FlexCell
Namespace drareno
Partial Public Class ItemCheck
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Deletes the selected rows of the grid on the active tab. On the tab mapped to Grid2 deletion
    ''' is conditional: the column 0 text of the first selected row is used as a key, and the rows
    ''' carrying that key are counted. The delete goes ahead only when more than one row carries it,
    ''' so each key keeps at least one row.
    ''' </summary>
    Private Sub mnuDeleteRow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton18.Click, mnuDeleteRow.Click
        ' q holds the key text, i the number of matching rows and j the row index of the scan.
        Dim q As String, i, j As Integer
        If Me.TabControl1.SelectedIndex = 1 Then
            '这里没有禁止删除不可编辑的行
            q = Grid2.Cell(Grid2.Selection.FirstRow, 0).Text
            ' The count starts at zero and the scan runs from row 1 to Rows - 1, so row 0 is never
            ' compared. The first selected row is counted too when it lies in that range.
            i = 0
            For j = 1 To Grid2.Rows - 1
                If Grid2.Cell(j, 0).Text = q Then
                    i += 1
                End If
            Next

            ' Example: with column 0 holding A, A, B in rows 1 to 3, selecting row 3 gives i = 1
            ' and the message is shown, while selecting row 1 gives i = 2 and the selection is
            ' deleted. Only the key of the first selected row is counted, not the keys of any
            ' other selected rows.
            If i > 1 Then
                Grid2.Selection.DeleteByRow()
            Else
                ' The message includes the key q so the user sees which group would have been left
                ' without rows.
                MsgBox("对不起，主合同 " & q & " 没有子合同了。不能删除。", MsgBoxStyle.Information, "修改单元格")
            End If
        ElseIf Me.TabControl1.SelectedIndex = 2 Then
            Grid3.Selection.DeleteByRow()
        ElseIf Me.TabControl1.SelectedIndex = 3 Then
            Grid4.Selection.DeleteByRow()
        Else
            ' Every tab index other than 1, 2 or 3, including 0 and -1, lands here on Grid1.
            Grid1.Selection.DeleteByRow()
        End If
    End Sub

    ''' <summary>
    ''' Deletes the selected columns of the grid on the active tab. No tab has a guard here, unlike
    ''' row deletion. This handler also serves ToolStripButton15.
    ''' </summary>
    Private Sub mnuDeleteCol_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton15.Click, mnuDeleteCol.Click
        If Me.TabControl1.SelectedIndex = 1 Then
            Grid2.Selection.DeleteByCol()
        ElseIf Me.TabControl1.SelectedIndex = 2 Then
            Grid3.Selection.DeleteByCol()
        ElseIf Me.TabControl1.SelectedIndex = 3 Then
            Grid4.Selection.DeleteByCol()
        Else
            Grid1.Selection.DeleteByCol()
        End If
    End Sub

    ''' <summary>
    ''' Sets one height for every row in the current selection. The prompt is pre-filled with the
    ''' height of Grid1's first selected row, and that value comes from Grid1 even when another tab
    ''' is active.
    ''' </summary>
    Private Sub mnuRows_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRows.Click
        Dim q As String, i, j As Integer
        q = InputForm("请输入行宽度:", CStr(Me.Grid1.Row(Grid1.Selection.FirstRow).Height), "修改单元格", 150)
        ' An empty reply ends the handler with nothing changed.
        If q = "" Then
            Exit Sub
        Else
            ' Val reads the leading number of the text and yields 0 when there is none. For
            ' example, "abc" becomes 0 and is then rejected by the range check, while "12px"
            ' becomes 12. Assigning the Double to an Integer rounds it, so 30.7 becomes 31 and
            ' 30.5 becomes 30.
            i = Val(q)
        End If
        If Me.TabControl1.SelectedIndex = 1 Then
            ' Accepted heights run from 1 to 500. A value equal to the grid's current row count
            ' also exits without a change, so for a grid with 20 rows, typing 20 does nothing.
            ' Each branch checks against its own grid because Rows differs between grids.
            If i = Grid2.Rows Or i < 1 Or i > 500 Then Exit Sub
            ' The loop covers FirstRow through LastRow inclusive, so a single selected row still
            ' gets one pass.
            For j = Grid2.Selection.FirstRow To Grid2.Selection.LastRow
                Grid2.Row(j).Height = i
            Next
        ElseIf Me.TabControl1.SelectedIndex = 2 Then
            If i = Grid3.Rows Or i < 1 Or i > 500 Then Exit Sub
            For j = Grid3.Selection.FirstRow To Grid3.Selection.LastRow
                Grid3.Row(j).Height = i
            Next
        ElseIf Me.TabControl1.SelectedIndex = 3 Then
            If i = Grid4.Rows Or i < 1 Or i > 500 Then Exit Sub
            For j = Grid4.Selection.FirstRow To Grid4.Selection.LastRow
                Grid4.Row(j).Height = i
            Next
        Else
            If i = Grid1.Rows Or i < 1 Or i > 500 Then Exit Sub
            For j = Grid1.Selection.FirstRow To Grid1.Selection.LastRow
                Grid1.Row(j).Height = i
            Next
        End If
    End Sub

    ''' <summary>
    ''' Column-width counterpart of mnuRows_Click. The prompt is pre-filled from Grid1's first
    ''' selected column, the input goes through the same Val conversion and the same 1 to 500 range,
    ''' and a value equal to the grid's column count is dropped.
    ''' </summary>
    Private Sub mnuCols_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCols.Click
        Dim q As String, i, j As Integer
        q = InputForm("请输入列宽度:", CStr(Me.Grid1.Column(Grid1.Selection.FirstCol).Width), "修改单元格", 150)
        If q = "" Then
            Exit Sub
        Else
            i = Val(q)
        End If
        If Me.TabControl1.SelectedIndex = 1 Then
            ' Example: a grid with 8 columns ignores an entry of 8, while 7 or 9 is applied to
            ' every selected column.
            If i = Grid2.Cols Or i < 1 Or i > 500 Then Exit Sub
            For j = Grid2.Selection.FirstCol To Grid2.Selection.LastCol
                Grid2.Column(j).Width = i
            Next
        ElseIf Me.TabControl1.SelectedIndex = 2 Then
            If i = Grid3.Cols Or i < 1 Or i > 500 Then Exit Sub
            For j = Grid3.Selection.FirstCol To Grid3.Selection.LastCol
                Grid3.Column(j).Width = i
            Next
        ElseIf Me.TabControl1.SelectedIndex = 3 Then
            If i = Grid4.Cols Or i < 1 Or i > 500 Then Exit Sub
            For j = Grid4.Selection.FirstCol To Grid4.Selection.LastCol
                Grid4.Column(j).Width = i
            Next
        Else
            If i = Grid1.Cols Or i < 1 Or i > 500 Then Exit Sub
            For j = Grid1.Selection.FirstCol To Grid1.Selection.LastCol
                Grid1.Column(j).Width = i
            Next
        End If
    End Sub

    ''' <summary>
    ''' Lets the user pick a font and applies it to the selection of the active tab's grid. The
    ''' dialog starts from the font of Grid1's active cell whichever tab is open.
    ''' </summary>
    Private Sub mnuFont_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFont.Click
        Dim fontDialog1 As New FontDialog
        fontDialog1.Font = Grid1.ActiveCell.Font
        ' Cancelling the dialog skips every change. The dialog is created for each click and
        ' disposed at the end on both paths.
        If fontDialog1.ShowDialog() = DialogResult.OK Then
            If Me.TabControl1.SelectedIndex = 1 Then
                Grid2.Selection.Font = fontDialog1.Font
            ElseIf Me.TabControl1.SelectedIndex = 2 Then
                Grid3.Selection.Font = fontDialog1.Font
            ElseIf Me.TabControl1.SelectedIndex = 3 Then
                Grid4.Selection.Font = fontDialog1.Font
            Else
                Grid1.Selection.Font = fontDialog1.Font
            End If
        End If
        fontDialog1.Dispose()
    End Sub

    ''' <summary>
    ''' Clears all border kinds in one call by OR-ing the edge flags together. This includes both
    ''' diagonals, which the all-borders command does not set.
    ''' </summary>
    Private Sub mnuNoBorder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNoline.Click
        If Me.TabControl1.SelectedIndex = 1 Then
            Grid2.Selection.Borders(EdgeEnum.Outside Or EdgeEnum.Inside Or EdgeEnum.DiagonalUp Or EdgeEnum.DiagonalDown) = LineStyleEnum.None
        ElseIf Me.TabControl1.SelectedIndex = 2 Then
            Grid3.Selection.Borders(EdgeEnum.Outside Or EdgeEnum.Inside Or EdgeEnum.DiagonalUp Or EdgeEnum.DiagonalDown) = LineStyleEnum.None
        ElseIf Me.TabControl1.SelectedIndex = 3 Then
            Grid4.Selection.Borders(EdgeEnum.Outside Or EdgeEnum.Inside Or EdgeEnum.DiagonalUp Or EdgeEnum.DiagonalDown) = LineStyleEnum.None
        Else
            Grid1.Selection.Borders(EdgeEnum.Outside Or EdgeEnum.Inside Or EdgeEnum.DiagonalUp Or EdgeEnum.DiagonalDown) = LineStyleEnum.None
        End If
    End Sub

    ''' <summary>
    ''' This border handler and the ones after it share the tab dispatch and differ only in the edge
    ''' flag and line style passed to Borders.
    ''' </summary>
    Private Sub mnuLeftBorder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuLeftline.Click
        If Me.TabControl1.SelectedIndex = 1 Then
            Grid2.Selection.Borders(EdgeEnum.Left) = LineStyleEnum.Thin
        ElseIf Me.TabControl1.SelectedIndex = 2 Then
            Grid3.Selection.Borders(EdgeEnum.Left) = LineStyleEnum.Thin
        ElseIf Me.TabControl1.SelectedIndex = 3 Then
            Grid4.Selection.Borders(EdgeEnum.Left) = LineStyleEnum.Thin
        Else
            Grid1.Selection.Borders(EdgeEnum.Left) = LineStyleEnum.Thin
        End If
    End Sub

    Private Sub mnuRightBorder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRightline.Click
        If Me.TabControl1.SelectedIndex = 1 Then
            Grid2.Selection.Borders(EdgeEnum.Right) = LineStyleEnum.Thin
        ElseIf Me.TabControl1.SelectedIndex = 2 Then
            Grid3.Selection.Borders(EdgeEnum.Right) = LineStyleEnum.Thin
        ElseIf Me.TabControl1.SelectedIndex = 3 Then
            Grid4.Selection.Borders(EdgeEnum.Right) = LineStyleEnum.Thin
        Else
            Grid1.Selection.Borders(EdgeEnum.Right) = LineStyleEnum.Thin
        End If
    End Sub

    Private Sub mnuTopBorder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuTopline.Click
        If Me.TabControl1.SelectedIndex = 1 Then
            Grid2.Selection.Borders(EdgeEnum.Top) = LineStyleEnum.Thin
        ElseIf Me.TabControl1.SelectedIndex = 2 Then
            Grid3.Selection.Borders(EdgeEnum.Top) = LineStyleEnum.Thin
        ElseIf Me.TabControl1.SelectedIndex = 3 Then
            Grid4.Selection.Borders(EdgeEnum.Top) = LineStyleEnum.Thin
        Else
            Grid1.Selection.Borders(EdgeEnum.Top) = LineStyleEnum.Thin
        End If
    End Sub

    Private Sub mnuBottomBorder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFootline.Click
        If Me.TabControl1.SelectedIndex = 1 Then
            Grid2.Selection.Borders(EdgeEnum.Bottom) = LineStyleEnum.Thin
        ElseIf Me.TabControl1.SelectedIndex = 2 Then
            Grid3.Selection.Borders(EdgeEnum.Bottom) = LineStyleEnum.Thin
        ElseIf Me.TabControl1.SelectedIndex = 3 Then
            Grid4.Selection.Borders(EdgeEnum.Bottom) = LineStyleEnum.Thin
        Else
            Grid1.Selection.Borders(EdgeEnum.Bottom) = LineStyleEnum.Thin
        End If
    End Sub

    Private Sub mnuDiagonalDownBorder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem7.Click
        If Me.TabControl1.SelectedIndex = 1 Then
            Grid2.Selection.Borders(EdgeEnum.DiagonalDown) = LineStyleEnum.Thin
        ElseIf Me.TabControl1.SelectedIndex = 2 Then
            Grid3.Selection.Borders(EdgeEnum.DiagonalDown) = LineStyleEnum.Thin
        ElseIf Me.TabControl1.SelectedIndex = 3 Then
            Grid4.Selection.Borders(EdgeEnum.DiagonalDown) = LineStyleEnum.Thin
        Else
            Grid1.Selection.Borders(EdgeEnum.DiagonalDown) = LineStyleEnum.Thin
        End If
    End Sub

    Private Sub mnuDiagonalUpBorder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem8.Click
        If Me.TabControl1.SelectedIndex = 1 Then
            Grid2.Selection.Borders(EdgeEnum.DiagonalUp) = LineStyleEnum.Thin
        ElseIf Me.TabControl1.SelectedIndex = 2 Then
            Grid3.Selection.Borders(EdgeEnum.DiagonalUp) = LineStyleEnum.Thin
        ElseIf Me.TabControl1.SelectedIndex = 3 Then
            Grid4.Selection.Borders(EdgeEnum.DiagonalUp) = LineStyleEnum.Thin
        Else
            Grid1.Selection.Borders(EdgeEnum.DiagonalUp) = LineStyleEnum.Thin
        End If
    End Sub

    Private Sub mnuInsideBorder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem9.Click
        If Me.TabControl1.SelectedIndex = 1 Then
            Grid2.Selection.Borders(EdgeEnum.Inside) = LineStyleEnum.Thin
        ElseIf Me.TabControl1.SelectedIndex = 2 Then
            Grid3.Selection.Borders(EdgeEnum.Inside) = LineStyleEnum.Thin
        ElseIf Me.TabControl1.SelectedIndex = 3 Then
            Grid4.Selection.Borders(EdgeEnum.Inside) = LineStyleEnum.Thin
        Else
            Grid1.Selection.Borders(EdgeEnum.Inside) = LineStyleEnum.Thin
        End If
    End Sub

    Private Sub mnuOutsideBorderThin_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem10.Click
        If Me.TabControl1.SelectedIndex = 1 Then
            Grid2.Selection.Borders(EdgeEnum.Outside) = LineStyleEnum.Thin
        ElseIf Me.TabControl1.SelectedIndex = 2 Then
            Grid3.Selection.Borders(EdgeEnum.Outside) = LineStyleEnum.Thin
        ElseIf Me.TabControl1.SelectedIndex = 3 Then
            Grid4.Selection.Borders(EdgeEnum.Outside) = LineStyleEnum.Thin
        Else
            Grid1.Selection.Borders(EdgeEnum.Outside) = LineStyleEnum.Thin
        End If
    End Sub

    ''' <summary>
    ''' Uses the same Outside edge as the thin variant above, but with LineStyleEnum.Thick.
    ''' </summary>
    Private Sub mnuOutersideBorderThick_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem11.Click
        If Me.TabControl1.SelectedIndex = 1 Then
            Grid2.Selection.Borders(EdgeEnum.Outside) = LineStyleEnum.Thick
        ElseIf Me.TabControl1.SelectedIndex = 2 Then
            Grid3.Selection.Borders(EdgeEnum.Outside) = LineStyleEnum.Thick
        ElseIf Me.TabControl1.SelectedIndex = 3 Then
            Grid4.Selection.Borders(EdgeEnum.Outside) = LineStyleEnum.Thick
        Else
            Grid1.Selection.Borders(EdgeEnum.Outside) = LineStyleEnum.Thick
        End If
    End Sub

    ''' <summary>
    ''' Combines Outside and Inside in one call, so the selection's outer frame and inner lines get
    ''' thin lines together. The diagonal flags are left out, unlike in the clearing command.
    ''' </summary>
    Private Sub mnuAllBorder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem12.Click
        If Me.TabControl1.SelectedIndex = 1 Then
            Grid2.Selection.Borders(EdgeEnum.Outside Or EdgeEnum.Inside) = LineStyleEnum.Thin
        ElseIf Me.TabControl1.SelectedIndex = 2 Then
            Grid3.Selection.Borders(EdgeEnum.Outside Or EdgeEnum.Inside) = LineStyleEnum.Thin
        ElseIf Me.TabControl1.SelectedIndex = 3 Then
            Grid4.Selection.Borders(EdgeEnum.Outside Or EdgeEnum.Inside) = LineStyleEnum.Thin
        Else
            Grid1.Selection.Borders(EdgeEnum.Outside Or EdgeEnum.Inside) = LineStyleEnum.Thin
        End If
    End Sub

    ''' <summary>
    ''' Colour changes are limited to Grid1. On any tab index of 1 or more the user gets an
    ''' information message and the colour dialog is never opened.
    ''' </summary>
    Private Sub mnuForeColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuForeColor.Click
        Dim d As New ColorDialog, i As Color
        ' A SelectedIndex of -1, with no tab selected, is below 1, so it also reaches the ElseIf
        ' and colours Grid1.
        If Me.TabControl1.SelectedIndex >= 1 Then
            MsgBox("不能修改文字颜色。", MsgBoxStyle.Information, "修改单元格")
        ElseIf d.ShowDialog() = DialogResult.OK Then
            Grid1.Selection.ForeColor = d.Color
        End If
        ' The dialog is disposed on both paths, whether or not it was shown.
        d.Dispose()
    End Sub

    ''' <summary>
    ''' Background-colour counterpart of mnuForeColor_Click, with the same tab restriction and the
    ''' same message text.
    ''' </summary>
    Private Sub mnuBackColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuBackColor.Click
        Dim d As New ColorDialog, i As Color
        If Me.TabControl1.SelectedIndex >= 1 Then
            MsgBox("不能修改文字颜色。", MsgBoxStyle.Information, "修改单元格")
        ElseIf d.ShowDialog() = DialogResult.OK Then
            Grid1.Selection.BackColor = d.Color
        End If
        d.Dispose()
    End Sub

    ''' <summary>
    ''' Each of the nine alignment handlers from here on sets one AlignmentEnum value on the
    ''' selection of the active tab's grid. They differ only in that value.
    ''' </summary>
    Private Sub mnuAlign_LeftTop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAlign_LeftTop.Click
        If Me.TabControl1.SelectedIndex = 1 Then
            Grid2.Selection.Alignment = AlignmentEnum.LeftTop
        ElseIf Me.TabControl1.SelectedIndex = 2 Then
            Grid3.Selection.Alignment = AlignmentEnum.LeftTop
        ElseIf Me.TabControl1.SelectedIndex = 3 Then
            Grid4.Selection.Alignment = AlignmentEnum.LeftTop
        Else
            Grid1.Selection.Alignment = AlignmentEnum.LeftTop
        End If
    End Sub

    Private Sub mnuAlign_LeftCenter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAlign_LeftCenter.Click
        If Me.TabControl1.SelectedIndex = 1 Then
            Grid2.Selection.Alignment = AlignmentEnum.LeftCenter
        ElseIf Me.TabControl1.SelectedIndex = 2 Then
            Grid3.Selection.Alignment = AlignmentEnum.LeftCenter
        ElseIf Me.TabControl1.SelectedIndex = 3 Then
            Grid4.Selection.Alignment = AlignmentEnum.LeftCenter
        Else
            Grid1.Selection.Alignment = AlignmentEnum.LeftCenter
        End If
    End Sub

    Private Sub mnuAlign_LeftBottom_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAlign_LeftBottom.Click
        If Me.TabControl1.SelectedIndex = 1 Then
            Grid2.Selection.Alignment = AlignmentEnum.LeftBottom
        ElseIf Me.TabControl1.SelectedIndex = 2 Then
            Grid3.Selection.Alignment = AlignmentEnum.LeftBottom
        ElseIf Me.TabControl1.SelectedIndex = 3 Then
            Grid4.Selection.Alignment = AlignmentEnum.LeftBottom
        Else
            Grid1.Selection.Alignment = AlignmentEnum.LeftBottom
        End If
    End Sub

    Private Sub mnuAlign_CenterTop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAlign_CenterTop.Click
        If Me.TabControl1.SelectedIndex = 1 Then
            Grid2.Selection.Alignment = AlignmentEnum.CenterTop
        ElseIf Me.TabControl1.SelectedIndex = 2 Then
            Grid3.Selection.Alignment = AlignmentEnum.CenterTop
        ElseIf Me.TabControl1.SelectedIndex = 3 Then
            Grid4.Selection.Alignment = AlignmentEnum.CenterTop
        Else
            Grid1.Selection.Alignment = AlignmentEnum.CenterTop
        End If
    End Sub

    Private Sub mnuAlign_CenterCenter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAlign_CenterCenter.Click
        If Me.TabControl1.SelectedIndex = 1 Then
            Grid2.Selection.Alignment = AlignmentEnum.CenterCenter
        ElseIf Me.TabControl1.SelectedIndex = 2 Then
            Grid3.Selection.Alignment = AlignmentEnum.CenterCenter
        ElseIf Me.TabControl1.SelectedIndex = 3 Then
            Grid4.Selection.Alignment = AlignmentEnum.CenterCenter
        Else
            Grid1.Selection.Alignment = AlignmentEnum.CenterCenter
        End If
    End Sub

    Private Sub mnuAlign_CenterBottom_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAlign_CenterBottom.Click
        If Me.TabControl1.SelectedIndex = 1 Then
            Grid2.Selection.Alignment = AlignmentEnum.CenterBottom
        ElseIf Me.TabControl1.SelectedIndex = 2 Then
            Grid3.Selection.Alignment = AlignmentEnum.CenterBottom
        ElseIf Me.TabControl1.SelectedIndex = 3 Then
            Grid4.Selection.Alignment = AlignmentEnum.CenterBottom
        Else
            Grid1.Selection.Alignment = AlignmentEnum.CenterBottom
        End If
    End Sub

    Private Sub mnuAlign_RightTop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAlign_RightTop.Click
        If Me.TabControl1.SelectedIndex = 1 Then
            Grid2.Selection.Alignment = AlignmentEnum.RightTop
        ElseIf Me.TabControl1.SelectedIndex = 2 Then
            Grid3.Selection.Alignment = AlignmentEnum.RightTop
        ElseIf Me.TabControl1.SelectedIndex = 3 Then
            Grid4.Selection.Alignment = AlignmentEnum.RightTop
        Else
            Grid1.Selection.Alignment = AlignmentEnum.RightTop
        End If
    End Sub

    Private Sub mnuAlign_RightCenter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAlign_RightCenter.Click
        If Me.TabControl1.SelectedIndex = 1 Then
            Grid2.Selection.Alignment = AlignmentEnum.RightCenter
        ElseIf Me.TabControl1.SelectedIndex = 2 Then
            Grid3.Selection.Alignment = AlignmentEnum.RightCenter
        ElseIf Me.TabControl1.SelectedIndex = 3 Then
            Grid4.Selection.Alignment = AlignmentEnum.RightCenter
        Else
            Grid1.Selection.Alignment = AlignmentEnum.RightCenter
        End If
    End Sub

    Private Sub mnuAlign_RightBottom_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAlign_RightBottom.Click
        If Me.TabControl1.SelectedIndex = 1 Then
            Grid2.Selection.Alignment = AlignmentEnum.RightBottom
        ElseIf Me.TabControl1.SelectedIndex = 2 Then
            Grid3.Selection.Alignment = AlignmentEnum.RightBottom
        ElseIf Me.TabControl1.SelectedIndex = 3 Then
            Grid4.Selection.Alignment = AlignmentEnum.RightBottom
        Else
            Grid1.Selection.Alignment = AlignmentEnum.RightBottom
        End If
    End Sub

    ''' <summary>
    ''' Turns wrapping on for the selection. mnuCancelWrapText_Click below turns it off through the
    ''' same dispatch.
    ''' </summary>
    Private Sub mnuSetWrapText_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSetWrapText.Click
        If Me.TabControl1.SelectedIndex = 1 Then
            Grid2.Selection.WrapText = True
        ElseIf Me.TabControl1.SelectedIndex = 2 Then
            Grid3.Selection.WrapText = True
        ElseIf Me.TabControl1.SelectedIndex = 3 Then
            Grid4.Selection.WrapText = True
        Else
            Grid1.Selection.WrapText = True
        End If
    End Sub

    Private Sub mnuCancelWrapText_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCancelWrapText.Click
        If Me.TabControl1.SelectedIndex = 1 Then
            Grid2.Selection.WrapText = False
        ElseIf Me.TabControl1.SelectedIndex = 2 Then
            Grid3.Selection.WrapText = False
        ElseIf Me.TabControl1.SelectedIndex = 3 Then
            Grid4.Selection.WrapText = False
        Else
            Grid1.Selection.WrapText = False
        End If
    End Sub


    ''' <summary>
    ''' Exports Grid1 only, whichever tab is active. The document name is set in Grid1's page setup
    ''' before the export call.
    ''' </summary>
    Private Sub mnuExportToPDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExportToPDF.Click
        Grid1.PageSetup.DocumentName = "某某项目成本分析报告"
        ' ExportToPDF returns a Boolean. The success message appears only when it returns True,
        ' and nothing is shown otherwise.
        If Grid1.ExportToPDF("") Then
            MsgBox("导出成功。", MsgBoxStyle.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Toolbar shortcut that runs the font menu handler with the same sender and arguments, so its
    ''' behaviour follows mnuFont_Click.
    ''' </summary>
    Private Sub ToolStripButton10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton10.Click
        mnuFont_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Deletes the selected columns of Grid1 without consulting the active tab.
    ''' </summary>
    Private Sub ToolStripButton15_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Grid1.Selection.DeleteByCol()
    End Sub


    ''' <summary>
    ''' Shows Form_proess through its My.Forms default instance as a modal dialog, so the caller
    ''' waits until that form is closed.
    ''' </summary>
    Private Sub out_poress()
        My.Forms.Form_proess.ShowDialog()
    End Sub
End Class
End Namespace
