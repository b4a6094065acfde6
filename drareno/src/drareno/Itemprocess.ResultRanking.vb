' Builds a printable ranking sheet in the FlexCell grid Grid1 for the current item, group and
' round, read from the Result table of the database in OpenFileName. Cjindex picks the finishers
' with a top-7 or top-10 query and deletes withdrawn entries from the table. It then writes three
' header rows and one grid row per fetched record. For each record it checks for broken records
' and met grade standards and writes both back to Result. The rank shown on a row is worked out
' while the row before it is handled, by comparing the two rows. Every query and label depends on
' form fields that must be set first, such as ItemName, GroupName, ItemSequence, the three
' Promotion flags, ItemPXFS and ItemType.
Imports FlexCell
Imports Aspose
Imports Aspose.BarCode.Generation

Namespace drareno
Partial Public Class Itemprocess
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Connection-string prefix; the database path in OpenFileName is appended to it when the
    ''' connection is opened.
    ''' </summary>
    Private Const CONN As String = ConnStr1



    ''' <summary>
    ''' Fills Grid1 with the ranking sheet and updates the PJL and workout columns of Result on the
    ''' same open connection. Ranks are kept in num and are always computed for the next row, at the
    ''' end of each pass. Grid row indexes are tracked by hand in hh, so every AddItem must be
    ''' followed by the hh increment before the row is formatted.
    ''' </summary>
    Private Sub Cjindex()
        Dim o As Integer                 '计算点
        Dim jz_num As Integer                    '记录集总数
        Dim group As String     '组别
        Dim item_id As String              '指标
        Dim sjgs_num As String       '实际格式成绩
        Dim num As Integer                   '序号
        Dim cjstrs As String         '名次
        Dim strs As String          '特殊成绩描述
        Dim cjname As String        '参赛者
        Dim cjyx As String          '所属院系
        Dim PjL As PJLIFO
        ' Raw numeric result from column 4 of each row. It is formatted by dec_cj_num and checked
        ' by PJLCX, GoGrade and GreadNum.
        Dim cj_num_type As Double
        ' Stays 0 unless GreadNum scores the row, and a 0 score leaves the score cell blank (see
        ' yj).
        Dim appcj As Single = 0
        ' Score band written beside the score: "0" to "3".
        Dim num_out As String

        Dim result As String


        Dim tmpstrs3 As String = ""


        Dim sp_num As Integer = 0

        Dim yj As String

        Dim comm As OleDb.OleDbCommand
        Dim da As OleDb.OleDbDataAdapter

        Dim TempConn As New OleDb.OleDbConnection(CONN & OpenFileName)
        Dim objds As New DataSet()
        TempConn.Open()

        ' Counts how many consecutive rows shared the previous result in promotion rounds, so the
        ' rank can skip past them when the result changes.
        Dim tmpnum As Integer
        Dim tmps As String

        ' The DeleteNum flag lives in section "off" of DB\shanchu.txt under the startup folder and
        ' defaults to False when absent.
        Dim removestr As String = System.Windows.Forms.Application.StartupPath & "\DB\shanchu.txt"


        ' When True, ranks are dense: tied rows share a rank and the next rank is one higher. When
        ' False, ranks skip by the number of rows that came before.
        Dim remove As Boolean = GetINI("off", "DeleteNum", False, removestr)


        ' A round with promotion fetches the top 7 ordered by PBGZBfrom; otherwise the top 10
        ' ordered by PBGZAfrom. ItemPXFS chooses descending order for high-to-low items and
        ' ascending order for all others.
        If (ItemSequence = "1" And Promotion1 <> "否") Or (ItemSequence = "2" And Promotion2 <> "否") Or (ItemSequence = "3" And Promotion3 <> "否") Then


            If ItemPXFS = "从高到低" Then
                tmpstrs3 = "select top 7 * from Result where itemname=? and GroupName=? and ItemSequence=? order by PBGZBfrom desc"
            Else
                tmpstrs3 = "select top 7 * from Result where itemname=? and GroupName=? and ItemSequence=? order by PBGZBfrom asc"
            End If
        Else

            If ItemPXFS = "从高到低" Then
                tmpstrs3 = "select top 10 * from Result where itemname=? and GroupName=? and ItemSequence=? order by PBGZAfrom desc"
            Else
                tmpstrs3 = "select top 10 * from Result where itemname=? and GroupName=? and ItemSequence=? order by PBGZAfrom asc"
            End If

        End If


        da = New OleDb.OleDbDataAdapter(tmpstrs3, TempConn)
        ' OleDb binds "?" placeholders by position, not by name, so the three AddWithValue calls
        ' must stay in the order of the placeholders in the query.
        da.SelectCommand.Parameters.AddWithValue("@itemname", If(ItemName, ""))
        da.SelectCommand.Parameters.AddWithValue("@GroupName", If(GroupName, ""))
        da.SelectCommand.Parameters.AddWithValue("@ItemSequence", If(ItemSequence, ""))
        da.Fill(objds, "Result")
        ' Index of the last fetched row, so it is -1 when nothing matched, and the whole sheet is
        ' then skipped.
        jz_num = objds.Tables("Result").Rows.Count - 1
        ItemRSNumber = jz_num

        Grid1.Column(0).Width = 20


        Dim hh As Integer = 0
        num = 1
        Grid1.Cols = 8
        Grid1.Rows = 1
        ' Row 0 is the grid's fixed row; zero height hides it, so the sheet starts at row 1.
        Grid1.Row(0).Height = 0
        tmpnum = 0

        ' The progress bar runs from 0 to the last row index, matching the loop counter o.
        If jz_num >= 0 Then
            ToolStripProgressBar1.Value = 0
            ToolStripProgressBar1.Maximum = jz_num
            ToolStripProgressBar1.Visible = True
            ' o has not been assigned yet, so this checks column 3 of the first row only.
            If IsDBNull(objds.Tables("Result").Rows(o).Item(3)) Then
                MsgBox("对不起，指标数据可能不完整！请重新安装软件后再试！", MsgBoxStyle.Critical, "提示")
            Else
                item_id = objds.Tables("Result").Rows(o).Item(3)


                ' The withdrawn rows are deleted only after the fill, so they are still in objds
                ' and are still listed by the loops below.
                tmps = "Delete from Result where itemname=? and GroupName=? and ItemSequence=? and pai='" & "放弃" & "' "


                ' Runs after the fill, so withdrawn rows still count in jz_num and are still drawn
                ' below; only the table copy is removed.
                comm = New OleDb.OleDbCommand(tmps, TempConn)
                comm.Parameters.AddWithValue("@itemname", If(ItemName, ""))
                comm.Parameters.AddWithValue("@GroupName", If(GroupName, ""))
                comm.Parameters.AddWithValue("@ItemSequence", If(ItemSequence, ""))
                comm.ExecuteNonQuery()
                comm.Dispose()


                ' Score-style entry types get the group column and, optionally, the score columns.
                ' Time and count types use the narrower layout further down. Any other type leaves
                ' the grid with only its hidden row.
                If ItemType = "得分录入" Or ItemType = "得失分录入" Or ItemType = "成绩录入" Then

                    ' The score columns 7 and 8 exist only when the checkbox is ticked and
                    ' Can_CheckNum allows it; the last column (9 or 7) holds the record and grade
                    ' notes.
                    If CheckBox_Num.Checked And Can_CheckNum Then
                        Grid1.Cols = 10
                        Grid1.Column(7).Width = 80
                        Grid1.Column(8).Width = 80
                        Grid1.Column(9).Width = 120
                    Else
                        Grid1.Column(7).Width = 120
                    End If


                    Grid1.Column(1).Width = 70
                    Grid1.Column(2).Width = 70
                    Grid1.Column(3).Width = 140
                    Grid1.Column(4).Width = 70
                    Grid1.Column(5).Width = 120
                    Grid1.Column(6).Width = 100

                    ' Title row: competition text plus group, item and round, merged across all
                    ' columns and drawn tall.
                    Grid1.AddItem(Sportifo & GroupName & ItemName & ItemSequence & ",,,,", True)
                    hh = hh + 1
                    Grid1.Cell(hh, 1).Alignment = 8
                    Grid1.Range(hh, 1, hh, Grid1.Cols - 1).Merge()
                    Grid1.Cell(hh, 1).FontBold = True
                    Grid1.Cell(hh, 1).FontSize = 12
                    Grid1.Row(hh).Height = 120
                    ' Second header row, merged across all columns like the title.
                    Grid1.AddItem("姓名" & "," & GroupName & ",," & ItemName & ItemSequence, True)
                    hh = hh + 1
                    Grid1.Cell(hh, 1).Alignment = 8
                    Grid1.Range(hh, 1, hh, Grid1.Cols - 1).Merge()
                    Grid1.Cell(hh, 1).FontSize = 12
                    Grid1.Row(hh).Height = 25
                    ' The status row states whether this round takes promoted entrants, using the
                    ' same Promotion test that chose the query.
                    If (ItemSequence = "1" And Promotion1 <> "否") Or (ItemSequence = "2" And Promotion2 <> "否") Or (ItemSequence = "3" And Promotion3 <> "否") Then
                        tmps = "取晋级人员"
                    Else
                        tmps = "不取晋级人员"
                    End If

                    ' The 10-column layout needs two more empty fields so the status row fills
                    ' every column.
                    If CheckBox_Num.Checked And Can_CheckNum Then
                        Grid1.AddItem("状态" & "," & tmps & "," & ",,,,,,,", True)
                    Else
                        Grid1.AddItem("状态" & "," & tmps & "," & ",,,,,,", True)
                    End If

                    hh = hh + 1
                    Grid1.Range(hh, 1, hh, Grid1.Cols - 1).FontBold = True
                    Grid1.Range(hh, 1, hh, Grid1.Cols - 1).Alignment = 8
                    ' Locks the second and third header rows against editing.
                    Grid1.Range(hh - 1, 1, hh, Grid1.Cols - 1).Locked = True
                    num = 1
                    Dim out As Integer = 0
                    If CheckBox_Num.Checked And Can_CheckNum Then
                        ' Get_Num_Pro fills the grading tables used by GreadNum; clearing the two
                        ' strings otherwise turns grading off in the loop.
                        Get_Num_Pro()
                    Else
                        Check_Num_strs = ""
                        Check_Cj_strs = ""

                    End If

                    For o = 0 To jz_num

                        ToolStripProgressBar1.Value = o

                        If IsDBNull(objds.Tables("Result").Rows(o).Item(0)) Then
                            group = ""
                        Else
                            group = objds.Tables("Result").Rows(o).Item(0)
                        End If


                        If IsDBNull(objds.Tables("Result").Rows(o).Item(3)) Then
                            cjyx = ""
                        Else
                            cjyx = objds.Tables("Result").Rows(o).Item(3)
                        End If
                        num_out = ""

                        ' The numeric result in column 4 is formatted with ItemSJGS for display
                        ' and for the tie comparisons below.
                        cj_num_type = objds.Tables("Result").Rows(o).Item(4)

                        sjgs_num = dec_cj_num(ItemSJGS, cj_num_type, True)


                        ' Grading runs only when Get_Num_Pro left a non-empty table and the
                        ' formatted result is a real value, not a special mark.
                        If Check_Num_strs <> "" Then
                            If sjgs_num <> "" And (Not is_sign(sjgs_num)) Then
                                appcj = GreadNum(cj_num_type, Check_Cj_strs, Check_Num_strs, Check_Cj_Add, Check_Num_Add, IIf(ItemPXFS = "从高到低", True, False), ItemSJGS)

                                ' Bands the score: for example 85 is not below 80 but is below 90,
                                ' so it gives "2"; 59.5 gives "0" and 90 gives "3".
                                If appcj < 60 Then
                                    num_out = "0"
                                ElseIf appcj < 80 Then
                                    num_out = "1"
                                ElseIf appcj < 90 Then
                                    num_out = "2"
                                Else
                                    num_out = "3"
                                End If
                            Else
                                appcj = 0
                            End If
                        End If
                        ' appcj is reset only on rows that are a special mark or empty, so a score
                        ' of 0 means no score text.
                        yj = ""
                        If appcj <> 0 Then
                            yj = CStr(appcj)
                        End If


                        cjstrs = CStr(objds.Tables("Result").Rows(o).Item(1))
                        cjname = objds.Tables("Result").Rows(o).Item(2)
                        ' A special-mark result gets no rank; the mark is repeated in the eighth
                        ' field, and the row counts in out so later ranks can skip it.
                        If is_sign(sjgs_num) Then

                            Grid1.AddItem(group & "," & IdToName(cjstrs) & "," & cjname & "," & cjyx & "," & sjgs_num & "," & "," & "," & sjgs_num, True)
                            out = out + 1

                        Else

                            ' An empty column 5 is treated the same as any value other than "--":
                            ' the row is ranked.
                            If IsDBNull(objds.Tables("Result").Rows(o).Item(5)) Then
                                If CheckBox_Num.Checked And Can_CheckNum Then
                                    Grid1.AddItem(group & "," & IdToName(cjstrs) & "," & cjname & "," & cjyx & "," & sjgs_num & "," & num & "," & yj & "," & num_out, True)
                                Else
                                    Grid1.AddItem(group & "," & IdToName(cjstrs) & "," & cjname & "," & cjyx & "," & sjgs_num & "," & num, True)
                                End If

                            ElseIf (objds.Tables("Result").Rows(o).Item(5) = "--") Then
                                ' A "--" in column 5 shows the result with no rank, and the row is
                                ' added to out.
                                If CheckBox_Num.Checked And Can_CheckNum Then
                                    Grid1.AddItem(group & "," & IdToName(cjstrs) & "," & cjname & "," & cjyx & "," & sjgs_num & "," & yj & "," & num_out, True)
                                Else
                                    Grid1.AddItem(group & "," & IdToName(cjstrs) & "," & cjname & "," & cjyx & "," & sjgs_num, True)

                                End If
                                out = out + 1


                            Else

                                If CheckBox_Num.Checked And Can_CheckNum Then
                                    Grid1.AddItem(group & "," & IdToName(cjstrs) & "," & cjname & "," & cjyx & "," & sjgs_num & "," & num & "," & yj & "," & num_out, True)
                                Else
                                    Grid1.AddItem(group & "," & IdToName(cjstrs) & "," & cjname & "," & cjyx & "," & sjgs_num & "," & num, True)

                                End If

                            End If
                        End If
                        Grid1.Cell(hh, 5).CellType = 0


                        ' hh now points at the row just added, which the record and grade notes
                        ' below write into.
                        hh = hh + 1
                        Grid1.Row(hh).Height = 25

                        ' Records are checked only in rounds 1 and 3, or in any round when
                        ' PressYSPJL is set, and only for real results.
                        If (ItemSequence = "3" Or ItemSequence = "1" Or PressYSPJL) And (Not is_sign(sjgs_num)) And sjgs_num <> "" Then

                            result = ""
                            strs = ""


                            ' PJLCX compares the result with ItemRecord and ItemRecordJB in the
                            ' sort direction; its B field holds the text of any broken records.
                            PjL = PJLCX(cj_num_type, ItemRecord, ItemRecordJB, IIf(ItemPXFS = "从高到低", True, False))
                            result = PjL.B

                            ' The row is matched by cjvalue = column 1, pai = column 2, plus item,
                            ' group and round; the parameters below follow that placeholder order.
                            tmps = "Update Result SET PJL=? where cjvalue=? and itemname=? and GroupName=? and pai=? and ItemSequence=?"

                            If result <> "" Then
                                ' Broken records go into the last grid column, whose index depends
                                ' on the 8- or 10-column layout.
                                Grid1.Cell(hh, Grid1.Cols - 1).Text = "已破：" & result & vbCrLf
                                ToolStripMenuPJLItem.Enabled = True

                            End If

                            ' Runs even when result is empty, so a stale PJL value from an earlier
                            ' run is cleared.
                            comm = New OleDb.OleDbCommand(tmps, TempConn)
                            comm.Parameters.AddWithValue("@PJL", If(result, ""))
                            comm.Parameters.AddWithValue("@cjvalue", cjstrs)
                            comm.Parameters.AddWithValue("@itemname", If(ItemName, ""))
                            comm.Parameters.AddWithValue("@GroupName", If(GroupName, ""))
                            comm.Parameters.AddWithValue("@pai", cjname)
                            comm.Parameters.AddWithValue("@ItemSequence", If(ItemSequence, ""))
                            comm.ExecuteNonQuery()
                            comm.Dispose()

                            ' Grade standards need the CheckGrade box, plus either PressYSDJ or
                            ' round 1 or 3.
                            If (CheckGrade.Checked) And (PressYSDJ Or ItemSequence = "3" Or ItemSequence = "1") Then

                                '等级标准
                                strs = GoGrade(cj_num_type, Thisgrade.B, Thisgrade.Name, ComboBox1.Text, IIf(ItemPXFS = "从高到低", True, False))


                                tmps = "Update Result SET workout=? where cjvalue=? and itemname=? and GroupName=? and pai=? and ItemSequence=?"

                                ' Grade text is appended after any record text in the same cell on
                                ' a new line, or written alone if the cell is empty.
                                If strs <> "" Then
                                    If Grid1.Cell(hh, Grid1.Cols - 1).Text = "" Then
                                        Grid1.Cell(hh, Grid1.Cols - 1).Text = "达标：" & strs
                                    Else
                                        Grid1.Cell(hh, Grid1.Cols - 1).Text = Grid1.Cell(hh, Grid1.Cols - 1).Text & vbCrLf & "达标：" & strs

                                    End If


                                End If
                                ' As with PJL, an empty grade text still overwrites the workout
                                ' column.
                                comm = New OleDb.OleDbCommand(tmps, TempConn)
                                comm.Parameters.AddWithValue("@workout", If(strs, ""))
                                comm.Parameters.AddWithValue("@cjvalue", cjstrs)
                                comm.Parameters.AddWithValue("@itemname", If(ItemName, ""))
                                comm.Parameters.AddWithValue("@GroupName", If(GroupName, ""))
                                comm.Parameters.AddWithValue("@pai", cjname)
                                comm.Parameters.AddWithValue("@ItemSequence", If(ItemSequence, ""))
                                comm.ExecuteNonQuery()
                                comm.Dispose()

                            End If

                        End If


                        ' Works out the rank for row o+1 by comparing it with row o, so the last
                        ' row needs no comparison.
                        If o < jz_num Then
                            ' Rounds 1 and 3 use competition ranking with a tie-break on column 6.
                            If ItemSequence = "3" Or ItemSequence = "1" Then
                                If sjgs_num <> dec_cj_num(ItemSJGS, objds.Tables("Result").Rows(o + 1).Item(4), True) Then
                                    If remove Then
                                        num = num + 1
                                    Else
                                        ' o+2 is the 1-based position of the next row, less the
                                        ' unranked rows so far. Example: rows 10, "--", 9 give out
                                        ' = 1 at o = 1, so the 9 gets rank 1+2-1 = 2.
                                        num = o + 2 - out


                                    End If
                                ElseIf o + 1 < jz_num + 1 Then
                                    ' Equal displayed results: column 6 breaks the tie when both
                                    ' rows have it. Button2 is enabled whenever a ranked row ties.
                                    If (Not IsDBNull(objds.Tables("Result").Rows(o).Item(6))) And (Not IsDBNull(objds.Tables("Result").Rows(o + 1).Item(6))) Then
                                        If Not IsDBNull(objds.Tables("Result").Rows(o).Item(5)) Then
                                            If (objds.Tables("Result").Rows(o).Item(5) <> "--") Then

                                                If (objds.Tables("Result").Rows(o).Item(6)) <> objds.Tables("Result").Rows(o + 1).Item(6) Then
                                                    If remove Then
                                                        num = num + 1

                                                    Else
                                                        num = o + 2 - out

                                                    End If
                                                    ' Button2 is enabled on a tie whether or not column
                                                    ' 6 separates the two rows.
                                                    Button2.Enabled = True

                                                Else
                                                    Button2.Enabled = True
                                                End If

                                            End If
                                        Else
                                            If (objds.Tables("Result").Rows(o).Item(6)) <> objds.Tables("Result").Rows(o + 1).Item(6) Then
                                                If remove Then
                                                    num = num + 1
                                                Else
                                                    num = o + 2 - out

                                                End If
                                                Button2.Enabled = True

                                            Else
                                                Button2.Enabled = True
                                            End If

                                        End If
                                    Else
                                        ' If either row lacks a column-6 value, the tie stays, num
                                        ' does not change, and Button2 is enabled unless the row
                                        ' is "--".
                                        If Not IsDBNull(objds.Tables("Result").Rows(o).Item(5)) Then

                                            If objds.Tables("Result").Rows(o).Item(5) <> "--" Then
                                                Button2.Enabled = True
                                            End If
                                        Else
                                            Button2.Enabled = True
                                        End If

                                    End If
                                End If
                            ElseIf (ItemSequence = "1" And Promotion1 <> "否") Or (ItemSequence = "2" And Promotion2 <> "否") Or (ItemSequence = "3" And Promotion3 <> "否") Then

                                ' In promotion rounds ranks restart at 1 whenever column 3 changes
                                ' between rows, so each column-3 group is ranked on its own.
                                If cjyx <> objds.Tables("Result").Rows(o + 1).Item(3) Then
                                    num = 1

                                ElseIf sjgs_num <> dec_cj_num(ItemSJGS, objds.Tables("Result").Rows(o + 1).Item(4), True) Then

                                    If remove Then
                                        num = num + 1
                                    Else
                                        ' Example: results 10, 10, 9 in one group. At o = 0 the
                                        ' tie makes tmpnum 1 and num stays 1. At o = 1 the result
                                        ' changes, so num becomes 1+1+1 = 3, or 2 when remove is
                                        ' set.
                                        num = num + tmpnum + 1
                                    End If
                                    tmpnum = 0

                                Else
                                    ' Same result in the same group: the rank is unchanged and the
                                    ' tied row is counted.
                                    tmpnum = tmpnum + 1
                                End If


                            Else
                                ' Other rounds: the rank only moves when the formatted result
                                ' changes, so tied rows share it.
                                If sjgs_num <> dec_cj_num(ItemSJGS, objds.Tables("Result").Rows(o + 1).Item(4), True) Then

                                    If remove Then
                                        num = num + 1
                                    Else
                                        num = o + 2 - out
                                    End If

                                End If
                            End If
                        End If


                    Next
                    ' Takes the special-mark and "--" rows out of the row count.
                    ItemRSNumber = ItemRSNumber - out
                Else


                    ' Time and count types use a fixed 7-column layout: a sequence number instead
                    ' of the group, and no name column.
                    If ItemType = "时间录入" Or ItemType = "计时录入" Or ItemType = "次数录入" Then
                        Grid1.Column(1).Width = 40
                        Grid1.Column(2).Width = 150
                        Grid1.Column(3).Width = 150
                        Grid1.Column(4).Width = 70
                        Grid1.Column(5).Width = 80
                        Grid1.Column(6).Width = 100

                        ' Title merged over columns 1 to 6 and the second row over columns 1 to 7,
                        ' since this layout has no extra score columns.
                        Grid1.AddItem(Sportifo & GroupName & ItemName & ItemSequence & ",,,", True)
                        hh = hh + 1
                        Grid1.Cell(hh, 1).Alignment = 8
                        Grid1.Range(hh, 1, hh, 6).Merge()
                        Grid1.Cell(hh, 1).FontBold = True
                        Grid1.Cell(hh, 1).FontSize = 12
                        Grid1.Row(hh).Height = 120
                        Grid1.AddItem("姓名" & "," & GroupName & ",," & ItemName & ItemSequence, True)
                        hh = hh + 1
                        Grid1.Cell(hh, 1).Alignment = 8
                        Grid1.Range(hh, 1, hh, 7).Merge()
                        Grid1.Cell(hh, 1).FontSize = 12
                        Grid1.Row(hh).Height = 25
                        If (ItemSequence = "1" And Promotion1 <> "否") Or (ItemSequence = "2" And Promotion2 <> "否") Or (ItemSequence = "3" And Promotion3 <> "否") Then
                            tmps = "取晋级人员"
                        Else
                            tmps = "不取晋级人员"
                        End If

                        Grid1.AddItem("状态" & "," & tmps, True)
                        hh = hh + 1
                        Grid1.Range(hh, 1, hh, 6).FontBold = True
                        Grid1.Range(hh, 1, hh, 6).Alignment = 8
                        ' Locks the second and third header rows, as in the score layout.
                        Grid1.Range(hh - 1, 1, hh, 7).Locked = True

                        num = 1
                        Dim out As Integer = 0

                        For o = 0 To jz_num

                            ToolStripProgressBar1.Value = o


                            ' Column 2 is read only for the database updates; this layout does not
                            ' display it.
                            cjstrs = CStr(objds.Tables("Result").Rows(o).Item(1))
                            cjname = objds.Tables("Result").Rows(o).Item(2)


                            If IsDBNull(objds.Tables("Result").Rows(o).Item(3)) Then
                                cjyx = ""
                            Else
                                cjyx = objds.Tables("Result").Rows(o).Item(3)
                            End If

                            cj_num_type = objds.Tables("Result").Rows(o).Item(4)
                            sjgs_num = dec_cj_num(ItemSJGS, cj_num_type, True)

                            If is_sign(sjgs_num) Then
                                ' A special-mark row shows the 1-based row number and the mark
                                ' twice, with no rank, and is counted in out.
                                Grid1.AddItem(CStr(o + 1) & "," & IdToName(cjstrs) & "," & cjyx & "," & sjgs_num & "," & "," & "," & sjgs_num, True)

                                out = out + 1

                            Else
                                Grid1.AddItem(CStr(o + 1) & "," & IdToName(cjstrs) & "," & cjyx & "," & sjgs_num & "," & num, True)

                            End If
                            hh = hh + 1


                            Grid1.Row(hh).Height = 25
                            ' Same record check as in the score layout, but notes always go to
                            ' column 7.
                            If (ItemSequence = "3" Or ItemSequence = "1" Or PressYSPJL) And (Not is_sign(sjgs_num)) And sjgs_num <> "" Then
                                result = ""
                                strs = ""

                                PjL = PJLCX(cj_num_type, ItemRecord, ItemRecordJB, IIf(ItemPXFS = "从高到低", True, False))
                                result = PjL.B

                                tmps = "Update Result SET PJL=? where cjvalue=? and itemname=? and GroupName=? and pai=? and ItemSequence=?"

                                If result <> "" Then
                                    Grid1.Cell(hh, 7).Text = "已破：" & result & vbCrLf
                                    ToolStripMenuPJLItem.Enabled = True

                                End If

                                comm = New OleDb.OleDbCommand(tmps, TempConn)
                                comm.Parameters.AddWithValue("@PJL", If(result, ""))
                                comm.Parameters.AddWithValue("@cjvalue", cjstrs)
                                comm.Parameters.AddWithValue("@itemname", If(ItemName, ""))
                                comm.Parameters.AddWithValue("@GroupName", If(GroupName, ""))
                                comm.Parameters.AddWithValue("@pai", cjname)
                                comm.Parameters.AddWithValue("@ItemSequence", If(ItemSequence, ""))
                                comm.ExecuteNonQuery()
                                comm.Dispose()

                                ' Unlike the score layout, grading here depends only on the
                                ' CheckGrade box.
                                If CheckGrade.Checked Then
                                    '等级标准
                                    strs = GoGrade(cj_num_type, Thisgrade.B, Thisgrade.Name, ComboBox1.Text, IIf(ItemPXFS = "从高到低", True, False))


                                    tmps = "Update Result SET workout=? where cjvalue=? and itemname=? and GroupName=? and pai=? and ItemSequence=?"

                                    If strs <> "" Then
                                        If Grid1.Cell(hh, 7).Text = "" Then
                                            Grid1.Cell(hh, 7).Text = "达标：" & strs
                                        Else
                                            Grid1.Cell(hh, 7).Text = Grid1.Cell(hh, 7).Text & vbCrLf & "达标：" & strs

                                        End If


                                    End If
                                    comm = New OleDb.OleDbCommand(tmps, TempConn)
                                    comm.Parameters.AddWithValue("@workout", If(strs, ""))
                                    comm.Parameters.AddWithValue("@cjvalue", cjstrs)
                                    comm.Parameters.AddWithValue("@itemname", If(ItemName, ""))
                                    comm.Parameters.AddWithValue("@GroupName", If(GroupName, ""))
                                    comm.Parameters.AddWithValue("@pai", cjname)
                                    comm.Parameters.AddWithValue("@ItemSequence", If(ItemSequence, ""))
                                    comm.ExecuteNonQuery()
                                    comm.Dispose()
                                End If



                            End If


                            ' Rank for the next row. This layout never subtracts out, so unranked
                            ' rows still take up positions.
                            If o < jz_num Then
                                If ItemSequence = "3" Or ItemSequence = "1" Then
                                    If sjgs_num <> dec_cj_num(ItemSJGS, objds.Tables("Result").Rows(o + 1).Item(4), True) Then
                                        ' A change of result in rounds 1 and 3 sets the next rank
                                        ' to its 1-based position even when remove is set.
                                        num = o + 2
                                    ElseIf o + 1 < jz_num + 1 Then

                                        ' Tie-break on column 6 as in the score layout; equal
                                        ' values or a missing value keep the shared rank and
                                        ' enable Button2.
                                        If (Not IsDBNull(objds.Tables("Result").Rows(o).Item(6))) And (Not IsDBNull(objds.Tables("Result").Rows(o + 1).Item(6))) Then

                                            If (objds.Tables("Result").Rows(o).Item(6)) <> objds.Tables("Result").Rows(o + 1).Item(6) Then
                                                If remove Then
                                                    num = num + 1
                                                Else
                                                    num = o + 2
                                                End If

                                            Else
                                                Button2.Enabled = True
                                            End If

                                        Else
                                            Button2.Enabled = True
                                        End If
                                    End If
                                ElseIf (ItemSequence = "1" And Promotion1 <> "否") Or (ItemSequence = "2" And Promotion2 <> "否") Or (ItemSequence = "3" And Promotion3 <> "否") Then
                                    ' Promotion rounds restart the rank per column-3 group and use
                                    ' the tmpnum tie count exactly as in the score layout.
                                    If cjyx <> objds.Tables("Result").Rows(o + 1).Item(3) Then
                                        num = 1
                                    ElseIf sjgs_num <> dec_cj_num(ItemSJGS, objds.Tables("Result").Rows(o + 1).Item(4), True) Then

                                        If remove Then
                                            num = num + 1
                                        Else
                                            num = num + tmpnum + 1
                                        End If
                                        tmpnum = 0

                                    Else
                                        tmpnum = tmpnum + 1

                                    End If
                                Else
                                    ' Other rounds: a change of result gives the next row its
                                    ' 1-based position.
                                    If sjgs_num <> dec_cj_num(ItemSJGS, objds.Tables("Result").Rows(o + 1).Item(4), True) Then
                                        num = o + 2
                                    End If


                                End If
                            End If


                        Next

                    End If
                End If
                ' Row 3 is the status row, so the borders cover it and every data row across all
                ' columns.
                If CheckBoxline.Checked Then
                    Grid1.Range(3, 1, Grid1.Rows - 1, Grid1.Cols - 1).SelectCells()
                    Grid1.Selection.Borders(1) = 1
                    Grid1.Selection.Borders(2) = 1
                    Grid1.Selection.Borders(4) = 1
                    Grid1.Selection.Borders(8) = 1
                    Grid1.Selection.Borders(128) = 1
                    Grid1.Selection.Borders(64) = 1
                End If
                ' Hidden even when neither layout ran, but the bar stays visible if the column-3
                ' check above failed.
                ToolStripProgressBar1.Visible = False

            End If

        End If

        ' Closed only after all the updates, since every OleDbCommand above shares this
        ' connection.
        TempConn.Close()

    End Sub

End Class
End Namespace
