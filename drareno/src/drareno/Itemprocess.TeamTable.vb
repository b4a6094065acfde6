' Builds a block of rows for one team entry of the current event inside the form's FlexCell grid.
' show_one_table reads the matching athletes from the info table through OleDb. It filters by the
' form's current item, group and sequence, the team name shown in Labe_allteam, and the team
' number passed in, then picks a column layout from ItemType. Each layout appends a large title
' row, a subtitle row, a locked header row and one row per athlete, drawing borders when
' CheckBoxline is checked and advancing ToolStripProgressBar1. Those form fields, ConnStr1 and
' OpenFileName must be set before the call, and the method only appends rows and never clears the
' grid.
Imports System.Data.OleDb


Namespace drareno
Partial Public Class Itemprocess
    Inherits System.Windows.Forms.Form

#Region "个人赛的情况下需要重新设计来显示"
    ''' <summary>
    ''' Appends one team's block below whatever rows Grid1 already holds. When the query returns no
    ''' rows, or ItemType matches none of the handled values, only the query runs and nothing is
    ''' appended.
    ''' </summary>
    Private Sub show_one_table(ByVal team_num As String)
        Dim i, RsaName As String
        Dim a1, a2, a3, a4, sql1, WcBYes As String
        Dim myadapter As OleDbDataAdapter
        Dim DataSet1 As New DataSet
        ' The team filter comes from the label text rather than a parameter, so the label must
        ' show the wanted team before this runs.
        Dim team_Name As String = Labe_allteam.Text
        '选择从固定表中选择，只能读取不能更新
        Dim mycnn As New OleDbConnection(ConnStr1 & OpenFileName)
        Dim dr, j As Integer
        Dim drow As Integer
        Dim ProcessNow As String
        '这里要选择查询某一组的某位运动员
        sql1 = "select s_id,s_name,score,rank,size,rsaId,id from info where s_item=? and s_group=? and seq=? and t_id=? and s_no=? order by id"
        myadapter = New OleDbDataAdapter(sql1, mycnn)
        ' OleDb binds "?" placeholders by position, so these five AddWithValue calls must stay in
        ' the same order as the placeholders in the WHERE clause. If(x, "") turns a Nothing field
        ' into an empty string so each parameter still carries a String value.
        myadapter.SelectCommand.Parameters.AddWithValue("?", If(ItemName, ""))
        myadapter.SelectCommand.Parameters.AddWithValue("?", If(GroupName, ""))
        myadapter.SelectCommand.Parameters.AddWithValue("?", If(ItemSequence, ""))
        myadapter.SelectCommand.Parameters.AddWithValue("?", If(team_Name, ""))
        myadapter.SelectCommand.Parameters.AddWithValue("?", If(team_num, ""))
        ' Fill opens the closed connection itself and loads every matching row into the "Info"
        ' table before the grid is touched, so the loops below work on this in-memory copy.
        myadapter.Fill(DataSet1, "Info")
        mycnn.Close()

        '----------------------------------------------------------------------
        dr = DataSet1.Tables("Info").Rows.Count - 1
        j = 0
        ' drow starts at the index of the grid's current last row. Each AddItem appends one row at
        ' the end and is followed by drow += 1, keeping drow equal to the index of the row just
        ' added. For example, with 3 existing rows drow starts at 2, the title lands on 3, the
        ' subtitle on 4, the header on 5 and the first athlete on 6.
        drow = Grid1.Rows - 1

        If dr >= 0 Then

            ' Combined track, combined field and team-total items share one layout whose athlete
            ' rows start with the s_id value and end with the decoded size value and rsaId.
            If ItemType = "混合径赛" Or ItemType = "混合田赛" Or ItemType = "团体总分" Then
                ' The title row joins Sportifo, group, item and sequence with no separator, is
                ' merged across columns 1 to 6 and is made 120 high.
                Grid1.AddItem(String.Concat(Sportifo, GroupName, ItemName, ItemSequence, ""))
                drow += 1
                Grid1.Cell(drow, 1).Alignment = FlexCell.AlignmentEnum.flexAlignCenterCenter
                Grid1.Range(drow, 1, drow, 6).Merge()
                Grid1.Cell(drow, 1).FontBold = True
                Grid1.Cell(drow, 1).FontSize = 12
                '这里填入一行的空间
                Grid1.Row(drow).Height = 120
                ' The subtitle row adds the team number and team name after group and item, so
                ' each team's block stays labelled when several blocks are stacked in one grid.
                Grid1.AddItem(String.Concat("", GroupName, " ", ItemName, ItemSequence, "" & team_num, "", team_Name, ""))
                drow += 1
                Grid1.Cell(drow, 1).Alignment = FlexCell.AlignmentEnum.flexAlignCenterCenter
                Grid1.Range(drow, 1, drow, 6).Merge()
                Grid1.Cell(drow, 1).FontSize = 12
                '这里填入一行的间距
                Grid1.Row(drow).Height = 25

                Grid1.AddItem("" & IIf(ItemType = "混合径赛", "", "") & ControlChars.Tab & "" & ControlChars.Tab & "")
                drow += 1
                ' Borders are set through the grid selection, so SelectCells must come first; as a
                ' side effect the grid selection is left on the last row bordered.
                If CheckBoxline.Checked Then
                    Grid1.Range(drow, 1, drow, 6).SelectCells()
                    Grid1.Selection.Borders(FlexCell.EdgeEnum.flexEdgeTop) = FlexCell.LineStyleEnum.flexLineIn
                    Grid1.Selection.Borders(FlexCell.EdgeEnum.flexEdgeBottom) = FlexCell.LineStyleEnum.flexLineIn
                    Grid1.Selection.Borders(FlexCell.EdgeEnum.flexEdgeLeft) = FlexCell.LineStyleEnum.flexLineIn
                    Grid1.Selection.Borders(FlexCell.EdgeEnum.flexEdgeRight) = FlexCell.LineStyleEnum.flexLineIn
                    Grid1.Selection.Borders(FlexCell.EdgeEnum.flexEdgeVertical) = FlexCell.LineStyleEnum.flexLineIn
                    Grid1.Selection.Borders(FlexCell.EdgeEnum.flexEdgeHorizontal) = FlexCell.LineStyleEnum.flexLineIn
                End If
                Grid1.Range(drow, 1, drow, 6).FontBold = True
                Grid1.Range(drow, 1, drow, 6).Alignment = FlexCell.AlignmentEnum.flexAlignCenterCenter
                ' Locks the subtitle and header rows together: drow - 1 is the subtitle and drow
                ' the header, e.g. rows 4 and 5 in the example above.
                Grid1.Range(drow - 1, 1, drow, 6).Locked = True

                ' Writes one grid row per result row, in the id order set by the query.
                For j = 0 To dr
                    ' Only s_id, size and rsaId are checked for DBNull and replaced by "". s_name,
                    ' score and id are assigned straight to Strings, so they need a value in every
                    ' row.
                    If IsDBNull(DataSet1.Tables("Info").Rows(j)(0)) Then
                        RsaName = ""
                    Else
                        RsaName = DataSet1.Tables("Info").Rows(j)(0)
                    End If
                    If IsDBNull(DataSet1.Tables("Info").Rows(j)(4)) Then
                        a2 = ""
                    Else
                        ' The raw size value is formatted by dec_cj_num according to ItemSJGS
                        ' before display.
                        a2 = dec_cj_num(ItemSJGS, DataSet1.Tables("Info").Rows(j)(4), True)
                    End If
                    If IsDBNull(DataSet1.Tables("Info").Rows(j)(5)) Then
                        a3 = ""
                    Else
                        a3 = DataSet1.Tables("Info").Rows(j)(5)
                    End If
                    ' In this layout an rsaId of "0" is shown as an empty cell, while the other
                    ' two layouts print it unchanged.
                    If a3 = "0" Then a3 = ""
                    ' The s_name value is passed through IdToName before it reaches the grid.
                    i = DataSet1.Tables("Info").Rows(j)(1)
                    a1 = DataSet1.Tables("Info").Rows(j)(2)
                    ProcessNow = DataSet1.Tables("Info").Rows(j)(6)
                    ' The row order here is s_id, name, score, id, decoded size, rsaId.
                    Grid1.AddItem(String.Concat(RsaName, vbTab, IdToName(i), vbTab, a1, vbTab, ProcessNow, vbTab, a2, vbTab, a3))
                    ' The bar advances once per athlete row but stops at Maximum, because setting
                    ' Value above Maximum throws. When more rows are written than the bar allows,
                    ' it simply stays full.
                    If ToolStripProgressBar1.Value < ToolStripProgressBar1.Maximum Then
                        ToolStripProgressBar1.Value += 1
                    End If
                    drow += 1
                    ' Only this layout gives column 5 of each athlete row a text-box cell type.
                    Grid1.Cell(drow, 5).CellType = FlexCell.CellTypeEnum.flexCellTypeTextBox
                    If CheckBoxline.Checked Then
                        Grid1.Range(drow, 1, drow, 6).SelectCells()
                        Grid1.Selection.Borders(FlexCell.EdgeEnum.flexEdgeTop) = FlexCell.LineStyleEnum.flexLineIn
                        Grid1.Selection.Borders(FlexCell.EdgeEnum.flexEdgeBottom) = FlexCell.LineStyleEnum.flexLineIn
                        Grid1.Selection.Borders(FlexCell.EdgeEnum.flexEdgeLeft) = FlexCell.LineStyleEnum.flexLineIn
                        Grid1.Selection.Borders(FlexCell.EdgeEnum.flexEdgeRight) = FlexCell.LineStyleEnum.flexLineIn
                        Grid1.Selection.Borders(FlexCell.EdgeEnum.flexEdgeVertical) = FlexCell.LineStyleEnum.flexLineIn
                        Grid1.Selection.Borders(FlexCell.EdgeEnum.flexEdgeHorizontal) = FlexCell.LineStyleEnum.flexLineIn
                    End If
                    Grid1.Row(drow).Height = 25
                    ' Scrolls after every row so the newest row stays in view while a long listing
                    ' is built.
                    Grid1.Cell(Grid1.Rows - 1, 1).EnsureVisible()
                Next

            ElseIf ItemType = "男子田赛" Then
                ' Men's field items get the same title, subtitle and header rows as above, but the
                ' header row is empty and the athlete rows are numbered.
                Grid1.AddItem(String.Concat(Sportifo, GroupName, ItemName, ItemSequence, ""))
                drow += 1
                Grid1.Cell(drow, 1).Alignment = FlexCell.AlignmentEnum.flexAlignCenterCenter
                Grid1.Range(drow, 1, drow, 6).Merge()
                Grid1.Cell(drow, 1).FontBold = True
                Grid1.Cell(drow, 1).FontSize = 12

                '这里填入一行的空间
                Grid1.Row(drow).Height = 120

                Grid1.AddItem(String.Concat("", GroupName, " ", ItemName, ItemSequence, "" & team_num, "", team_Name, ""))
                drow += 1
                Grid1.Cell(drow, 1).Alignment = FlexCell.AlignmentEnum.flexAlignCenterCenter
                Grid1.Range(drow, 1, drow, 6).Merge()
                Grid1.Cell(drow, 1).FontSize = 12
                '这里填入一行的间距
                Grid1.Row(drow).Height = 25
                Grid1.AddItem("")
                drow += 1
                If CheckBoxline.Checked Then
                    Grid1.Range(drow, 1, drow, 6).SelectCells()
                    Grid1.Selection.Borders(FlexCell.EdgeEnum.flexEdgeTop) = FlexCell.LineStyleEnum.flexLineIn
                    Grid1.Selection.Borders(FlexCell.EdgeEnum.flexEdgeBottom) = FlexCell.LineStyleEnum.flexLineIn
                    Grid1.Selection.Borders(FlexCell.EdgeEnum.flexEdgeLeft) = FlexCell.LineStyleEnum.flexLineIn
                    Grid1.Selection.Borders(FlexCell.EdgeEnum.flexEdgeRight) = FlexCell.LineStyleEnum.flexLineIn
                    Grid1.Selection.Borders(FlexCell.EdgeEnum.flexEdgeVertical) = FlexCell.LineStyleEnum.flexLineIn
                    Grid1.Selection.Borders(FlexCell.EdgeEnum.flexEdgeHorizontal) = FlexCell.LineStyleEnum.flexLineIn
                End If
                Grid1.Range(drow, 1, drow, 6).FontBold = True
                Grid1.Range(drow, 1, drow, 6).Alignment = FlexCell.AlignmentEnum.flexAlignCenterCenter
                Grid1.Range(drow - 1, 1, drow, 6).Locked = True

                ' Each row's first cell is j + 1, a running number from 1 that is independent of
                ' id: the third result row shows 3.
                For j = 0 To dr
                    a1 = DataSet1.Tables("Info").Rows(j)(1)
                    a2 = DataSet1.Tables("Info").Rows(j)(2)
                    ProcessNow = DataSet1.Tables("Info").Rows(j)(6)
                    If IsDBNull(DataSet1.Tables("Info").Rows(j)(0)) Then
                        RsaName = ""
                    Else
                        RsaName = DataSet1.Tables("Info").Rows(j)(0)
                    End If
                    If IsDBNull(DataSet1.Tables("Info").Rows(j)(4)) Then
                        a3 = ""
                    Else
                        a3 = dec_cj_num(ItemSJGS, DataSet1.Tables("Info").Rows(j)(4), True)
                    End If
                    ' In this layout rsaId is shown as stored, including "0".
                    If IsDBNull(DataSet1.Tables("Info").Rows(j)(5)) Then
                        WcBYes = ""
                    Else
                        WcBYes = DataSet1.Tables("Info").Rows(j)(5)
                    End If

                    ' The row order here is running number, name, s_id, id, decoded size, rsaId.
                    Grid1.AddItem(String.Concat(j + 1, vbTab, IdToName(a1), vbTab, RsaName, vbTab _
                                                , ProcessNow, vbTab, a3, vbTab, WcBYes))
                    If ToolStripProgressBar1.Value < ToolStripProgressBar1.Maximum Then
                        ToolStripProgressBar1.Value += 1
                    End If
                    drow += 1
                    If CheckBoxline.Checked Then
                        Grid1.Range(drow, 1, drow, 6).SelectCells()
                        Grid1.Selection.Borders(FlexCell.EdgeEnum.flexEdgeTop) = FlexCell.LineStyleEnum.flexLineIn
                        Grid1.Selection.Borders(FlexCell.EdgeEnum.flexEdgeBottom) = FlexCell.LineStyleEnum.flexLineIn
                        Grid1.Selection.Borders(FlexCell.EdgeEnum.flexEdgeLeft) = FlexCell.LineStyleEnum.flexLineIn
                        Grid1.Selection.Borders(FlexCell.EdgeEnum.flexEdgeRight) = FlexCell.LineStyleEnum.flexLineIn
                        Grid1.Selection.Borders(FlexCell.EdgeEnum.flexEdgeVertical) = FlexCell.LineStyleEnum.flexLineIn
                        Grid1.Selection.Borders(FlexCell.EdgeEnum.flexEdgeHorizontal) = FlexCell.LineStyleEnum.flexLineIn
                    End If
                    Grid1.Row(drow).Height = 25
                    Grid1.Cell(Grid1.Rows - 1, 1).EnsureVisible()
                Next

            ElseIf ItemType = "男子趣味" Or ItemType = "女子趣味" Or ItemType = "女子趣味" Then
                ' Men's and women's fun items use the same heading rows, but their athlete rows
                ' begin with id and hold five values instead of six.
                Grid1.AddItem(String.Concat(Sportifo, GroupName, ItemName, ItemSequence, ""))
                drow += 1
                Grid1.Cell(drow, 1).Alignment = FlexCell.AlignmentEnum.flexAlignCenterCenter
                Grid1.Range(drow, 1, drow, 6).Merge()
                Grid1.Cell(drow, 1).FontBold = True
                Grid1.Cell(drow, 1).FontSize = 12

                '这里填入一行的空间
                Grid1.Row(drow).Height = 120

                Grid1.AddItem(String.Concat("", GroupName, " ", ItemName, ItemSequence, "" & team_num, "", team_Name, ""))
                drow += 1
                Grid1.Cell(drow, 1).Alignment = FlexCell.AlignmentEnum.flexAlignCenterCenter
                Grid1.Range(drow, 1, drow, 6).Merge()
                Grid1.Cell(drow, 1).FontSize = 12
                '这里填入一行的间距
                Grid1.Row(drow).Height = 25
                Grid1.AddItem("")
                drow += 1
                If CheckBoxline.Checked Then
                    Grid1.Range(drow, 1, drow, 6).SelectCells()
                    Grid1.Selection.Borders(FlexCell.EdgeEnum.flexEdgeTop) = FlexCell.LineStyleEnum.flexLineIn
                    Grid1.Selection.Borders(FlexCell.EdgeEnum.flexEdgeBottom) = FlexCell.LineStyleEnum.flexLineIn
                    Grid1.Selection.Borders(FlexCell.EdgeEnum.flexEdgeLeft) = FlexCell.LineStyleEnum.flexLineIn
                    Grid1.Selection.Borders(FlexCell.EdgeEnum.flexEdgeRight) = FlexCell.LineStyleEnum.flexLineIn
                    Grid1.Selection.Borders(FlexCell.EdgeEnum.flexEdgeVertical) = FlexCell.LineStyleEnum.flexLineIn
                    Grid1.Selection.Borders(FlexCell.EdgeEnum.flexEdgeHorizontal) = FlexCell.LineStyleEnum.flexLineIn
                End If
                Grid1.Range(drow, 1, drow, 6).FontBold = True
                Grid1.Range(drow, 1, drow, 6).Alignment = FlexCell.AlignmentEnum.flexAlignCenterCenter
                Grid1.Range(drow - 1, 1, drow, 6).Locked = True

                ' Each row uses the same DBNull handling as the layouts above: s_id, size and
                ' rsaId become "" when null.
                For j = 0 To dr
                    a1 = DataSet1.Tables("Info").Rows(j)(1)
                    a2 = DataSet1.Tables("Info").Rows(j)(2)
                    a4 = DataSet1.Tables("Info").Rows(j)(6)
                    If IsDBNull(DataSet1.Tables("Info").Rows(j)(0)) Then
                        RsaName = ""
                    Else
                        RsaName = DataSet1.Tables("Info").Rows(j)(0)
                    End If
                    If IsDBNull(DataSet1.Tables("Info").Rows(j)(4)) Then
                        a2 = ""
                    Else
                        a2 = dec_cj_num(ItemSJGS, DataSet1.Tables("Info").Rows(j)(4), True)
                    End If
                    If IsDBNull(DataSet1.Tables("Info").Rows(j)(5)) Then
                        a3 = ""
                    Else
                        a3 = DataSet1.Tables("Info").Rows(j)(5)
                    End If
                    ' The row order here is id, name, s_id, decoded size, rsaId, so score is not
                    ' among the shown values.
                    Grid1.AddItem(String.Concat(a4, vbTab, IdToName(a1), vbTab, RsaName, vbTab _
                                                , a2, vbTab, a3))

                    If ToolStripProgressBar1.Value < ToolStripProgressBar1.Maximum Then
                        ToolStripProgressBar1.Value += 1
                    End If
                    drow += 1
                    If CheckBoxline.Checked Then
                        Grid1.Range(drow, 1, drow, 6).SelectCells()
                        Grid1.Selection.Borders(FlexCell.EdgeEnum.flexEdgeTop) = FlexCell.LineStyleEnum.flexLineIn
                        Grid1.Selection.Borders(FlexCell.EdgeEnum.flexEdgeBottom) = FlexCell.LineStyleEnum.flexLineIn
                        Grid1.Selection.Borders(FlexCell.EdgeEnum.flexEdgeLeft) = FlexCell.LineStyleEnum.flexLineIn
                        Grid1.Selection.Borders(FlexCell.EdgeEnum.flexEdgeRight) = FlexCell.LineStyleEnum.flexLineIn
                        Grid1.Selection.Borders(FlexCell.EdgeEnum.flexEdgeVertical) = FlexCell.LineStyleEnum.flexLineIn
                        Grid1.Selection.Borders(FlexCell.EdgeEnum.flexEdgeHorizontal) = FlexCell.LineStyleEnum.flexLineIn
                    End If
                    Grid1.Row(drow).Height = 25
                    ' After the last row of any layout, drow equals Grid1.Rows - 1 again.
                    Grid1.Cell(Grid1.Rows - 1, 1).EnsureVisible()

                Next

            End If
        End If


    End Sub

#End Region


End Class
End Namespace
