' Validates and normalises Grid1 edits when the user leaves a cell or leaves the grid, choosing
' its rules from the current LabelDQWZ text and the edited column. Grid1_CellChange raises the
' shared cellchangeed flag, and the two leave handlers call checkgrid1 and then clear it, so only
' a cell that was really edited gets checked. checkgrid1 narrows the text, then does one of four
' things depending on the view: checks numbers, strips forbidden characters, looks for the same
' name in other rows, or asks before renaming. On a confirmed rename it calls savegrid1(False)
' before the matching replace_* routine, and it restores the old value when a check fails or the
' user cancels.
Imports peldafen
Imports peldafen.ModuleMain

Imports Microsoft.VisualBasic.ApplicationServices

Namespace drareno
Partial Public Class SpcmsMain
    Inherits System.Windows.Forms.Form

    Private Sub Grid1_CellChange(ByVal Sender As Object, ByVal e As FlexCell.Grid.CellChangeEventArgs) Handles Grid1.CellChange
        ' Only raises the flag that checkgrid1 reads. The two leave handlers clear it, so a cell
        ' is checked once per edit and not on every move of focus.
        cellchangeed = True
    End Sub

    Private Sub Grid1_LeaveCell(ByVal Sender As Object, ByVal e As FlexCell.Grid.LeaveCellEventArgs) Handles Grid1.LeaveCell
        ' Passing pasteRowNum makes checkgrid1 also check that many rows below the cell just left,
        ' in the same column. The loop runs from 0 to row_n, so row_n = 2 checks three rows.
        checkgrid1(e.Row, e.Col, pasteRowNum)
        cellchangeed = False
    End Sub

    Private Sub Grid1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid1.Leave
        ' Leaving the whole grid checks only the active cell, because the row count passed is 0.
        checkgrid1(Grid1.ActiveCell.Row, Grid1.ActiveCell.Col, 0)
        cellchangeed = False
    End Sub

    ''' <summary>
    ''' rows and cols give the first cell to check, and row_n gives how many extra rows below it to
    ''' check. Nothing happens unless cellchangeed is set.
    ''' </summary>
    Private Sub checkgrid1(ByVal rows As Integer, ByVal cols As Integer, ByVal row_n As Integer)
        If cellchangeed Then
            Dim row0 As Integer = rows
            Dim r As Integer
            For r = 0 To row_n
                rows = row0 + r
                ' The loop stops once the offset r reaches Grid1.Rows.
                If r >= Grid1.Rows Then Exit Sub
                ' Converts full-width characters to half-width before any check, so "１２／３" becomes
                ' "12/3" and the later tests for "/", ">" and digits see the ASCII forms.
                Grid1.Cell(rows, cols).Text = (StrConv(Grid1.Cell(rows, cols).Text, VbStrConv.Narrow))
                If LabelDQWZ.Text = "µ±Ç°Î»ÖÃ£º¸±³ÌÐòÖ´ÐÐ¸¡¶¯Òµ£®Í¨ÓÃÏî¹ÜÀí¡£" Then
                    If cols = 7 Then
                        Dim a() As String
                        Dim str As String = Grid1.Cell(rows, cols).Text
                        ' Column 7 in this view must hold a number, or a "/"-separated list of
                        ' numbers.
                        a = Split(str, "/")


                        If InStr(str, "/") > 0 Then
                            ' A slash list must split into at least 15 parts, which means at least
                            ' 14 slashes. "1/2/3" gives 3 parts, so it is rejected, the cell is
                            ' cleared and focus goes back to it.
                            If a.Length < 15 Then
                                MsgBox("请输入具体数量", MsgBoxStyle.Information, "提示")
                                Grid1.Cell(rows, cols).Text = ""
                                Grid1.Cell(rows, cols).SetFocus()
                            Else
                                Try
                                    Dim k As Integer
                                    Dim b As Integer
                                    ' Each part only has to pass through Int. The loop keeps
                                    ' nothing, so a part like "2.5" is accepted as it is written,
                                    ' while an empty part or text such as "abc" throws and is
                                    ' caught below.
                                    For k = 0 To a.Length - 1
                                        b = Int(a(k))
                                    Next
                                Catch ex1 As Exception
                                    MsgBox("请输入具体数量", MsgBoxStyle.Information, "提示")
                                    Grid1.Cell(rows, cols).Text = ""
                                    Grid1.Cell(rows, cols).SetFocus()
                                End Try

                            End If
                        Else
                            Try
                                Dim x As Integer
                                ' Without a slash, the whole text must pass through Int. An empty
                                ' cell throws too, so it also gets the "please enter a specific
                                ' quantity" message.
                                x = Int(str)
                            Catch ex As Exception
                                MsgBox("请输入具体数量", MsgBoxStyle.Information, "提示")
                                Grid1.Cell(rows, cols).Text = ""
                                Grid1.Cell(rows, cols).SetFocus()
                            End Try


                        End If

                    ElseIf cols = 3 And rows < Grid1.Rows - 1 Then
                        ' The last grid row is left out of this column-3 check. The text first
                        ' goes through KeyItemPress and is written back, and the comparisons below
                        ' use that result.
                        Grid1.Cell(rows, cols).Text = KeyItemPress(Grid1.Cell(rows, cols).Text)

                        Dim ugname As String
                        ugname = Grid1.Cell(rows, 1).Text
                        ' get_Gname gives the stored name for this row's column 1 value. The
                        ' rename path runs only when the new column 3 text is not empty and
                        ' differs from that name.
                        Dim Gname As String = get_Gname(ugname)
                        Dim gname_u As String = Grid1.Cell(rows, 3).Text

                        If Gname <> gname_u And gname_u <> "" Then
                            Dim chongfu As Boolean = False
                            Dim i As Integer
                            ' Scans every other row from row 1 to the end, leaving out row 0 and
                            ' the edited row itself. Any exact match in column 3 counts as a
                            ' duplicate.
                            For i = rows - 1 To 1 Step -1
                                If Grid1.Cell(i, 3).Text = gname_u Then
                                    chongfu = True
                                End If
                            Next
                            For i = rows + 1 To Grid1.Rows - 1
                                If Grid1.Cell(i, 3).Text = gname_u Then
                                    chongfu = True
                                End If
                            Next
                            If chongfu Then
                                ' On a duplicate, the stored name is put back and no rename
                                ' happens.
                                Grid1.Cell(rows, 3).Text = Gname
                                MsgBox("本表格已存在此团体", MsgBoxStyle.Information, "提示")
                            Else

                                ' Because of the ElseIf chain, only the first forbidden character
                                ' found is stripped on each pass, and no rename happens in that
                                ' pass. For example, "a>b/c" becomes "ab/c", and the "/" is
                                ' stripped only when the cell is checked again.
                                If InStr(Grid1.Cell(rows, 3).Text, ">") > 0 Then
                                    MsgBox("不能含有>号,请重新输入", MsgBoxStyle.Critical, "提示")
                                    Grid1.Cell(rows, 3).Text = Grid1.Cell(rows, 3).Text.Replace(">", "")
                                ElseIf InStr(Grid1.Cell(rows, 3).Text, "/") > 0 Then
                                    MsgBox("不能含有/号,请重新输入", MsgBoxStyle.Critical, "提示")
                                    Grid1.Cell(rows, 3).Text = Grid1.Cell(rows, 3).Text.Replace("/", "")
                                ElseIf InStr(Grid1.Cell(rows, 3).Text, "|") > 0 Then
                                    MsgBox("不能含有|号,请重新输入", MsgBoxStyle.Critical, "提示")
                                    Grid1.Cell(rows, 3).Text = Grid1.Cell(rows, 3).Text.Replace("|", "")
                                ElseIf InStr(Grid1.Cell(rows, 3).Text, "{") > 0 Or InStr(Grid1.Cell(rows, 3).Text, "}") > 0 Then
                                    MsgBox("不能含有{}号,请重新输入", MsgBoxStyle.Critical, "提示")
                                    Grid1.Cell(rows, 3).Text = Grid1.Cell(rows, 3).Text.Replace("{", "")
                                    Grid1.Cell(rows, 3).Text = Grid1.Cell(rows, 3).Text.Replace("}", "")
                                    Grid1.Cell(rows, 3).Text = Grid1.Cell(rows, 3).Text.Replace("{", "")
                                    Grid1.Cell(rows, 3).Text = Grid1.Cell(rows, 3).Text.Replace("}", "")
                                Else
                                    ' A confirmation is asked only when a stored name exists. On
                                    ' Yes the grid is saved first, and then the old and new names
                                    ' go to replace_Group_TABLE.
                                    If Gname <> "" Then
                                        Dim jj As Integer = MsgBox("是否确定修改此团体名称?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "提示")

                                        If jj = MsgBoxResult.Yes Then
                                            savegrid1(False)
                                            replace_Group_TABLE(Gname, gname_u)
                                        End If
                                    End If

                                End If
                            End If
                        End If

                    End If
                ElseIf LabelDQWZ.Text = "µ±Ç°Î»ÖÃ£º¸±³ÌÐòÖ´ÐÐ¸¡¶¯Òµ£®Ä¿Â¼·ÖÀà¡£" Then
                    Dim uigname As String
                    Dim uiname As String
                    ' Column 1 is the key passed to the get_* lookups, and column 11 is the owner
                    ' name used with the item name, both in the duplicate key and in the rename
                    ' call.
                    uigname = Grid1.Cell(rows, 1).Text
                    uiname = Grid1.Cell(rows, 11).Text
                    If cols = 4 And rows < Grid1.Rows - 1 Then
                        If InStr(Grid1.Cell(rows, cols).Text, ">") > 0 Then
                            MsgBox("不能含有>号,请重新输入", MsgBoxStyle.Critical, "提示")
                            Grid1.Cell(rows, cols).Text = Grid1.Cell(rows, cols).Text.Replace(">", "")

                        ElseIf InStr(Grid1.Cell(rows, cols).Text, "/") > 0 Then
                            MsgBox("不能含有/号,请重新输入", MsgBoxStyle.Critical, "提示")
                            Grid1.Cell(rows, cols).Text = Grid1.Cell(rows, cols).Text.Replace("/", "")

                        ElseIf InStr(Grid1.Cell(rows, cols).Text, "|") > 0 Then
                            MsgBox("不能含有|号,请重新输入", MsgBoxStyle.Critical, "提示")
                            Grid1.Cell(rows, cols).Text = Grid1.Cell(rows, cols).Text.Replace("|", "")
                        Else
                            ' get_Iname gives the stored item name. A rename is considered only
                            ' when both the stored name and the new column 4 text are non-empty
                            ' and they differ.
                            Dim iname As String = get_Iname(uigname)
                            Dim iname_u As String = Grid1.Cell(rows, 11).Text
                            Dim iname2 As String = Grid1.Cell(rows, 4).Text
                            Dim gname As String = Grid1.Cell(rows, 5).Text

                            If iname <> "" And iname2 <> "" And iname <> iname2 Then
                                Dim chongfu As Boolean = False
                                Dim i As Integer
                                For i = rows - 1 To 1 Step -1
                                    ' A duplicate here means another row whose column 4 and column
                                    ' 11 text, joined together, equals the new name joined with
                                    ' this row's column 11 text.
                                    If Grid1.Cell(i, 4).Text & Grid1.Cell(i, 11).Text = iname2 & iname_u Then
                                        chongfu = True
                                    End If
                                Next
                                For i = rows + 1 To Grid1.Rows - 1
                                    If Grid1.Cell(i, 4).Text & Grid1.Cell(i, 11).Text = iname2 & iname_u Then
                                        chongfu = True
                                    End If
                                Next
                                If chongfu Then
                                    ' On a duplicate, the stored item name is written back into
                                    ' column 4.
                                    Grid1.Cell(rows, 4).Text = iname
                                    MsgBox("本表格已存在此项目", MsgBoxStyle.Information, "提示")
                                Else
                                    Dim jj As Integer = MsgBox("是否确定修改此项目名称?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "提示")

                                    If jj = MsgBoxResult.Yes Then
                                        savegrid1(False)
                                        ' Passes the old name, the new name, the column 11 value
                                        ' read before the checks, and the column 5 value.
                                        replace_Item_TABLE(iname, iname2, uiname, gname)

                                    End If


                                End If
                            End If
                        End If
                    ElseIf cols = 9 And rows < Grid1.Rows - 1 Then
                        ' Column 9 edits are followed up only when isnull_Result_table returns
                        ' False. Rows whose column 1, 4 or 11 is empty are ignored.
                        If Not isnull_Result_table() Then
                            Dim iname As String
                            iname = Grid1.Cell(rows, 4).Text

                            If uigname <> "" And iname <> "" And uiname <> "" Then
                                Dim sc As String = get_Isc(uigname)
                                Dim sc2 As String = Grid1.Cell(rows, 9).Text
                                Dim gname As String = Grid1.Cell(rows, 5).Text

                                ' A prompt appears only when both the stored value from get_Isc
                                ' and the new text are non-empty and they differ. The prompt asks
                                ' whether the unit in the test records should be changed as well.
                                If sc <> sc2 And sc2 <> "" And sc <> "" Then
                                    Dim ggg As Integer
                                    ggg = MsgBox("将" + uiname + iname + "测试纪录里的单位一并修改?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "提示")

                                    If ggg = vbYes Then


                                        Dim edit_scname As New EditSaiCheng
                                        edit_scname.Gname = uiname
                                        edit_scname.Iname = iname
                                        ' For any column 5 value other than "全部", both combo boxes
                                        ' are locked and the dialog gets the new and old values.
                                        ' For "全部", the dialog and the cell both get the literal
                                        ' "${单位}", and only the group combo is locked.
                                        If gname <> "全部" Then
                                            edit_scname.ComboBoxGroup.Enabled = False
                                            edit_scname.ComboBoxItem.Enabled = False
                                            edit_scname.Tname = sc2
                                            edit_scname.oldsc = sc
                                        Else
                                            edit_scname.Tname = "${单位}"
                                            Grid1.Cell(rows, 9).Text = "${单位}"
                                            edit_scname.ComboBoxGroup.Enabled = False

                                        End If


                                        ' The grid is saved before the modal dialog opens. If the
                                        ' dialog does not return OK, the old value is put back and
                                        ' the grid is saved again, so the stored grid matches the
                                        ' cell again.
                                        savegrid1(False)
                                        edit_scname.ShowDialog()


                                        If edit_scname.DialogResult <> Windows.Forms.DialogResult.OK Then
                                            Grid1.Cell(rows, 9).Text = sc
                                            savegrid1(False)
                                        End If
                                        edit_scname.Dispose()
                                    Else
                                        ' Answering No puts the old value back without saving.
                                        Grid1.Cell(rows, 9).Text = sc

                                    End If
                                End If


                            End If
                        End If
                    End If

                ElseIf LabelDQWZ.Text = "µ±Ç°Î»ÖÃ£º¸±³ÌÐòÖ´ÐÐ¸¡¶¯Òµ£®³ÌÐò¶¨ÒåµÄ¡°×Ô´ø¡±¶ÔÏó¡£" Then
                    If cols = 3 And rows < Grid1.Rows - 1 Then

                        If InStr(Grid1.Cell(rows, cols).Text, ">") > 0 Then
                            MsgBox("不能含有>号,请重新输入", MsgBoxStyle.Critical, "提示")
                            Grid1.Cell(rows, cols).Text = Grid1.Cell(rows, cols).Text.Replace(">", "")

                        ElseIf InStr(Grid1.Cell(rows, cols).Text, "/") > 0 Then
                            MsgBox("不能含有/号,请重新输入", MsgBoxStyle.Critical, "提示")
                            Grid1.Cell(rows, cols).Text = Grid1.Cell(rows, cols).Text.Replace("/", "")
                        ElseIf InStr(Grid1.Cell(rows, cols).Text, "|") > 0 Then
                            MsgBox("不能含有|号,请重新输入", MsgBoxStyle.Critical, "提示")
                            Grid1.Cell(rows, cols).Text = Grid1.Cell(rows, cols).Text.Replace("|", "")

                        Else
                            ' A name for which is_NewTeam returns True is rejected with the "*"
                            ' message, and every "*" is removed from it.
                            If is_NewTeam(Grid1.Cell(rows, cols).Text) Then
                                MsgBox("不能含有*号,请重新输入", MsgBoxStyle.Critical, "提示")
                                Grid1.Cell(rows, cols).Text = Grid1.Cell(rows, cols).Text.Replace("*", "")
                            Else
                                Dim uname_gname As String
                                uname_gname = Grid1.Cell(rows, 1).Text

                                ' get_Uname gives the stored person name for the column 1 value.
                                ' Column 7 supplies the group used both in the duplicate test and
                                ' in the rename.
                                Dim uname As String = get_Uname(uname_gname)

                                Dim uname_u As String = Grid1.Cell(rows, 3).Text

                                Dim chongfu As Boolean = False
                                Dim gname As String = Grid1.Cell(rows, 7).Text
                                ' Checking starts only when the stored and new names are both
                                ' non-empty and differ.
                                If uname <> uname_u And uname_u <> "" And uname <> "" Then
                                    ' With ProUnitItem set, a name counts as a duplicate only if
                                    ' it appears in column 3 of another row with the same column 7
                                    ' value. Otherwise, any other row with that name in column 3
                                    ' counts.
                                    If ProUnitItem Then
                                        Dim i As Integer
                                        For i = rows - 1 To 1 Step -1
                                            If Grid1.Cell(i, 3).Text = uname_u And Grid1.Cell(i, 7).Text = gname Then
                                                chongfu = True
                                            End If
                                        Next
                                        For i = rows + 1 To Grid1.Rows - 1
                                            If Grid1.Cell(i, 3).Text = uname_u And Grid1.Cell(i, 7).Text = gname Then
                                                chongfu = True
                                            End If
                                        Next
                                    Else
                                        Dim i As Integer
                                        For i = rows - 1 To 1 Step -1
                                            If Grid1.Cell(i, 3).Text = uname_u Then
                                                chongfu = True
                                            End If
                                        Next
                                        For i = rows + 1 To Grid1.Rows - 1
                                            If Grid1.Cell(i, 3).Text = uname_u Then
                                                chongfu = True
                                            End If
                                        Next
                                    End If
                                    If chongfu Then
                                        ' On a duplicate, the stored person name is written back.
                                        Grid1.Cell(rows, 3).Text = uname
                                        MsgBox("本表格已存在此人", MsgBoxStyle.Information, "提示")
                                    Else
                                        Dim jj As Integer = MsgBox("是否确定修改此人姓名?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "提示")
                                        If jj = MsgBoxResult.Yes Then
                                            ' On Yes the grid is saved first, and then the old
                                            ' name, the new name and the column 7 value go to
                                            ' replace_Unit_TABLE.
                                            savegrid1(False)
                                            replace_Unit_TABLE(uname, uname_u, gname)
                                        End If
                                    End If
                                End If
                            End If
                        End If


                    End If

                ElseIf LabelDQWZ.Text = "所有参赛队员一览表" And Not ischeckall Then
                    ' This view is skipped entirely while ischeckall is set.
                    If cols = 7 Then
                        ' Any full-width comma left in column 7 becomes "/", and the result is
                        ' then checked together with columns 4 and 5 by checkitem.
                        Grid1.Cell(rows, 7).Text = Replace(Grid1.Cell(rows, 7).Text, "，", "/")
                        Dim str2 As String = checkitem(Grid1.Cell(rows, 7).Text, Grid1.Cell(rows, 4).Text, Grid1.Cell(rows, 5).Text)
                        ' A non-empty result from checkitem is shown as an error, and the cell
                        ' turns red. The text stays in the cell either way, and a later clean
                        ' check turns it black again.
                        If str2 <> "" Then
                            MsgBox(str2, MsgBoxStyle.Critical, "提示")
                            Grid1.Cell(rows, cols).ForeColor = Color.Red
                        Else
                            Grid1.Cell(rows, cols).ForeColor = Color.Black
                        End If

                    ElseIf cols = 3 Then
                        Dim ugname As String
                        ugname = Grid1.Cell(rows, 1).Text

                        ' get_Au_number gives the stored value for this row's column 1 key. This
                        ' column-3 branch, unlike the ones in the other views, does not leave out
                        ' the last grid row.
                        Dim uname_old As String = get_Au_number(ugname)

                        Dim uname As String = Grid1.Cell(rows, 3).Text
                        ' When isonlynum accepts the value and it is a real change between
                        ' non-empty values, the grid is saved and replace_aunum stores the new
                        ' value.
                        If isonlynum(ugname, uname) Then
                            If uname <> uname_old And uname_old <> "" And uname <> "" Then
                                savegrid1(False)
                                replace_aunum(ugname, uname)
                            End If
                        Else

                            ' A rejected non-empty value gets the error message, the stored value
                            ' is put back and focus returns to the cell. A cleared cell is left
                            ' empty with no message.
                            If uname <> "" Then
                                MsgBox("输入错误(车距只能输入一个数字)", MsgBoxStyle.Critical, "提示")
                                Grid1.Cell(rows, 3).Text = uname_old
                                Grid1.Cell(rows, 3).SetFocus()
                            End If
                        End If
                    End If

                End If
            Next
        End If
    End Sub
End Class
End Namespace
