' Builds one team section of a FlexCell grid report: a title row, a unit-and-date row and two
' header rows, followed by a block of rows for each entry read from the 报名 table, filled with that
' entry's per-item results from 项目成绩. The column layout follows the item count in NumericUpDown1:
' columns 1 and 2 describe the entry, and item j owns the four columns 4j-1 to 4j+2. An entry's
' block grows to the largest result count among its items. Cells are then merged vertically so
' that single-result items and repeated entry labels span the whole block.
Imports FlexCell

Namespace drareno
Partial Public Class SpcmsMain
    Inherits Form
    ''' <summary>
    ''' Prefix of the OleDb connection string; OpenFileName is appended to it to form the full
    ''' connection string.
    ''' </summary>
    Private Const strConn As String = ConnStr1
    ''' <summary>
    ''' Gender labels put in front of the entry name in column 1 when RadioButtonI is not checked.
    ''' </summary>
    Private Const getmingcheng As String = "男子"
    Private Const Getnvmingcheng As String = "女子"

    ''' <summary>
    ''' Appends a team section for NGroupName. Rows are added with AddItem but then addressed as
    ''' rowsn + 1, rowsn + 2 and so on, so rowsn must be the last row index before the call; data
    ''' rows therefore start at rowsn + 5.
    ''' </summary>
    Private Sub Nreportlist(ByVal NGroupName As String, ByVal rowsn As Integer)
        ' Item count; item j writes up to column 4j+2, so Grid1.Cols must be at least 4 * groupnum
        ' + 3 for every item column to exist.
        Dim groupnum As Integer = NumericUpDown1.Value
        Dim iscjgs As Boolean = False
        Dim xmlfile As String
        xmlfile = Application.StartupPath & "\system\config.xml"
        ' Config switch; when True, an item with no direct results may be filled through the
        ' lastsc lookup further down.
        Dim systemgroupcjgs As Boolean = GetINI("排序", "成绩格式", False, xmlfile)
        Dim i As Integer
        With Grid1
            ' Title row, merged across every column and right-aligned.
            .AddItem(Sportifo & NGroupName & "（团体）", True)
            .Cell(rowsn + 1, 1).Alignment = AlignmentEnum.RightCenter
            Grid1.Range(rowsn + 1, 1, rowsn + 1, Grid1.Cols - 1).Merge()
            .Cell(rowsn + 1, 1).FontBold = True
            .Cell(rowsn + 1, 1).FontSize = 12
            .Row(rowsn + 1).Height = 120


            ' Unit row: the label goes in column 1, the unit name in columns 2–3 and the date
            ' label and today's date in the last three columns.
            .AddItem("报名单位：", True)
            .Cell(rowsn + 2, 2).Text = NGroupName
            Grid1.Range(rowsn + 2, 2, rowsn + 2, 3).Merge()
            .Cell(rowsn + 2, Grid1.Cols - 3).Text = "日期"
            .Cell(rowsn + 2, Grid1.Cols - 2).Text = Today.Date
            Grid1.Range(rowsn + 2, Grid1.Cols - 2, rowsn + 2, Grid1.Cols - 1).Merge()

            .Range(rowsn + 2, 1, rowsn + 2, Grid1.Cols - 1).SelectCells()
            .Selection.FontBold = True
            .Selection.FontSize = 11
            .Row(rowsn + 2).Height = 30
            ' First header row depends on the mode; both header rows together are rows rowsn + 3
            ' and rowsn + 4.
            If RadioButtonI.Checked = True Then
                .AddItem(BiaoTou(groupnum), True)
            Else
                .AddItem(BiaoTouI(groupnum), True)
            End If

            .AddItem(BiaoTou2(groupnum), True)
            ' Columns 1 and 2 span both header rows, and the first header row is merged in
            ' four-column blocks, one per item, e.g. item 1 covers columns 3–6 and item 2 covers
            ' 7–10.
            Grid1.Range(rowsn + 3, 1, rowsn + 4, 1).Merge()
            Grid1.Range(rowsn + 3, 2, rowsn + 4, 2).Merge()
            For i = 3 To Grid1.Cols - 1 Step 4
                Grid1.Range(rowsn + 3, i, rowsn + 3, i + 3).Merge()
            Next

            .Range(rowsn + 3, 1, rowsn + 3, Grid1.Cols - 1).SelectCells()
            .Selection.FontBold = True
            .Selection.Alignment = AlignmentEnum.RightCenter

            .Range(rowsn + 4, 2, rowsn + 4, Grid1.Cols - 1).SelectCells()
            .Selection.FontBold = True
            .Selection.Alignment = AlignmentEnum.RightCenter

        End With
        Dim j As Integer
        ' Narrows column 4j+2 (6, 10, 14, ...), which receives Item(9) of each result row.
        For j = 6 To Grid1.Cols - 1 Step 4
            Grid1.Column(j).Width = 40
        Next
        Dim OpenFileConnection As New OleDb.OleDbConnection(strConn & OpenFileName)
        Dim sportgroup As New DataSet
        Dim gensuiapart As String = ""
        Dim selectcomm As String = ""
        OpenFileConnection.Open()
        ' Each enabled and checked gender box adds a fragment from getsexgroup. The Replace call
        ' removes every " and select", because its fourth argument is the start position and the
        ' count defaults to all.
        If CheckBoxMan.Enabled = True And CheckBoxMan.Checked = True Then
            selectcomm = selectcomm & " and " & getsexgroup("男子", NGroupName) & ")"
        End If
        If CheckBoxWoman.Enabled = True And CheckBoxWoman.Checked = True Then
            selectcomm = selectcomm & " and " & getsexgroup("女子", NGroupName) & ")"
        End If
        If CheckBoxHw.Enabled = True And CheckBoxHw.Checked = True Then
            selectcomm = selectcomm & " and " & getsexgroup("混合", NGroupName) & ")"
        End If

        selectcomm = selectcomm & " order by Name ASC"
        selectcomm = Replace(selectcomm, " and select", "", 1)
        ' selectcomm always ends with the order clause, so this test passes only when at least one
        ' gender fragment was added; otherwise only the title and header rows are left and the
        ' connection is closed at the end.
        If selectcomm <> "" And selectcomm <> " order by Name ASC" Then
            Dim MySqlDataAdapter As OleDb.OleDbDataAdapter
            Dim sxstrsql As String
            ' RadioButtonI runs one combined query. The other mode runs one query per checked
            ' gender, and each Fill appends to the same "myinfo" table, so rows collect in the
            ' order men, women, mixed.
            If RadioButtonI.Checked = True Then
                sxstrsql = "SELECT * from [报名] where Unitname='"
                sxstrsql = sxstrsql & selectcomm
                MySqlDataAdapter = New OleDb.OleDbDataAdapter(sxstrsql, OpenFileConnection)
                MySqlDataAdapter.Fill(sportgroup, "myinfo")
            Else
                If CheckBoxMan.Enabled = True And CheckBoxMan.Checked = True Then
                    selectcomm = getsexgroup("男子", NGroupName)
                    sxstrsql = "SELECT * from [报名] where ( " & selectcomm & " ) "
                    MySqlDataAdapter = New OleDb.OleDbDataAdapter(sxstrsql, OpenFileConnection)
                    MySqlDataAdapter.Fill(sportgroup, "myinfo")
                End If
                If CheckBoxWoman.Enabled = True And CheckBoxWoman.Checked = True Then
                    selectcomm = getsexgroup("女子", NGroupName)
                    sxstrsql = "SELECT * from [报名] where ( " & selectcomm & " ) "
                    MySqlDataAdapter = New OleDb.OleDbDataAdapter(sxstrsql, OpenFileConnection)
                    MySqlDataAdapter.Fill(sportgroup, "myinfo")
                End If
                If CheckBoxHw.Enabled = True And CheckBoxHw.Checked = True Then
                    selectcomm = getsexgroup("混合", NGroupName)
                    sxstrsql = "SELECT * from [报名] where ( " & selectcomm & " ) "
                    MySqlDataAdapter = New OleDb.OleDbDataAdapter(sxstrsql, OpenFileConnection)
                    MySqlDataAdapter.Fill(sportgroup, "myinfo")
                End If
            End If

            ' The connection closes here and is reopened for each entry's result queries.
            Dim hsi As Integer = sportgroup.Tables("myinfo").Rows.Count - 1
            OpenFileConnection.Close()
            Dim gensuigamename As String
            For i = 0 To hsi
                ' Writes the entry's first row. In RadioButtonI mode the tab splits the name and
                ' gender into columns 1 and 2; otherwise the gender is prefixed in column 1.
                ' gensuiapart holds the gender for getsexgroup below; if Item(1) contains none of
                ' the three words, no row is added and the previous value stays.
                If RadioButtonI.Checked = True Then
                    If InStr(sportgroup.Tables("myinfo").Rows(i).Item(1), "男子") > 0 Then
                        Grid1.AddItem(sportgroup.Tables("myinfo").Rows(i).Item(0) + Chr(9) + "男子", True)
                        gensuiapart = "男子"
                    Else
                        If InStr(sportgroup.Tables("myinfo").Rows(i).Item(1), "女子") > 0 Then
                            Grid1.AddItem(sportgroup.Tables("myinfo").Rows(i).Item(0) + Chr(9) + "女子", True)
                            gensuiapart = "女子"
                        Else
                            If InStr(sportgroup.Tables("myinfo").Rows(i).Item(1), "混合") > 0 Then
                                Grid1.AddItem(sportgroup.Tables("myinfo").Rows(i).Item(0) + Chr(9) + "混合", True)
                                gensuiapart = "混合"
                            End If
                        End If
                    End If
                Else
                    If InStr(sportgroup.Tables("myinfo").Rows(i).Item(1), "男子") > 0 Then
                        Grid1.AddItem(getmingcheng + sportgroup.Tables("myinfo").Rows(i).Item(0), True)
                        gensuiapart = "男子"
                    Else
                        If InStr(sportgroup.Tables("myinfo").Rows(i).Item(1), "女子") > 0 Then
                            Grid1.AddItem(Getnvmingcheng + sportgroup.Tables("myinfo").Rows(i).Item(0), True)
                            gensuiapart = "女子"
                        Else
                            If InStr(sportgroup.Tables("myinfo").Rows(i).Item(1), "混合") > 0 Then
                                Grid1.AddItem("混合" + sportgroup.Tables("myinfo").Rows(i).Item(0), True)
                                gensuiapart = "混合"
                            End If
                        End If
                    End If
                End If

                ' hiddetable is the entry's first row, and every item cell is written relative to
                ' it. gsstart counts the extra rows already added to this block.
                Dim gsstart As Integer = 0
                Dim hiddetable As Integer = Grid1.Rows - 1
                Dim unionstr As String = ""
                Dim unionstrki As Boolean = False
                OpenFileConnection.Open()
                Dim gensuigs As String
                gensuigs = getsexgroup(gensuiapart, NGroupName)
                Dim systemcjgs As Integer
                ' Result count used below: items numbered above it may take the fallback lookup.
                systemcjgs = getallcjnum(gensuigs, sportgroup.Tables("myinfo").Rows(i).Item(0))
                For j = 1 To groupnum
                    ' Single quotes in the name and report are doubled so they stay inside the SQL
                    ' string literals.
                    selectcomm = "SELECT * from 项目成绩 where  Unitname='" & Replace(CStr(sportgroup.Tables("myinfo").Rows(i).Item(0)), "'", "''") & "' AND report='" & Replace(gensuigs, "'", "''") & "' AND item=" & j
                    gensuigamename = Get_ItemCJGS(sportgroup.Tables("myinfo").Rows(i).Item(0), gensuigs)
                    MySqlDataAdapter = New OleDb.OleDbDataAdapter(selectcomm, OpenFileConnection)
                    MySqlDataAdapter.Fill(sportgroup, "mydetail")
                    Dim chengjn As Integer = sportgroup.Tables("mydetail").Rows.Count - 1
                    ' No rows for item j: if the config switch is on and j is past systemcjgs, the
                    ' query is retried with the non-empty fragment from lastsc. iscjgs then marks
                    ' those scores so they are wrapped in "(…提供)". A direct hit resets iscjgs to
                    ' False.
                    If chengjn < 0 Then
                        If systemgroupcjgs = True And j > systemcjgs Then
                            Dim QualifiedStr As String
                            QualifiedStr = lastsc(sportgroup.Tables("myinfo").Rows(i).Item(0), gensuigs, "复赛入选")
                            If QualifiedStr <> "" Then
                                selectcomm = "SELECT * from 项目成绩 where  Unitname='" & Replace(CStr(sportgroup.Tables("myinfo").Rows(i).Item(0)), "'", "''") & "' AND report='" & Replace(gensuigs, "'", "''") & "' AND item" & QualifiedStr & j
                                MySqlDataAdapter = New OleDb.OleDbDataAdapter(selectcomm, OpenFileConnection)
                                MySqlDataAdapter.Fill(sportgroup, "mydetail")
                                chengjn = sportgroup.Tables("mydetail").Rows.Count - 1
                                iscjgs = True
                            End If
                        End If
                    Else
                        iscjgs = False
                    End If

                    ' An item with two or more results (chengjn > 0) records markers for its four
                    ' columns, e.g. j = 2 adds "Selection.7 as update) " through "Selection.10 as
                    ' update) ". Those columns are left unmerged later. The trailing " as update)
                    ' " stops column 3 from matching 13.
                    If chengjn > 0 Then
                        Dim strselect(9) As String
                        strselect(0) = unionstr
                        strselect(1) = "Selection."
                        strselect(2) = CStr(4 * j - 1)
                        strselect(3) = " as update) Selection."
                        strselect(4) = CStr(4 * j)
                        strselect(5) = " as update) Selection."
                        strselect(6) = CStr(4 * j + 1)
                        strselect(7) = " as update) Selection."
                        strselect(8) = CStr(4 * j + 2)
                        strselect(9) = " as update) "
                        unionstr = String.Concat(strselect)
                        unionstrki = True
                    End If

                    ' On the first pass the block grows by chengjn - gsstart copies of the entry
                    ' row. For example, item 1 with three results (chengjn 2) adds two rows and
                    ' sets gsstart to 2, and a later item with two results adds none. The copies
                    ' repeat the entry label so the column-1 merge treats them as one run.
                    For childdetailn As Integer = 0 To chengjn
                        If gsstart < chengjn Then
                            For k As Integer = gsstart To chengjn - 1
                                If RadioButtonI.Checked = True Then
                                    If InStr(sportgroup.Tables("myinfo").Rows(i).Item(1), "男子") > 0 Then
                                        Grid1.AddItem(sportgroup.Tables("myinfo").Rows(i).Item(0) + Chr(9) + "男子", True)
                                        gensuiapart = "男子"
                                    Else
                                        If InStr(sportgroup.Tables("myinfo").Rows(i).Item(1), "女子") > 0 Then
                                            Grid1.AddItem(sportgroup.Tables("myinfo").Rows(i).Item(0) + Chr(9) + "女子", True)
                                            gensuiapart = "女子"
                                        Else
                                            If InStr(sportgroup.Tables("myinfo").Rows(i).Item(1), "混合") > 0 Then
                                                Grid1.AddItem(sportgroup.Tables("myinfo").Rows(i).Item(0) + Chr(9) + "混合", True)
                                                gensuiapart = "混合"
                                            End If
                                        End If
                                    End If
                                Else
                                    If InStr(sportgroup.Tables("myinfo").Rows(i).Item(1), "男子") > 0 Then
                                        Grid1.AddItem(getmingcheng + sportgroup.Tables("myinfo").Rows(i).Item(0), True)
                                        gensuiapart = "男子"
                                    Else
                                        If InStr(sportgroup.Tables("myinfo").Rows(i).Item(1), "女子") > 0 Then
                                            Grid1.AddItem(Getnvmingcheng + sportgroup.Tables("myinfo").Rows(i).Item(0), True)
                                            gensuiapart = "女子"
                                        Else
                                            If InStr(sportgroup.Tables("myinfo").Rows(i).Item(1), "混合") > 0 Then
                                                Grid1.AddItem("混合" + sportgroup.Tables("myinfo").Rows(i).Item(0), True)
                                                gensuiapart = "混合"
                                            End If
                                        End If
                                    End If
                                End If

                            Next
                            gsstart = chengjn
                        End If

                        ' Item j fills columns 4j-1 (Item(2)), 4j (IdToName of Item(1)), 4j+1
                        ' (formatted score) and 4j+2 (Item(9), when not null).
                        Grid1.Cell(hiddetable + childdetailn, 4 * j - 1).Text = sportgroup.Tables("mydetail").Rows(childdetailn).Item(2)
                        Grid1.Cell(hiddetable + childdetailn, 4 * j).Text = IdToName(sportgroup.Tables("mydetail").Rows(childdetailn).Item(1))
                        ' Score text is Item(3) formatted by dec_cj_num with gensuigamename.
                        ' Fallback scores are parenthesised with 提供, and a non-blank Item(5) is
                        ' appended as "(Item(5)提供)".
                        If IsDBNull(sportgroup.Tables("mydetail").Rows(childdetailn).Item(5)) Then

                            If iscjgs = True Then
                                Grid1.Cell(hiddetable + childdetailn, 4 * j + 1).Text = "(" & dec_cj_num(gensuigamename, sportgroup.Tables("mydetail").Rows(childdetailn).Item(3), True) & "提供)"
                            Else
                                Grid1.Cell(hiddetable + childdetailn, 4 * j + 1).Text = dec_cj_num(gensuigamename, sportgroup.Tables("mydetail").Rows(childdetailn).Item(3), True)
                            End If
                        Else
                            If iscjgs = True Then
                                Grid1.Cell(hiddetable + childdetailn, 4 * j + 1).Text = "(" & dec_cj_num(gensuigamename, sportgroup.Tables("mydetail").Rows(childdetailn).Item(3), True) & "提供)" & IIf(Trim(sportgroup.Tables("mydetail").Rows(childdetailn).Item(5)) = "", "", "(" & Trim(sportgroup.Tables("mydetail").Rows(childdetailn).Item(5)) & "提供)")

                            Else
                                Grid1.Cell(hiddetable + childdetailn, 4 * j + 1).Text = dec_cj_num(gensuigamename, sportgroup.Tables("mydetail").Rows(childdetailn).Item(3), True) & IIf(Trim(sportgroup.Tables("mydetail").Rows(childdetailn).Item(5)) = "", "", "(" & Trim(sportgroup.Tables("mydetail").Rows(childdetailn).Item(5)) & "提供)")

                            End If

                        End If
                        If Not IsDBNull(sportgroup.Tables("mydetail").Rows(childdetailn).Item(9)) Then
                            Grid1.Cell(hiddetable + childdetailn, 4 * j + 2).Text = sportgroup.Tables("mydetail").Rows(childdetailn).Item(9)
                        End If

                    Next
                    ' Fill appends, so mydetail must be emptied here or the next item's row count
                    ' would include this item's rows.
                    sportgroup.Tables("mydetail").Clear()
                Next

                OpenFileConnection.Close()
                ' Once all items are written, column 2 is merged over the block, and so is every
                ' item column without a marker. For example, in a three-row block where only item
                ' 1 had several results, columns 3–6 stay split and columns 7 onward each become
                ' one cell.
                If unionstrki = True Then
                    Grid1.Range(hiddetable, 2, Grid1.Rows - 1, 2).Merge()
                    For gid As Integer = 3 To Grid1.Cols - 1
                        If InStr(unionstr, "Selection." & CStr(gid) & " as update) ") < 1 Then
                            Grid1.Range(hiddetable, gid, Grid1.Rows - 1, gid).Merge()
                        End If
                    Next
                    unionstrki = False
                End If
            Next

            '************ 成绩统一 ***********


            Dim xm As String
            ' Merges runs of equal column-1 labels over all data rows from rowsn + 5. At least two
            ' data rows are needed, otherwise xm stays empty.
            If Grid1.Rows > rowsn + 6 Then
                xm = Grid1.Cell(rowsn + 5, 1).Text
            Else
                xm = ""
            End If
            Dim gcj As String = ""
            Dim mbrowtran As Integer = rowsn + 5
            ' When the label changes, the run before it is merged if it is longer than one row;
            ' the last row closes a run that is still open. For example, labels A, A, B, B, B
            ' merge rows 1–2 and then 3–5 of the data.
            For i = rowsn + 6 To Grid1.Rows - 1
                gcj = Grid1.Cell(i, 1).Text
                If gcj <> xm Then

                    If i - 1 > mbrowtran Then
                        Grid1.Range(mbrowtran, 1, i - 1, 1).Merge()
                    End If
                    mbrowtran = i
                    xm = Grid1.Cell(i, 1).Text
                ElseIf i = Grid1.Rows - 1 Then
                    If i > mbrowtran Then
                        Grid1.Range(mbrowtran, 1, i, 1).Merge()
                    End If
                End If
            Next
            ' Thin borders on the outer edges and inner lines, from the header rows to the last
            ' data row.
            Grid1.Range(rowsn + 3, 1, Grid1.Rows - 1, Grid1.Cols - 1).SelectCells()
            Grid1.Selection.Borders(EdgeEnum.Left) = LineStyleEnum.Thin
            Grid1.Selection.Borders(EdgeEnum.Top) = LineStyleEnum.Thin
            Grid1.Selection.Borders(EdgeEnum.Right) = LineStyleEnum.Thin
            Grid1.Selection.Borders(EdgeEnum.Bottom) = LineStyleEnum.Thin
            Grid1.Selection.Borders(EdgeEnum.InsideHorizontal) = LineStyleEnum.Thin
            Grid1.Selection.Borders(EdgeEnum.InsideVertical) = LineStyleEnum.Thin

        Else
            ' No gender selected: only the opened connection needs closing.
            OpenFileConnection.Close()
        End If

    End Sub


End Class
End Namespace
