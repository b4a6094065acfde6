' Fills the first worksheet of the form's workbook with athletes listed by item and unit, read
' through a Jet OLE DB connection to the file in OpenFileName. MakeCell_NumList1 builds its cell
' styles, sets column widths from NumRNumber and the form's check boxes, and writes a merged title
' row. Then, for each ItemResult row, it queries that item's units and, for each unit, the
' matching ItemList records, laying them out in equal-width blocks across each row. The row cursor
' rowInde and the column cursor ppp are shared by every step, and each DataSet table is emptied
' before it is filled again.
Imports Aspose.Cells
Imports System.Data.OleDb

Namespace drareno
Partial Public Class ItemProgamList
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Needs workbook and OpenFileName set before the call; it writes from row 0 of the first sheet
    ''' without clearing what is already there.
    ''' </summary>
    Private Sub MakeCell_NumList1()
        ' Style for the sheet title; the other styles share the body font and differ only in
        ' alignment, wrapping, boldness and a dashed left border.
        Dim stlHead As New Aspose.Cells.Style
        stlHead.Font.Name = Me.HeadFont
        stlHead.Font.Size = Me.HeadFontSize
        stlHead.VerticalAlignment = TextAlignmentType.Center
        stlHead.HorizontalAlignment = TextAlignmentType.Center
        stlHead.Font.IsBold = Me.isbold
        ' Used for section titles: the unit name, the contact line and the group headings.
        Dim stltitleone As New Aspose.Cells.Style
        stltitleone.Font.Name = Me.TitleFont
        stltitleone.Font.Size = Me.TitleFontsize
        stltitleone.HorizontalAlignment = TextAlignmentType.Center
        stltitleone.VerticalAlignment = TextAlignmentType.Center
        stltitleone.Font.IsBold = Me.isbold
        Dim stlDataCenter As New Aspose.Cells.Style
        stlDataCenter.Font.Name = Me.BodyFont
        stlDataCenter.Font.Size = Me.BodyFontSize
        stlDataCenter.HorizontalAlignment = TextAlignmentType.Center
        stlDataCenter.VerticalAlignment = TextAlignmentType.Center
        stlDataCenter.Font.IsBold = False

        ' Used for the first cell of every record block that does not start at column 0; its
        ' dashed left border separates blocks placed side by side in one row.
        Dim stlDataCenterwraptopLine As New Aspose.Cells.Style
        stlDataCenterwraptopLine.Font.Name = Me.BodyFont
        stlDataCenterwraptopLine.Font.Size = Me.BodyFontSize
        stlDataCenterwraptopLine.IsTextWrapped = True
        stlDataCenterwraptopLine.Borders(BorderType.LeftBorder).LineStyle = CellBorderType.DashDot
        stlDataCenterwraptopLine.HorizontalAlignment = TextAlignmentType.Right
        stlDataCenterwraptopLine.VerticalAlignment = TextAlignmentType.Center

        Dim stlDataCenterwrap As New Aspose.Cells.Style
        stlDataCenterwrap.Font.Name = Me.BodyFont
        stlDataCenterwrap.Font.Size = Me.BodyFontSize
        stlDataCenterwrap.IsTextWrapped = True
        stlDataCenterwrap.HorizontalAlignment = TextAlignmentType.Right
        stlDataCenterwrap.VerticalAlignment = TextAlignmentType.Center

        ' Left-aligned wrapped style for the coach text, the only left-aligned data cell.
        Dim stlDataleft As New Aspose.Cells.Style
        stlDataleft.Font.Name = Me.BodyFont
        stlDataleft.Font.Size = Me.BodyFontSize
        stlDataleft.IsTextWrapped = True
        stlDataleft.HorizontalAlignment = TextAlignmentType.Left
        stlDataleft.VerticalAlignment = TextAlignmentType.Center
        stlDataleft.Font.IsBold = False
        stlDataleft.IsTextWrapped = True

        Dim stlDataCenterwrapHead As New Aspose.Cells.Style
        stlDataCenterwrapHead.Font.Name = Me.BodyFont
        stlDataCenterwrapHead.Font.Size = Me.BodyFontSize
        stlDataCenterwrapHead.HorizontalAlignment = TextAlignmentType.Center
        stlDataCenterwrapHead.VerticalAlignment = TextAlignmentType.Center
        stlDataCenterwrapHead.Font.IsBold = Me.isbold
        stlDataCenterwrapHead.IsTextWrapped = True
        ' Header version of the separator: every "组:" header cell after the first gets this dashed
        ' left border, so headers line up with the data blocks below them.
        Dim stlDataCenterwrapHead_leftline As New Aspose.Cells.Style
        stlDataCenterwrapHead_leftline.Font.Name = Me.BodyFont
        stlDataCenterwrapHead_leftline.Font.Size = Me.BodyFontSize
        stlDataCenterwrapHead_leftline.Borders(BorderType.LeftBorder).LineStyle = CellBorderType.DashDot
        stlDataCenterwrapHead_leftline.HorizontalAlignment = TextAlignmentType.Center
        stlDataCenterwrapHead_leftline.VerticalAlignment = TextAlignmentType.Center
        stlDataCenterwrapHead_leftline.Font.IsBold = Me.isbold
        stlDataCenterwrapHead_leftline.IsTextWrapped = True

        Dim StlHe_noline As New Aspose.Cells.Style
        StlHe_noline.Font.Name = Me.BodyFont
        StlHe_noline.Font.Size = Me.BodyFontSize
        StlHe_noline.HorizontalAlignment = TextAlignmentType.Center
        StlHe_noline.VerticalAlignment = TextAlignmentType.Center
        StlHe_noline.Font.IsBold = Me.isbold
        StlHe_noline.IsTextWrapped = True

        Dim StlHe_left_noline As New Aspose.Cells.Style
        StlHe_left_noline.Font.Name = Me.BodyFont
        StlHe_left_noline.Font.Size = Me.BodyFontSize
        StlHe_left_noline.IsTextWrapped = True
        StlHe_left_noline.HorizontalAlignment = TextAlignmentType.Center
        StlHe_left_noline.VerticalAlignment = TextAlignmentType.Center
        StlHe_left_noline.Font.IsBold = Me.isbold

        Dim sheet As Worksheet
        sheet = Me.workbook.Worksheets(0)
        sheet.Name = "Program_List"
        ' The connection is opened only after the title row is written, and it is closed in the
        ' Finally at the end.
        Dim conn As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & OpenFileName)
        Dim ds As Data.DataSet = New Data.DataSet
        Dim numColumn As Integer = Me.NumRNumber
        Dim ppp, pp2 As Integer
        ' pp2 is the number of cells one record or one header block takes: 2 as a base, one more
        ' for the coach column (CheckItemList) and one more for the extra column written in
        ' CheckBoxSex mode, so 2, 3, 3 or 4.
        pp2 = 2
        If Me.CheckItemList.Checked = True Then
            pp2 = 3
        End If
        If Me.CheckBoxSex.Checked = True Then
            pp2 = pp2 + 1
        End If
        ' Rounding down to a multiple of pp2 lets whole blocks fill each row exactly, so the
        ' row-full test ppp >= numColumn falls on a block boundary. NumRNumber 10 with both boxes
        ' checked gives (10 \ 4) * 4 = 8, which is two records per row. Any value below pp2 gives
        ' 0 columns.
        numColumn = (numColumn \ pp2) * pp2
        ' Sets the last column of each block to width 15 in CheckBoxSex mode or 14 otherwise, and
        ' every other column to 7. Integer division equals floating division only when ppp + 1 is
        ' an exact multiple of the block width, so with width 4, columns 3 and 7 get 15.
        For ppp = 0 To numColumn - 1
            If Me.CheckBoxSex.Checked = True Then
                If Me.CheckItemList.Checked = True Then
                    If (ppp + 1) \ 4 = (ppp + 1) / 4 And ppp <> 0 Then
                        sheet.Cells.SetColumnWidth(ppp, 15)
                    Else
                        sheet.Cells.SetColumnWidth(ppp, 7)
                    End If
                Else
                    If (ppp + 1) \ 3 = (ppp + 1) / 3 And ppp <> 0 Then
                        sheet.Cells.SetColumnWidth(ppp, 15)
                    Else
                        sheet.Cells.SetColumnWidth(ppp, 7)
                    End If
                End If
            Else
                If Me.CheckItemList.Checked = True Then
                    If (ppp + 1) \ 3 = (ppp + 1) / 3 And ppp <> 0 Then
                        sheet.Cells.SetColumnWidth(ppp, 14)
                    Else
                        sheet.Cells.SetColumnWidth(ppp, 7)
                    End If
                Else
                    If (ppp + 1) \ 2 = (ppp + 1) / 2 Then
                        sheet.Cells.SetColumnWidth(ppp, 14)
                    Else
                        sheet.Cells.SetColumnWidth(ppp, 7)
                    End If
                End If
            End If
        Next
        ' The title in row 0 spans all numColumn columns at height 40.
        sheet.Cells.Merge(0, 0, 1, numColumn)
        Dim rowInde As Integer = 0
        Dim rosult As Aspose.Cells.Cell
        rosult = sheet.Cells(0, 0)
        sheet.Cells.SetRowHeight(0, 40)
        rosult.PutValue(Sportifo & "  运动员计划单")
        rosult.SetStyle(stlHead)
        rowInde = rowInde + 1


        ' Open sits outside the Try, so a failed Open leaves nothing to close; once it succeeds,
        ' the Finally closes the connection whatever happens in the loops.
        conn.Open()
        Try
        Dim t_sql, Coach_Text, Y_list As String
        ' Each ItemResult row, except those with sex '男女' or class '集体', starts one outer pass in
        ' sex order. Its first column becomes Y_list, the item passed to the queries below.
        t_sql = "SELECT * FROM ItemResult where sex<>'男女' and class<>'集体' order by sex"
        Dim oleAdapt As OleDbDataAdapter = New OleDbDataAdapter(t_sql, conn)
        oleAdapt.Fill(ds, "Table1")
        Dim group_num, ji_id_list, us_id_list As Integer
        group_num = ds.Tables("Table1").Rows.Count - 1
        Dim sexname, As_Locotion, sq_Group, Group_sex, Himers As String
        Dim k_int As Integer
        sexname = ""
        sq_Group = ""
        Himers = ""
        For ji_id_list = 0 To group_num
            Y_list = ds.Tables("Table1").Rows(ji_id_list).Item(0)
            t_sql = "SELECT class FROM exam_Atable_big where item=?"
            ' On the first pass Table2 does not exist yet, so Tables returns Nothing and the
            ' exception is swallowed. Later passes empty it so that Fill does not append to the
            ' previous item's rows.
            Try
                ds.Tables("Table2").Clear()
            Catch ex As Exception
            End Try
            oleAdapt = New OleDbDataAdapter(t_sql, conn)
            oleAdapt.SelectCommand.Parameters.AddWithValue("@item", Y_list)
            oleAdapt.Fill(ds, "Table2")
            ' The progress bar tracks units within the current item. Maximum changes only when
            ' there are more than two unit rows; otherwise the previous maximum is kept.
            ProgressBar1.Minimum = 0
            ProgressBar1.Value = 0
            Dim da1 As Integer = ds.Tables("Table2").Rows.Count - 1
            If da1 > 1 Then
                Me.ProgressBar1.Maximum = da1
            End If
            For us_id_list = 0 To da1
                Me.ProgressBar1.Value = us_id_list
                ' DoEvents lets the form repaint the progress bar and label during the long build,
                ' but it also lets other UI events run partway through.
                System.Windows.Forms.Application.DoEvents()
                ' Column 4 of the unit row is both the sex parameter for ItemList and the section
                ' title; a null value becomes "".
                If IsDBNull(ds.Tables("Table2").Rows(us_id_list).Item(4)) = True Then
                    As_Locotion = ""
                Else
                    As_Locotion = ds.Tables("Table2").Rows(us_id_list).Item(4)
                End If
                sexname = As_Locotion
                If Me.CheckBoxSex.Checked = True Then
                    sexname = sexname & "[" & Y_list & "]"
                End If
                ' The optional contact line is built from unit-row columns 0, 3, 1 and 2 in that
                ' order. Each part is added only if it is not null and its check box is ticked,
                ' and the line stays "" if none qualify.
                Group_sex = ""
                If IsDBNull(ds.Tables("Table2").Rows(us_id_list).Item(0)) = False And Me.BLeader.Checked = True Then
                    Group_sex = Group_sex + "     领队：" + ds.Tables("Table2").Rows(us_id_list).Item(0)
                End If
                If IsDBNull(ds.Tables("Table2").Rows(us_id_list).Item(3)) = False And Me.BLeaderPhone.Checked = True Then
                    Group_sex = Group_sex + "    联系：" + ds.Tables("Table2").Rows(us_id_list).Item(3)
                End If
                If IsDBNull(ds.Tables("Table2").Rows(us_id_list).Item(1)) = False And Me.BCoach.Checked = True Then
                    Group_sex = Group_sex + "    教练：" + ds.Tables("Table2").Rows(us_id_list).Item(1)
                End If
                If IsDBNull(ds.Tables("Table2").Rows(us_id_list).Item(2)) = False And Me.BSafety.Checked = True Then
                    Group_sex = Group_sex + "    医生：" + ds.Tables("Table2").Rows(us_id_list).Item(2)
                End If


                Label14.Text = "计算: " & Y_list & As_Locotion
                Label14.Refresh()
                ' Ordering by group then order applies only when sorting by group in CheckBoxSex
                ' mode. Otherwise rows are ordered by the text length of itemorder, then by itemorder,
                ' so "9" comes before "10".
                If Me.CheckBoxSex.Checked = True And BSort.Text = "组:" Then
                    t_sql = "SELECT * FROM ItemList where item=? and sex=? Order BY itemgroup,itemorder"
                Else
                    t_sql = "SELECT * FROM ItemList where item=? and sex=? Order By LEN(itemorder+''),itemorder"
                End If
                ' OLE DB binds ? placeholders by position, not by name, so the two AddWithValue
                ' calls must stay in item, sex order.
                oleAdapt = New OleDbDataAdapter(t_sql, conn)
                oleAdapt.SelectCommand.Parameters.AddWithValue("@item", Y_list)
                oleAdapt.SelectCommand.Parameters.AddWithValue("@sex", As_Locotion)
                ' Emptied for the same reason as Table2: Table7 must hold only the current unit's
                ' records.
                Try
                    ds.Tables("Table7").Clear()
                Catch ex As Exception
                End Try
                oleAdapt.Fill(ds, "Table7")
                Dim numheim As String
                ' numheim is a String holding Rows.Count - 1, so an empty result gives "-1", the
                ' For below does not run and no title is written for that unit. Comparisons and
                ' arithmetic on it convert it back to a number.
                numheim = ds.Tables("Table7").Rows.Count - 1
                If numheim >= 0 Then
                    ' Himers starts as the first record's group (column 2) while sq_Group is "",
                    ' so with CheckBoxSex off the first record always gets a group heading, unless
                    ' that group value is itself "".
                    Himers = ds.Tables("Table7").Rows(0).Item(2)
                End If
                sq_Group = ""
                ppp = 0
                For k_int = 0 To CInt(numheim)
                    ' The unit's title rows are written once, before its first record.
                    If k_int = 0 Then
                        sheet.Cells.Merge(rowInde, 0, 1, numColumn)
                        rosult = sheet.Cells(rowInde, 0)
                        rosult.PutValue(sexname)
                        sheet.Cells.SetRowHeight(rowInde, 35)
                        rosult.SetStyle(stltitleone)
                        rowInde = rowInde + 1
                        If Me.CheckBoxSex.Checked = True Then
                            sheet.Cells.Merge(rowInde, 0, 1, numColumn)
                            rosult = sheet.Cells(rowInde, 0)
                            ' numheim + 1 is evaluated before the & joins, so 5 records give
                            ' numheim "4", then 4 + 1 = 5, and the line ends "[5组]".
                            rosult.PutValue(Group_sex & "    [" & numheim + 1 & "组]")
                            rosult.SetStyle(stltitleone)

                            rowInde = rowInde + 1
                        Else
                            If Group_sex <> "" Then
                                sheet.Cells.Merge(rowInde, 0, 1, numColumn)
                                rosult = sheet.Cells(rowInde, 0)
                                rosult.PutValue(Group_sex)
                                rosult.SetStyle(stltitleone)
                                rowInde = rowInde + 1
                            End If
                        End If
                        ' The header row repeats the block header across the full width. Each pass
                        ' of the Do loop writes exactly pp2 cells (3 or 4 here), so with numColumn
                        ' 8 and pp2 4 it runs twice and stops at column 8.
                        If Me.mnutitle = True And Me.CheckBoxSex.Checked = True Then
                            Do While ppp + 1 <= numColumn
                                rosult = sheet.Cells(rowInde, ppp)
                                rosult.PutValue("组:")
                                ppp = ppp + 1
                                If ppp = 1 Then
                                    rosult.SetStyle(StlHe_noline)
                                Else
                                    rosult.SetStyle(stlDataCenterwrapHead_leftline)
                                End If
                                rosult = sheet.Cells(rowInde, ppp)
                                rosult.PutValue("姓名")
                                rosult.SetStyle(stlDataCenterwrapHead)
                                ppp = ppp + 1
                                rosult = sheet.Cells(rowInde, ppp)
                                rosult.PutValue("学校")
                                rosult.SetStyle(stlDataCenterwrapHead)
                                ppp = ppp + 1
                                If Me.CheckItemList.Checked = True Then
                                    rosult = sheet.Cells(rowInde, ppp)
                                    rosult.PutValue("教练")
                                    rosult.SetStyle(StlHe_left_noline)
                                    ppp = ppp + 1
                                End If
                            Loop
                            rowInde = rowInde + 1
                            ppp = 0
                        End If
                    End If
                    ' With CheckBoxSex off, a change of group between consecutive records starts a
                    ' merged heading row built from getsexgroup and Get_sex_AuNum. A header row
                    ' with 2 or 3 cells per block follows.
                    If Me.CheckBoxSex.Checked = False And sq_Group <> Himers Then
                        sheet.Cells.Merge(rowInde, 0, 1, numColumn)
                        rosult = sheet.Cells(rowInde, 0)
                        rosult.PutValue(getsexgroup(Himers & "组", Y_list) & " " & Get_sex_AuNum(Y_list, As_Locotion, Himers))
                        rosult.SetStyle(stltitleone)
                        sheet.Cells.SetRowHeight(rowInde, 35)
                        rowInde = rowInde + 1
                        ppp = 0
                        If Me.mnutitle = True Then
                            Do While ppp + 1 <= numColumn
                                rosult = sheet.Cells(rowInde, ppp)
                                rosult.PutValue("组:")
                                ppp = ppp + 1
                                If ppp = 1 Then
                                    rosult.SetStyle(StlHe_noline)
                                Else
                                    rosult.SetStyle(stlDataCenterwrapHead_leftline)
                                End If
                                rosult = sheet.Cells(rowInde, ppp)
                                rosult.PutValue("姓名")
                                rosult.SetStyle(stlDataCenterwrapHead)
                                ppp = ppp + 1
                                If Me.CheckItemList.Checked = True Then
                                    rosult = sheet.Cells(rowInde, ppp)
                                    rosult.PutValue("教练")
                                    rosult.SetStyle(StlHe_left_noline)
                                    ppp = ppp + 1
                                End If
                            Loop
                        End If
                        ' The row index moves on even when mnutitle is off, so a blank row is left
                        ' where the header would be.
                        ppp = 0
                        rowInde = rowInde + 1
                    End If

                    ' Each record fills one block of pp2 cells starting at ppp: column 0, column
                    ' 1, column 2 in CheckBoxSex mode, then the coach text when CheckItemList is
                    ' on. The first block in a row gets the borderless style and later blocks get
                    ' the dashed-left style.
                    rosult = sheet.Cells(rowInde, ppp)
                    rosult.PutValue(ds.Tables("Table7").Rows(k_int).Item(0))
                    If ppp = 0 Then
                        rosult.SetStyle(stlDataCenterwrap)
                    Else
                        rosult.SetStyle(stlDataCenterwraptopLine)
                    End If
                    ppp = ppp + 1
                    rosult = sheet.Cells(rowInde, ppp)
                    rosult.PutValue(ds.Tables("Table7").Rows(k_int).Item(1))
                    rosult.SetStyle(stlDataCenter)
                    ppp = ppp + 1
                    If Me.CheckBoxSex.Checked = True Then
                        rosult = sheet.Cells(rowInde, ppp)
                        rosult.PutValue(ds.Tables("Table7").Rows(k_int).Item(2))
                        rosult.SetStyle(stlDataCenter)
                        ppp = ppp + 1
                    End If
                    If Me.CheckItemList.Checked = True Then
                        If IsDBNull(ds.Tables("Table7").Rows(k_int).Item(5)) = True Then
                            Coach_Text = ""
                        Else
                            Coach_Text = ds.Tables("Table7").Rows(k_int).Item(5)
                        End If
                        ' A leading "." is removed from the coach text, so ".abc" prints as "abc";
                        ' a null value prints as "".
                        If Microsoft.VisualBasic.Left(Coach_Text, 1) = "." Then
                            Coach_Text = Microsoft.VisualBasic.Right(Coach_Text, Coach_Text.Length - 1)
                        End If
                        rosult = sheet.Cells(rowInde, ppp)
                        rosult.PutValue(Coach_Text)
                        rosult.SetStyle(stlDataleft)
                        ppp = ppp + 1
                    End If
                    ' Looks one record ahead: Himers becomes the next record's group and sq_Group
                    ' the current one, so the heading test in the next iteration sees any change.
                    ' Y_list also takes the next record's column 4. Every later use of Y_list in
                    ' this outer pass sees that value, including the group heading and the next
                    ' unit's queries.
                    If k_int < CDbl(numheim) Then
                        Himers = ds.Tables("Table7").Rows(k_int + 1).Item(2)
                        sq_Group = ds.Tables("Table7").Rows(k_int).Item(2)
                        Y_list = ds.Tables("Table7").Rows(k_int + 1).Item(4)
                        ' With CheckBoxSex off, a change of group always ends the row. Otherwise a
                        ' row ends only when the blocks reach numColumn, so in CheckBoxSex mode
                        ' records flow on continuously, for example two per row when numColumn is
                        ' 8 and pp2 is 4.
                        If sq_Group <> Himers And Me.CheckBoxSex.Checked = False Then
                            ppp = 0
                            rowInde = rowInde + 1
                        Else
                            If ppp >= numColumn Then
                                ppp = 0
                                rowInde = rowInde + 1
                            End If
                        End If
                    Else
                        ' After a unit's last record, the next unit's title starts on a new row.
                        ppp = 0
                        rowInde = rowInde + 1
                    End If
                Next
            Next
        Next
        ' Empties all three tables once every item has been written.
        ds.Clear()
        Finally
        ' Runs after a successful Open whether the build succeeds or fails, so the database file
        ' is always released.
        conn.Close()
        End Try

    End Sub
End Class
End Namespace
