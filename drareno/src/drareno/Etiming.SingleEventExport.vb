' Exports the entry list for one event row of Grid3 to a file, and opens the result-entry dialog
' for a row. one_to_excel takes the row's unit, sex and team cells from columns 4 to 6 and queries
' the 运动员 table in the open match database with them. It writes the rows either as comma-separated
' text lines or as an Aspose.Cells workbook with a fixed header row. The grid's button column 10
' starts the export. Column 11 and Button4 open ETimingSet and add its saved count to the number
' shown in column 11.
Imports System.IO
Imports System.Data.OleDb
Imports Aspose.Words
Imports Aspose.Cells
Imports FlexCell

Namespace drareno
Partial Public Class Etiming
    Inherits System.Windows.Forms.Form

    '名单导出读比赛文件的连接串前缀
    Private Const connstr As String = ConnStr1

    ''' <summary>
    ''' Ri is a Grid3 row index. The row's cells supply the query filters, the suggested file name
    ''' and the lane and remark values, so the whole export depends on that one row.
    ''' </summary>
    Private Sub one_to_excel(ByVal Ri As Integer)
        Dim sheetName As String = Grid3.Cell(Ri, 4).Text
        Dim sheetName1 As String = Grid3.Cell(Ri, 5).Text
        Dim sheetName2 As String = Grid3.Cell(Ri, 6).Text

        Dim SqlS As String

        Dim savefilename As String
        Dim sf As New SaveFileDialog
        sf.Title = "保存excel文件"
        sf.InitialDirectory = FileDBPath

        Dim rs As System.Windows.Forms.DialogResult

        ' Suggested name is the three filter cells joined, e.g. unit "A", sex "男", team "B" gives
        ' "A男B.xls".
        sf.FileName = sheetName & sheetName1 & sheetName2 & ".xls"
        sf.Filter = "Excel文件(*.xls)|*.xls|Excel文件(*.xlsx)|*.xlsx"
        rs = sf.ShowDialog(Me)

        savefilename = sf.FileName
        '判断用户是否已做出选择
        If sf.FileName <> "" And rs = Windows.Forms.DialogResult.OK Then
            Dim fname As String = sf.FileName '保存的文件名字
            ' The last four characters pick the output branch: ".txt" writes text, ".xls" saves
            ' Excel 97-2003, and anything else, such as "xlsx" from "a.xlsx", falls through to
            ' Xlsx.
            Dim extx As String = Microsoft.VisualBasic.Right(fname, 4)


            ' An existing file is deleted first because the text branch opens its writer in append
            ' mode, so without this the new list would be added after the old one. A failed
            ' delete, e.g. a locked file, ends the export before any query runs.
            If File.Exists(fname) Then '如果已经存在
                Try
                    Kill(fname)  '把文件杀掉
                Catch ex As Exception
                    MsgBox("不能覆盖该文件这是因为可能该文件正在使用,请退回EXCEL后再试.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "提示")

                    Exit Sub
                End Try

            End If

            ' Panel2 stays visible while the export runs and is hidden again at the end of every
            ' branch.
            Panel2.Visible = True

            '1
            Dim ConnSrc As New OleDb.OleDbConnection(connstr & OpenFileName)
            Dim daSrc As OleDbDataAdapter
            Dim dsSrc As New DataSet

            '2#
            Dim i, j As Integer

            If extx = ".txt" Then


                ' All three filter cells must be non-empty. Otherwise no query runs, no text file
                ' is created, and the success message is still shown.
                If sheetName <> "" And sheetName1 <> "" And sheetName2 <> "" Then

                    SqlS = "SELECT 运动员编号  FROM 运动员 where 单位 = ? and 性别=? and 代表队=?"
                    dsSrc.Clear()
                    ConnSrc.Open()

                    daSrc = New OleDbDataAdapter(SqlS, ConnSrc)
                    ' OleDb binds ? placeholders by position, so the parameter names are ignored
                    ' and these three calls must stay in the order 单位, 性别, 代表队 used in the WHERE
                    ' clause.
                    daSrc.SelectCommand.Parameters.AddWithValue("@p1", sheetName)
                    daSrc.SelectCommand.Parameters.AddWithValue("@p2", sheetName1)
                    daSrc.SelectCommand.Parameters.AddWithValue("@p3", sheetName2)
                    daSrc.Fill(dsSrc, "table2")


                    ' The connection is closed right after Fill, so the file is written from the
                    ' in-memory DataSet without holding the database open.
                    i = dsSrc.Tables("table2").Rows.Count
                    ConnSrc.Close()
                    ProgressBar1.Maximum = i
                    ProgressBar1.Value = 0
                    If i > 0 Then
                        ' Opened with append and UTF-8. The earlier delete means it starts empty.
                        ' The Finally releases the file handle even if a row conversion throws.
                        Dim sw As New StreamWriter(fname, True, System.Text.Encoding.UTF8)
                        Try
                        Dim name1 As String = sheetName & sheetName1

                        Dim name5 As String = sheetName2
                        Dim temp As String
                        Dim stemp As String
                        Dim t_item As String
                        Dim t_place As String
                        Dim t_time As String
                        ' The bar's Maximum is i and Value runs 0 to i-1, so it stops one step
                        ' short of full before the panel is hidden.
                        For j = 0 To i - 1
                            ProgressBar1.Value = j
                            If IsDBNull(dsSrc.Tables("table2").Rows(j).Item(0)) <> True Then
                                temp = dsSrc.Tables("table2").Rows(j).Item(0)
                            Else
                                temp = ""
                            End If
                            If IsDBNull(dsSrc.Tables("table2").Rows(j).Item(1)) <> True Then
                                stemp = IdToName(dsSrc.Tables("table2").Rows(j).Item(1))
                            Else
                                stemp = ""
                            End If
                            Dim sexS As String = getsex(sheetName)
                            If IsDBNull(dsSrc.Tables("table2").Rows(j).Item(2)) <> True Then
                                t_item = dsSrc.Tables("table2").Rows(j).Item(2)
                            Else
                                t_item = ""
                            End If
                            If IsDBNull(dsSrc.Tables("table2").Rows(j).Item(4)) <> True Then
                                t_place = dsSrc.Tables("table2").Rows(j).Item(4)
                                ' A place value containing "_" keeps only the part after the first
                                ' underscore. Both forms go through CInt, so "2_05" becomes "5"
                                ' and "07" becomes "7". A non-numeric part throws.
                                If InStr(t_place, "_") > 0 Then
                                    Dim s1() As String = t_place.Split("_")
                                    t_place = CInt(s1(1))
                                Else
                                    t_place = CInt(t_place)
                                End If

                            End If
                            If IsDBNull(dsSrc.Tables("table2").Rows(j).Item(5)) <> True Then
                                t_time = dsSrc.Tables("table2").Rows(j).Item(5)
                            Else
                                t_time = ""
                            End If

                            ' Each line has eight comma-separated fields: unit+sex, then the row's
                            ' column 0 value, the IdToName result, getsex of the unit, column 2,
                            ' the place, the team, and column 5. Values are not quoted, so a comma
                            ' inside a value shifts later fields.
                            sw.WriteLine(name1 & "," & temp & "," & stemp & "," & sexS & "," & t_item & "," & t_place & "," & name5 & "," & t_time)

                        Next
                        Finally
                            sw.Close()
                        End Try
                        Panel2.Visible = False
                    End If
                End If

            Else
                '新建表
                Dim no_1 As New Workbook
                ' A new workbook has one default sheet, which is renamed and filled. Only this one
                ' sheet is saved.
                Dim sheet1 As Worksheet = no_1.Worksheets(0)
                Dim sheet_n As String = ""
                sheet_n = sheetName & sheetName1 & sheetName2 & "(第一道开始)"
                ' Excel rejects * ? [ ] in sheet names, so they are stripped before assigning
                ' Name. Other characters are kept as they are.
                sheet_n = sheet_n.Replace("*", "")
                sheet_n = sheet_n.Replace("?", "")
                sheet_n = sheet_n.Replace("[", "")
                sheet_n = sheet_n.Replace("]", "")


                sheet1.Name = sheet_n
                Dim c As Aspose.Cells.Cell

                ' Row 0 holds thirteen header cells. Their widths are replaced by the narrower
                ' per-column widths set inside the row loop whenever at least one data row is
                ' written.
                c = sheet1.Cells(0, 0)
                c.PutValue("项目编号")
                sheet1.Cells.SetColumnWidth(0, 100)
                c = sheet1.Cells(0, 1)
                c.PutValue("姓名")
                sheet1.Cells.SetColumnWidth(1, 100)
                c = sheet1.Cells(0, 2)
                c.PutValue("身份证")
                sheet1.Cells.SetColumnWidth(2, 80)
                c = sheet1.Cells(0, 3)
                c.PutValue("单位")
                sheet1.Cells.SetColumnWidth(3, 140)
                c = sheet1.Cells(0, 4)
                c.PutValue("组别")
                sheet1.Cells.SetColumnWidth(4, 80)
                c = sheet1.Cells(0, 5)
                c.PutValue("项目")
                sheet1.Cells.SetColumnWidth(5, 120)
                c = sheet1.Cells(0, 6)
                c.PutValue("性别")
                sheet1.Cells.SetColumnWidth(6, 100)
                c = sheet1.Cells(0, 7)
                c.PutValue("小项")
                sheet1.Cells.SetColumnWidth(7, 80)
                c = sheet1.Cells(0, 8)
                c.PutValue("道次")
                sheet1.Cells.SetColumnWidth(8, 80)
                c = sheet1.Cells(0, 9)
                c.PutValue("成绩")
                sheet1.Cells.SetColumnWidth(9, 80)
                c = sheet1.Cells(0, 10)
                c.PutValue("单位2")
                sheet1.Cells.SetColumnWidth(10, 80)
                c = sheet1.Cells(0, 11)
                c.PutValue("备注")
                sheet1.Cells.SetColumnWidth(11, 100)
                c = sheet1.Cells(0, 12)
                c.PutValue("场地")
                sheet1.Cells.SetColumnWidth(12, 80)

                ' kk is the next worksheet row to fill. It starts at 1 because row 0 holds the
                ' headers.
                Dim kk As Integer = 1
                j = 0
                Dim temp As String = ""
                Dim name As String = ""
                Dim sporta As String = ""
                Dim group As String = ""
                Dim bno As String = ""
                Dim t_place As String = ""
                Dim bn As Integer = 0
                '20101122

                ConnSrc.Open()
                Try
                ' bno and sporta are still empty here, so bn becomes 1 unless both column 1 and
                ' column 2 of the row are empty, in which case it stays 0. That single value goes
                ' into the lane column for every exported row.
                If Grid3.Cell(Ri, 1).Text <> bno Or Grid3.Cell(Ri, 2).Text <> sporta Then
                    bn = bn + 1
                End If

                ' Maximum is raised before Value is set because the ProgressBar throws when Value
                ' exceeds Maximum, e.g. Ri = 40 with Maximum 10.
                If Ri > ProgressBar1.Maximum Then ProgressBar1.Maximum = Ri
                ProgressBar1.Value = Ri
                bno = Grid3.Cell(Ri, 1).Text
                sporta = Grid3.Cell(Ri, 2).Text
                name = Grid3.Cell(Ri, 3).Text
                ' This is the same filtered query as the text branch. With any filter cell empty,
                ' the workbook is saved with only its header row.
                If sheetName <> "" And sheetName1 <> "" And sheetName2 <> "" Then
                    SqlS = "SELECT 运动员编号  FROM 运动员 where 单位 = ? and 性别=? and 代表队=?"
                    dsSrc.Clear()
                    daSrc = New OleDbDataAdapter(SqlS, ConnSrc)
                    daSrc.SelectCommand.Parameters.AddWithValue("@p1", sheetName)
                    daSrc.SelectCommand.Parameters.AddWithValue("@p2", sheetName1)
                    daSrc.SelectCommand.Parameters.AddWithValue("@p3", sheetName2)
                    daSrc.Fill(dsSrc, "table2")


                    i = dsSrc.Tables("table2").Rows.Count
                    If i > 0 Then
                        ' The bar is reset to count exported rows. After the increment in each
                        ' pass it reaches exactly i on the last row.
                        ProgressBar1.Maximum = i
                        ProgressBar1.Value = 0

                        For j = 0 To i - 1
                            ProgressBar1.Value = ProgressBar1.Value + 1
                            c = sheet1.Cells(kk, 0)
                            c.PutValue(SportCD)
                            sheet1.Cells.SetColumnWidth(0, 8)

                            c = sheet1.Cells(kk, 1)
                            c.PutValue(getBigGroup(sheetName))
                            sheet1.Cells.SetColumnWidth(1, 8)

                            c = sheet1.Cells(kk, 2)
                            c.PutValue(getsex(sheetName))
                            sheet1.Cells.SetColumnWidth(2, 6)

                            ' Column 1 of the result is passed to both IdToCard and IdToName. When
                            ' it is null, cells 3 and 4 of that sheet row stay empty and temp
                            ' keeps the previous value.
                            If IsDBNull(dsSrc.Tables("table2").Rows(j).Item(1)) <> True Then
                                temp = dsSrc.Tables("table2").Rows(j).Item(1)
                                c = sheet1.Cells(kk, 3)
                                c.PutValue(IdToCard(temp))
                                sheet1.Cells.SetColumnWidth(3, 15)
                                c = sheet1.Cells(kk, 4)
                                c.PutValue(IdToName(temp))
                                sheet1.Cells.SetColumnWidth(4, 6)
                            End If
                            If IsDBNull(dsSrc.Tables("table2").Rows(j).Item(2)) <> True Then
                                c = sheet1.Cells(kk, 5)
                                c.PutValue(dsSrc.Tables("table2").Rows(j).Item(2))
                                sheet1.Cells.SetColumnWidth(5, 15)
                            End If

                            c = sheet1.Cells(kk, 6)
                            c.PutValue(sheetName1)
                            sheet1.Cells.SetColumnWidth(6, 8)
                            c = sheet1.Cells(kk, 7)
                            c.PutValue(sheetName2)
                            sheet1.Cells.SetColumnWidth(7, 6)
                            c = sheet1.Cells(kk, 8)
                            ' bn is written as a number, so the lane cell is numeric, not text.
                            c.PutValue(bn)
                            sheet1.Cells.SetColumnWidth(8, 8)
                            '20101026


                            If IsDBNull(dsSrc.Tables("table2").Rows(j).Item(4)) <> True Then
                                t_place = dsSrc.Tables("table2").Rows(j).Item(4)
                                c = sheet1.Cells(kk, 9)

                                ' As in the text branch, only the part after "_" is kept, but it
                                ' is written as text without CInt, so "2_05" stays "05".
                                If InStr(t_place, "_") > 0 Then
                                    Dim s1() As String = t_place.Split("_")
                                    c.PutValue(s1(1))
                                Else
                                    c.PutValue(t_place)
                                End If

                                sheet1.Cells.SetColumnWidth(9, 6)

                            End If


                            If IsDBNull(dsSrc.Tables("table2").Rows(j).Item(3)) <> True Then
                                c = sheet1.Cells(kk, 10)
                                c.PutValue(dsSrc.Tables("table2").Rows(j).Item(3))
                                sheet1.Cells.SetColumnWidth(10, 6)
                            End If

                            c = sheet1.Cells(kk, 11)
                            ' The remark joins the row's column 1 and column 3 cells with "项",
                            ' e.g. "3" and "100米" give "3项100米".
                            c.PutValue(bno & "项" & name)
                            sheet1.Cells.SetColumnWidth(11, 8)
                            '20101026

                            If IsDBNull(dsSrc.Tables("table2").Rows(j).Item(0)) <> True Then
                                c = sheet1.Cells(kk, 12)
                                c.PutValue(dsSrc.Tables("table2").Rows(j).Item(0))
                                sheet1.Cells.SetColumnWidth(12, 8)
                            End If

                            kk = kk + 1
                        Next
                        Panel2.Visible = False

                    End If

                End If
                Finally
                    ' The Finally closes the connection even when Fill or a cell write throws. The
                    ' workbook is then not saved.
                    ConnSrc.Close()
                End Try


                ' Only an exact ".xls" ending gives the 97-2003 format. Every other non-".txt"
                ' name is saved as Xlsx whatever its extension.
                If extx = ".xls" Then
                    no_1.Save(fname, Aspose.Cells.SaveFormat.Excel97To2003)
                Else
                    no_1.Save(fname, Aspose.Cells.SaveFormat.Xlsx)
                End If
            End If

            ' Reached after both branches, including the text branch when no rows matched, so the
            ' message also shows when nothing was written.
            Panel2.Visible = False
            MsgBox("已经将名单表保存在: " & fname, MsgBoxStyle.Information, "提示")
        End If

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Call to_excel()
    End Sub

    ''' <summary>
    ''' Column 10 buttons export that row's list. Column 11 buttons open result entry, and the same
    ''' column 11 cell holds the running count of saved results.
    ''' </summary>
    Private Sub Grid3_ButtonClick(ByVal Sender As Object, ByVal e As FlexCell.Grid.ButtonClickEventArgs) Handles Grid3.ButtonClick
        Dim Row As Integer = Grid3.ActiveCell.Row
        Dim col As Integer = Grid3.ActiveCell.Col

        If col = 10 Then
            Call one_to_excel(Row)
        ElseIf col = 11 Then
            ' The dialog receives the row's columns 4, 5 and 6 and is shown modally, so save_ok is
            ' read only after it closes.
            Dim ET As New ETimingSet
            ET.G_name = Grid3.Cell(Row, 4).Text
            ET.I_name = Grid3.Cell(Row, 5).Text
            ET.I_type = Grid3.Cell(Row, 6).Text

            ET.ShowDialog()
            Dim save_ok As Integer = ET.save_ok

            ' A count of zero or less changes nothing. An empty cell takes the count, and a
            ' numeric cell is added to, e.g. "3" plus 2 gives "5". Non-numeric text is left as it
            ' is.
            If save_ok >= 1 Then
                MsgBox("验录成绩" & save_ok & "人", vbInformation + vbOKOnly, "提示")
                If Grid3.Cell(Row, 11).Text = "" Then
                    Grid3.Cell(Row, 11).Text = save_ok
                ElseIf IsNumeric(Grid3.Cell(Row, 11).Text) = True Then
                    Grid3.Cell(Row, 11).Text = CInt(Grid3.Cell(Row, 11).Text) + save_ok
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Does the same as the column 11 grid button, but for the first row of the current selection
    ''' instead of the clicked cell.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim Row As Integer = Grid3.Selection.FirstRow
        ' Only a row above 0 is treated as a chosen event row. Otherwise the user is asked to
        ' select one first.
        If Row > 0 Then
            Dim ET As New ETimingSet
            ET.G_name = Grid3.Cell(Row, 4).Text
            ET.I_name = Grid3.Cell(Row, 5).Text
            ET.I_type = Grid3.Cell(Row, 6).Text
            ET.ShowDialog()
            Dim save_ok As Integer = ET.save_ok

            If save_ok >= 1 Then
                MsgBox("验录成绩" & save_ok & "人", vbInformation + vbOKOnly, "提示")
                If Grid3.Cell(Row, 11).Text = "" Then
                    Grid3.Cell(Row, 11).Text = save_ok
                ElseIf IsNumeric(Grid3.Cell(Row, 11).Text) = True Then
                    Grid3.Cell(Row, 11).Text = CInt(Grid3.Cell(Row, 11).Text) + save_ok
                End If

            End If
        Else
            MsgBox("请先选择要编辑的小项", vbOKOnly + vbInformation, "提示")
        End If
    End Sub

End Class
End Namespace
