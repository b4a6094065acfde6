' Lays out a printable Excel sheet that lists athletes unit by unit and, inside each unit, item
' code by item code. The source rows come from the [all$] sheet of the workbook at OpenFileName,
' read through the ACE OLE DB provider, and are written through Aspose.Cells into the first
' worksheet of the form's workbook. Several athletes share one sheet row: each takes a block of
' Item_Col cells, and a row holds colum / Item_Col blocks before wrapping. CheckBoxSex switches
' between two layouts: one has a unit column and one header per item, the other starts a group
' header whenever the group value changes. One running row counter, top, is advanced by every
' header, caption and data row, so the order of writes decides where each lands.
Imports System
Imports System.AppDomain
Imports morfungnet
Imports Aspose.Cells
Imports System.Data.OleDb

Namespace drareno
Partial Public Class ItemProgamList
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds workbook.Worksheets(0). It relies on OpenFileName, NumRNumber, the font settings
    ''' and the form's check boxes being set before it is called, and it reports progress on
    ''' ProgressBar1 and Label14 while it runs.
    ''' </summary>
    Private Sub MakeCell_NumList2()
        Dim Cnt, y, NumCol As Int32
        Dim sSql As String
        ' The styles differ mainly in alignment and in whether a dash-dot left border is drawn.
        ' The bordered ones go on the first cell of every athlete block except the first in a row,
        ' which separates athletes placed side by side.
        Dim headstyle As New Aspose.Cells.Style '大标题头
        headstyle.Font.Name = HeadFont
        headstyle.Font.Size = HeadFontSize
        headstyle.VerticalAlignment = Aspose.Cells.TextAlignmentType.Center
        headstyle.HorizontalAlignment = Aspose.Cells.TextAlignmentType.Center
        headstyle.Font.IsBold = isbold
        Dim headstyle2 As New Aspose.Cells.Style ' title
        headstyle2.Font.Name = TitleFont
        headstyle2.Font.Size = TitleFontsize
        headstyle2.HorizontalAlignment = Aspose.Cells.TextAlignmentType.Center
        headstyle2.VerticalAlignment = Aspose.Cells.TextAlignmentType.Center
        headstyle2.Font.IsBold = isbold
        Dim headstyle3 As New Aspose.Cells.Style '其它项目 
        headstyle3.Font.Name = BodyFont
        headstyle3.Font.Size = BodyFontSize
        headstyle3.HorizontalAlignment = Aspose.Cells.TextAlignmentType.Center
        headstyle3.VerticalAlignment = Aspose.Cells.TextAlignmentType.Center
        headstyle3.Font.IsBold = False
        Dim hstyle As New Aspose.Cells.Style '无论几个项目均有的项目
        hstyle.Font.Name = BodyFont
        hstyle.Font.Size = BodyFontSize
        hstyle.IsTextWrapped = True
        hstyle.Borders(Aspose.Cells.BorderType.LeftBorder).LineStyle = CellBorderType.DashDot
        hstyle.HorizontalAlignment = Aspose.Cells.TextAlignmentType.Right
        hstyle.VerticalAlignment = Aspose.Cells.TextAlignmentType.Center
        Dim hstyle3 As New Aspose.Cells.Style
        hstyle3.Font.Name = BodyFont
        hstyle3.Font.Size = BodyFontSize
        hstyle3.IsTextWrapped = True
        hstyle3.HorizontalAlignment = Aspose.Cells.TextAlignmentType.Right
        hstyle3.VerticalAlignment = Aspose.Cells.TextAlignmentType.Center
        Dim hstyle4 As New Aspose.Cells.Style
        hstyle4.Font.Name = BodyFont
        hstyle4.Font.Size = BodyFontSize
        hstyle4.IsTextWrapped = True
        hstyle4.HorizontalAlignment = Aspose.Cells.TextAlignmentType.Left
        hstyle4.VerticalAlignment = Aspose.Cells.TextAlignmentType.Center
        hstyle4.Font.IsBold = False
        hstyle4.IsTextWrapped = True
        Dim bstyle3 As New Aspose.Cells.Style
        bstyle3.Font.Name = BodyFont
        bstyle3.Font.Size = BodyFontSize
        bstyle3.HorizontalAlignment = Aspose.Cells.TextAlignmentType.Center
        bstyle3.VerticalAlignment = Aspose.Cells.TextAlignmentType.Center
        bstyle3.Font.IsBold = isbold
        bstyle3.IsTextWrapped = True
        Dim bstyle4 As New Aspose.Cells.Style
        bstyle4.Font.Name = BodyFont
        bstyle4.Font.Size = BodyFontSize
        bstyle4.Borders(Aspose.Cells.BorderType.LeftBorder).LineStyle = CellBorderType.DashDot
        bstyle4.HorizontalAlignment = Aspose.Cells.TextAlignmentType.Center
        bstyle4.VerticalAlignment = Aspose.Cells.TextAlignmentType.Center
        bstyle4.Font.IsBold = isbold
        bstyle4.IsTextWrapped = True
        Dim bstyle5 As New Aspose.Cells.Style
        bstyle5.Font.Name = BodyFont
        bstyle5.Font.Size = BodyFontSize
        bstyle5.HorizontalAlignment = Aspose.Cells.TextAlignmentType.Center
        bstyle5.VerticalAlignment = Aspose.Cells.TextAlignmentType.Center
        bstyle5.Font.IsBold = isbold
        bstyle5.IsTextWrapped = True
        Dim bstyle6 As New Aspose.Cells.Style
        bstyle6.Font.Name = BodyFont
        bstyle6.Font.Size = BodyFontSize
        bstyle6.IsTextWrapped = True
        bstyle6.HorizontalAlignment = Aspose.Cells.TextAlignmentType.Center
        bstyle6.VerticalAlignment = Aspose.Cells.TextAlignmentType.Center
        bstyle6.Font.IsBold = isbold
        Dim wsworksheet As Aspose.Cells.Worksheet
        wsworksheet = workbook.Worksheets(0)
        wsworksheet.Name = ""
        ' The connection is opened once and reused by every query below; the Finally at the end
        ' closes it even when a query or a cell write throws.
        Dim cnnStr As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" + OpenFileName
        Dim objConn As New OleDbConnection(cnnStr)
        Dim ds As New DataSet
        Dim top, j, Item_Col As Integer
        Dim group, group2, group3, top2, ItemName, PerIDNumber, arg3, Get_stu_name As String
        Dim telao As Aspose.Cells.Cell
        Dim colum As Integer = NumRNumber
        Dim rs, a, n As Integer
        Dim adp As OleDbDataAdapter
        ' Item_Col is the number of cells one athlete occupies: number and name always, plus staff
        ' when CheckItemList is ticked and a unit column when CheckBoxSex is ticked, so it ranges
        ' from 2 to 4.
        If CheckItemList.Checked Then
            Item_Col = 3
        Else
            Item_Col = 2
        End If
        If CheckBoxSex.Checked Then
            Item_Col = Item_Col + 1
        End If
        ' Rounds the requested width down to whole blocks so every row holds complete athletes.
        ' For example, NumRNumber 10 with Item_Col 3 gives 3 * (10 \ 3) = 9 columns, three
        ' athletes per row; a NumRNumber below Item_Col gives 0.
        colum = Item_Col * (colum \ Item_Col)
        ' The last column of each block gets a wide width (15, or 14 without the unit column) and
        ' the others get 7. The test (j + 1) \ k = (j + 1) / k holds only when j + 1 is a multiple
        ' of the block size k; for example, j = 3 with k = 4 gives 1 = 1.0.
        For j = 0 To colum - 1
            If CheckBoxSex.Checked Then
                If CheckItemList.Checked Then
                    If (j + 1) \ 4 = (j + 1) / 4 And j <> 0 Then
                        wsworksheet.Cells.SetColumnWidth(j, 15)
                    Else
                        wsworksheet.Cells.SetColumnWidth(j, 7)
                    End If
                Else
                    If (j + 1) \ 3 = (j + 1) / 3 And j <> 0 Then
                        wsworksheet.Cells.SetColumnWidth(j, 15)
                    Else
                        wsworksheet.Cells.SetColumnWidth(j, 7)
                    End If
                End If
            Else
                If CheckItemList.Checked Then
                    If (j + 1) \ 3 = (j + 1) / 3 And j <> 0 Then
                        wsworksheet.Cells.SetColumnWidth(j, 14)
                    Else
                        wsworksheet.Cells.SetColumnWidth(j, 7)
                    End If
                Else
                    If (j + 1) \ 2 = (j + 1) / 2 Then
                        wsworksheet.Cells.SetColumnWidth(j, 14)
                    Else
                        wsworksheet.Cells.SetColumnWidth(j, 7)
                    End If
                End If
            End If
        Next
        ' Row 0 is the sheet title spanning all colum columns; from here on top points to the next
        ' free row.
        wsworksheet.Cells.Merge(0, 0, 1, colum)
        top = 0 '新建行数（边化）
        telao = wsworksheet.Cells(0, 0)
        wsworksheet.Cells.SetRowHeight(0, 40)
        telao.PutValue(Sportifo + "")
        telao.SetStyle(headstyle)
        '---标题头
        top = top + 1
        objConn.Open()
        Try
        ' Only the first character of the item code is kept, so codes sharing a leading character
        ' are listed together as one item.
        sSql = "select distinct LEFT (项目编号,1) from [all$] where 项目编号 is not null"
        Dim adpCount As New OleDbDataAdapter(sSql, objConn)
        adpCount.Fill(ds, "bb")
        ' One row per distinct item code, so the item loop below runs once per item code for
        ' each unit.
        NumCol = ds.Tables("bb").Rows.Count - 1

        group = ""
        group3 = ""
        top2 = ""
        ' Each row of table cc drives one unit section: a unit title row followed by one part per
        ' item code.
        sSql = "select distinct 单位 from [all$] order by 单位"
        adpCount = New OleDbDataAdapter(sSql, objConn)
        adpCount.Fill(ds, "cc")
        ProgressBar1.Minimum = 0
        ProgressBar1.Value = 0
        Cnt = ds.Tables("cc").Rows.Count - 1
        ' Maximum is set only when Cnt exceeds 1; otherwise the bar keeps whatever maximum it
        ' already had.
        If Cnt > 1 Then ProgressBar1.Maximum = Cnt
        For y = 0 To Cnt
            ProgressBar1.Value = y
            Application.DoEvents()
            ' arg3 is read from column 4 of the unit row, or is empty when null. It titles the
            ' unit section and is the unit filter of every athlete query in this iteration.
            If IsDBNull(ds.Tables("cc").Rows(y)(4)) Then
                arg3 = ""
            Else
                arg3 = CStr(ds.Tables("cc").Rows(y)(4))
            End If
            group = arg3 + "队"
            If CheckBoxSex.Checked Then '添加男女混合队名
                group = group
            End If
            ' group2 collects the optional leader, phone, coach and health details. Each is
            ' appended only when its check box is ticked and its column is not null, so it stays
            ' empty when none apply.
            group2 = ""
            '==============领队、电话=====（加领队名、电话、主教练、保健等）
            If Not IsDBNull(ds.Tables("cc").Rows(y)(0)) And BLeader.Checked Then
                group2 = group2 + "领队：" + ds.Tables("cc").Rows(y)(0)
            End If
            If Not IsDBNull(ds.Tables("cc").Rows(y)(3)) And BLeaderPhone.Checked Then
                group2 = group2 + " 电话： " + ds.Tables("cc").Rows(y)(3)
            End If
            If Not IsDBNull(ds.Tables("cc").Rows(y)(1)) And BCoach.Checked Then
                group2 = group2 + " 主教练： " + ds.Tables("cc").Rows(y)(1)
            End If
            If Not IsDBNull(ds.Tables("cc").Rows(y)(2)) And BSafety.Checked Then
                group2 = group2 + " 保健： " + ds.Tables("cc").Rows(y)(2)
            End If
            '----------------------------
            wsworksheet.Cells.Merge(top, 0, 1, colum)
            ' The unit title row is merged across the full width and given height 35.
            telao = wsworksheet.Cells(top, 0)
            telao.PutValue(group)
            wsworksheet.Cells.SetRowHeight(top, 35)
            telao.SetStyle(headstyle2)
            top = top + 1
            ' Runs once per distinct item code from table bb, even when the unit has no athletes
            ' for it; in that case the inner loop does not run and no rows are written.
            For n = 0 To NumCol
                ItemName = ds.Tables("bb").Rows(n)(0)
                Label14.Text = "进行到：" + ItemName + arg3
                Label14.Refresh()
                '-----------------排序
                If CheckBoxSex.Checked And BSort.Text = "序号" Then
                    ' Sorting by sex and then 自定义1 keeps athletes of the same sex together when
                    ' the unit-column layout is used with 序号 ordering; otherwise rows come back in
                    ' sheet order.
                    sSql = "select * from [all$] where LEFT (项目编号,1)=? and 单位=? order by 性别,自定义1"
                Else
                    sSql = "select * from [all$] where LEFT (项目编号,1)=? and 单位=?"
                End If
                adp = New OleDbDataAdapter(sSql, objConn)
                ' OLE DB parameters are positional, so the item code must be added before the unit
                ' to match the order of the two question marks.
                adp.SelectCommand.Parameters.AddWithValue("?", ItemName)
                adp.SelectCommand.Parameters.AddWithValue("?", arg3)
                ' Fill appends to an existing table, so the previous item's rows must be cleared
                ' first. On the first pass aa2 does not exist yet, and the resulting exception is
                ' swallowed.
                Try
                    ds.Tables("aa2").Clear()
                Catch ex As Exception

                End Try
                adp.Fill(ds, "aa2")
                ' PerIDNumber is the index of the last athlete, or -1 when none match. top2 starts
                ' as the first athlete's column 2 value, and group3 is reset to empty, so the
                ' first athlete normally counts as a group change in the layout without the unit
                ' column.
                PerIDNumber = ds.Tables("aa2").Rows.Count - 1
                If PerIDNumber >= 0 Then top2 = ds.Tables("aa2").Rows(0)(2)
                group3 = ""
                rs = 0
                For a = 0 To PerIDNumber
                    ' Item-level headers are written once, before the first athlete of the item.
                    If (a = 0) Then
                        If CheckBoxSex.Checked Then
                            wsworksheet.Cells.Merge(top, 0, 1, colum)
                            telao = wsworksheet.Cells(top, 0)
                            ' In the unit-column layout one header names the item code and the
                            ' athlete count; for example, five matching rows give 组别: 5 组.
                            telao.PutValue(group2 + " 编号：" + ItemName + " 组别: " + CStr(PerIDNumber + 1) + " 组 ")
                            telao.SetStyle(headstyle2)
                            top = top + 1
                        Else
                            If Not group2 = "" Then
                                wsworksheet.Cells.Merge(top, 0, 1, colum)
                                telao = wsworksheet.Cells(top, 0)
                                telao.PutValue(group2)
                                telao.SetStyle(headstyle2)
                                top = top + 1
                            End If
                        End If
                        '-----------------------------------------------标题行
                        If mnutitle And CheckBoxSex.Checked Then
                            ' Writes repeated column captions across the row, one block per
                            ' athlete slot. Each pass writes Item_Col cells (序号, 姓名, 单位 and
                            ' optionally 工作人员), and colum is a multiple of Item_Col, so the loop
                            ' stops exactly at the right edge; for colum 8 and Item_Col 4 it
                            ' writes two blocks.
                            Do Until rs + 1 > colum
                                telao = wsworksheet.Cells(top, rs)
                                telao.PutValue("序号")
                                If rs = 0 Then
                                    telao.SetStyle(bstyle5)
                                Else
                                    telao.SetStyle(bstyle4)
                                End If
                                rs = rs + 1

                                telao = wsworksheet.Cells(top, rs)
                                telao.PutValue("姓名")
                                telao.SetStyle(bstyle3)
                                rs = rs + 1

                                telao = wsworksheet.Cells(top, rs)
                                telao.PutValue("单位")
                                telao.SetStyle(bstyle3)
                                rs = rs + 1

                                If CheckItemList.Checked Then
                                    telao = wsworksheet.Cells(top, rs)
                                    telao.PutValue("工作人员")
                                    telao.SetStyle(bstyle6)
                                    rs = rs + 1
                                End If
                            Loop
                            top = top + 1
                            rs = 0
                        End If
                    End If
                    '-------------判断男子
                    If Not CheckBoxSex.Checked And Not top2 = group3 Then
                        ' In the layout without the unit column, a new header starts whenever the
                        ' current athlete's group value differs from the previous one. rs is reset
                        ' so the group's athletes begin at column 0 of a fresh row.
                        wsworksheet.Cells.Merge(top, 0, 1, colum)
                        telao = wsworksheet.Cells(top, 0)
                        ' The header text comes from getsexgroup and Get_sex_AuNum, given the
                        ' group value, the current ItemName and the unit.
                        telao.PutValue(getsexgroup(top2 + " 队", ItemName) & " 编号：" & Get_sex_AuNum(ItemName, arg3, top2) & " 组 ")
                        telao.SetStyle(headstyle2)
                        wsworksheet.Cells.SetRowHeight(top, 35)
                        top = top + 1
                        rs = 0
                        If mnutitle Then
                            Do Until rs + 1 > colum
                                telao = wsworksheet.Cells(top, rs)
                                telao.PutValue("序号")
                                If rs = 0 Then
                                    telao.SetStyle(bstyle5)
                                Else
                                    telao.SetStyle(bstyle4)
                                End If
                                rs = rs + 1
                                telao = wsworksheet.Cells(top, rs)
                                telao.PutValue("姓名")
                                telao.SetStyle(bstyle3)
                                rs = rs + 1

                                If CheckItemList.Checked Then
                                    telao = wsworksheet.Cells(top, rs)
                                    telao.PutValue("工作人员")
                                    telao.SetStyle(bstyle6)
                                    rs = rs + 1
                                End If
                            Loop
                            rs = 0
                            top = top + 1
                        End If
                    End If
                    ' Writes one athlete block starting at column rs. The first block in a row
                    ' uses the border-less style; later blocks get the dash-dot left border.
                    telao = wsworksheet.Cells(top, rs)
                    telao.PutValue(ds.Tables("aa2").Rows(a)(0))
                    If rs = 0 Then
                        telao.SetStyle(hstyle3)
                    Else
                        telao.SetStyle(hstyle)
                    End If
                    rs = rs + 1
                    telao = wsworksheet.Cells(top, rs)
                    telao.PutValue(ds.Tables("aa2").Rows(a)(1))
                    telao.SetStyle(headstyle3)
                    rs = rs + 1
                    ' These optional cells follow the caption order written above: 单位 first, then
                    ' 工作人员.
                    If CheckBoxSex.Checked Then
                        telao = wsworksheet.Cells(top, rs)
                        telao.PutValue(ds.Tables("aa2").Rows(a)(2))
                        telao.SetStyle(headstyle3)
                        rs = rs + 1
                    End If
                    If CheckItemList.Checked Then
                        If IsDBNull(ds.Tables("aa2").Rows(a)(5)) Then
                            Get_stu_name = ""
                        Else
                            Get_stu_name = ds.Tables("aa2").Rows(a)(5)
                        End If
                        ' A leading comma in the staff list is dropped, so ",A,B" prints as "A,B".
                        If Microsoft.VisualBasic.Left(Get_stu_name, 1) = "," Then Get_stu_name = Microsoft.VisualBasic.Right(Get_stu_name, Get_stu_name.Length - 1)
                        telao = wsworksheet.Cells(top, rs)
                        telao.PutValue(Get_stu_name)
                        telao.SetStyle(hstyle4)
                        rs = rs + 1
                    End If
                    '----------------------换队名top++
                    If a < PerIDNumber Then
                        ' Looks ahead one athlete: top2 becomes the next group and group3 the
                        ' current one, so the group-change test fires on the next pass. ItemName
                        ' is taken from the next row's column 4 and feeds the next header text.
                        top2 = ds.Tables("aa2").Rows(a + 1)(2)
                        group3 = ds.Tables("aa2").Rows(a)(2)
                        ItemName = ds.Tables("aa2").Rows(a + 1)(4)
                        ' Without the unit column, a group change ends the current row. Otherwise
                        ' a row wraps only after all colum cells are filled; for example, with
                        ' colum 9 and Item_Col 3, the fourth athlete starts a new row.
                        If Not group3 = top2 And Not CheckBoxSex.Checked Then
                            rs = 0
                            top = top + 1
                        Else
                            If rs >= colum Then
                                rs = 0
                                top = top + 1
                            End If
                        End If
                    Else
                        If PerIDNumber > 1 And a = PerIDNumber Then
                            For j = rs + 1 To colum
                            Next
                            rs = 0
                        End If
                        ' After the last athlete the row counter moves on, so the next item or
                        ' unit starts on a fresh row.
                        top = top + 1
                    End If
                Next
            Next
        Next y
        ' Clears the rows of every table once all units are written.
        ds.Clear()
        Finally
        objConn.Close()
        End Try
    End Sub
End Class
End Namespace
