' Writes a team roster into the Aspose.Words document built through oWordApplic, reading an Access
' database opened with Jet OLE DB. For each distinct LB value in table xmlb it loads that
' category's team rows into a scratch table named tmp. Each team gets a heading with optional
' leader, phone, coach and safety-officer lines. The team's athletes are then queried into a
' second scratch table, ft. Athletes are laid out in bordered tables several to a row, and the
' CheckBoxSex, CheckItemList and mnutitle settings fix how many cells each athlete takes and
' whether header rows appear. The DataSet tables are cleared and refilled for every query, and the
' progress bar and DoEvents keep the form responsive while the nested loops run.
Imports System.Math
Imports System.Diagnostics.FileVersionInfo
Namespace drareno
Partial Public Class ItemProgamList
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Appends to the end of oDoc rather than at the current cursor, and reads form controls and
    ''' fields throughout, so it runs on the UI thread.
    ''' </summary>
    Private Sub MakeWord_NumList1()
        Dim MyCellString As String
        Dim z As Integer
        ' Last row index of the distinct LB values, so the outer loop runs once per category; it
        ' is -1 when xmlb is empty and the loop is skipped.
        Dim BurianDataList As Integer = 0    'BurianDataList 变量的值控制性别的循环个数
        ' Last row index of the team rows in tmp for the current category; -1 makes the team loop
        ' run zero times.
        Dim kmListCount As Integer = 0 '通过数据库读出的strCount 变量的值 定义项目的个数
        Dim chamCount As Integer = 0 '通过数据库读出的 strCount 变量的值 定义项目的个数
        Dim i As Integer
        Dim OleAdapterGbXmmc As OleDb.OleDbDataAdapter
        Dim DSBossConn As OleDb.OleDbConnection
        Dim DSBossDataSet As DataSet
        Dim strXmmc As String
        Dim SerName As String
        Dim CheckPlace As String
        Dim CheckPlacestr As String
        Dim strBsCode As String
        Dim strCount As String
        Dim MyItemList As String
        ' Index of the current athlete row in ft.
        Dim Abcformat As Integer
        ' Total cells in one table row after rounding to whole athletes.
        Dim ByCells As Integer
        ' Number of cells already filled in the current table row, compared against ByCells to
        ' decide when to end the row.
        Dim x As Integer
        oWordApplic.MoveToDocumentEnd() '定位到文档的结尾，因为每插入一个表格后插入点自动定位到开头这一步好象有问题。
        ' These settings touch only the first section, making it continuous and restarting its
        ' page numbering.
        oDoc.FirstSection.PageSetup.SectionStart = Aspose.Words.SectionStart.Continuous
        oDoc.FirstSection.PageSetup.RestartPageNumbering = True
        ' The page break makes the roster start on a fresh page after any earlier content.
        oWordApplic.InsertBreak(Aspose.Words.BreakType.PageBreak)  '加分页符


        ' The connection is opened just before the Try, so the Finally that closes it runs only
        ' once Open has succeeded.
        DSBossConn = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ModuleMain.OpenFileName)
        DSBossDataSet = New DataSet()

        oWordApplic.ParagraphFormat.Alignment = Aspose.Words.ParagraphAlignment.Center
        oWordApplic.Font.Size = HeadFontSize
        oWordApplic.Font.Name = HeadFont
        oWordApplic.RowFormat.Height = 28
        oWordApplic.Writeln(Sportifo & vbCr & vbLf)
        ' The bold setting takes effect for text written after the title line.
        oWordApplic.Font.Bold = isbold
        '列项目表 

        DSBossConn.Open() '打开数据库
        Try
        strXmmc = ("select DISTINCT LB from xmlb")
        OleAdapterGbXmmc = New OleDb.OleDbDataAdapter(strXmmc, DSBossConn)
        OleAdapterGbXmmc.Fill(DSBossDataSet, "xmlb")    '创建数据库table：xmlb
        ' Rows.Count minus one gives the upper bound for the zero-based For loop.
        BurianDataList = DSBossDataSet.Tables("xmlb").Rows.Count - 1
        MyCellString = ""
        CheckPlacestr = ""
        strBsCode = ""
        ByCells = NumRNumber
        ' z is the number of cells one athlete occupies: number and name, plus the item-list
        ' column when CheckItemList is ticked, plus a third data column when CheckBoxSex is
        ' ticked.
        If CheckItemList.Checked = True Then
            z = 3
        Else
            z = 2
        End If
        If CheckBoxSex.Checked = True Then
            z = z + 1
        End If
        ' Integer division rounds the configured width down to whole athletes, so header groups
        ' and data groups both end exactly on the row edge; for example, NumRNumber 10 with z 3
        ' gives 9 cells, or three athletes per row.
        ByCells = z * (ByCells \ z)
        For i = 0 To BurianDataList
            SerName = DSBossDataSet.Tables("xmlb").Rows(i).Item(0)
            ' The category value is bound to column Xm, and teams come back in descending xmje
            ' order.
            strXmmc = "select * from xmlb where Xm = ? order by xmje DESC"
            ' On the first pass tmp does not exist yet and Clear throws, which the empty Catch
            ' absorbs. Fill appends rows, so without Clear the teams of earlier categories would
            ' be listed again.
            Try
                DSBossDataSet.Tables("tmp").Clear()
            Catch ex As Exception
            End Try
            OleAdapterGbXmmc = New OleDb.OleDbDataAdapter(strXmmc, DSBossConn)
            ' OleDb parameters are matched to the ? placeholders by the order they are added; the
            ' name is ignored.
            OleAdapterGbXmmc.SelectCommand.Parameters.AddWithValue("@Xm", SerName)
            OleAdapterGbXmmc.Fill(DSBossDataSet, "tmp")  '创建数据库table：tmp
            ProgressBar1.Minimum = 0
            ProgressBar1.Value = 0
            kmListCount = DSBossDataSet.Tables("tmp").Rows.Count - 1
            ' Maximum is set only when there are at least two teams; with one team Value stays 0,
            ' which is in range.
            If kmListCount > 0 Then ProgressBar1.Maximum = kmListCount
            For chamCount = 0 To kmListCount
                ' SerName is overwritten by the look-ahead at the bottom of the athlete loop, so
                ' it is reset to the category for each team.
                SerName = DSBossDataSet.Tables("xmlb").Rows(i).Item(0)

                ProgressBar1.Value = chamCount
                ' DoEvents lets the progress bar repaint, but it also lets other form events run
                ' while the document is half built.
                System.Windows.Forms.Application.DoEvents()
                ' Column 4 of the team row is the unit name, used both as the heading and as the
                ' JBDWMC filter below.
                If IsDBNull(DSBossDataSet.Tables("tmp").Rows(chamCount).Item(4)) Then
                    CheckPlace = ""
                Else
                    CheckPlace = DSBossDataSet.Tables("tmp").Rows(chamCount).Item(4)
                End If

                MyCellString = CheckPlace
                If CheckBoxSex.Checked = True Then
                    MyCellString = MyCellString & vbCr & SerName & "队名单："
                End If
                ' Each optional line needs both a non-null value and its checkbox ticked; the tmp
                ' columns read here are 0 for leader, 3 for phone, 1 for coach and 2 for safety
                ' officer.
                If IsDBNull(DSBossDataSet.Tables("tmp").Rows(chamCount).Item(0)) = False And BLeader.Checked = True Then MyCellString = MyCellString + vbCr + "队长：" + DSBossDataSet.Tables("tmp").Rows(chamCount).Item(0)
                If IsDBNull(DSBossDataSet.Tables("tmp").Rows(chamCount).Item(3)) = False And BLeaderPhone.Checked = True Then MyCellString = MyCellString + vbCr + "队长电话：" + DSBossDataSet.Tables("tmp").Rows(chamCount).Item(3)
                If IsDBNull(DSBossDataSet.Tables("tmp").Rows(chamCount).Item(1)) = False And BCoach.Checked = True Then MyCellString = MyCellString + vbCr + "教练：" + DSBossDataSet.Tables("tmp").Rows(chamCount).Item(1)
                If IsDBNull(DSBossDataSet.Tables("tmp").Rows(chamCount).Item(2)) = False And BSafety.Checked = True Then MyCellString = MyCellString + vbCr + "安全员：" + DSBossDataSet.Tables("tmp").Rows(chamCount).Item(2)

                '查找21个单位的名称(通过数据库读出的SerName 的值)
                If CheckBoxSex.Checked = True And BSort.Text = "男子" Then
                    ' With sex grouping and BSort showing 男子, only rows whose Xm contains 男 are
                    ' kept; both queries sort athletes by ch.
                    strXmmc = "select * from xmlb where BXLX = ? and JBDWMC like ? and Xm like '%男%' order by ch"
                Else
                    strXmmc = "select * from xmlb where BXLX = ? and JBDWMC like ? order by ch"
                End If
                OleAdapterGbXmmc = New OleDb.OleDbDataAdapter(strXmmc, DSBossConn)
                OleAdapterGbXmmc.SelectCommand.Parameters.AddWithValue("@BXLX", SerName)
                ' The unit name is wrapped in % so it matches anywhere in JBDWMC. Because the
                ' parameters are positional, these two AddWithValue calls must stay in the same
                ' order as the placeholders.
                OleAdapterGbXmmc.SelectCommand.Parameters.AddWithValue("@JBDWMC", "%" & CheckPlace & "%")


                Try
                    ' This follows the same clear-before-fill pattern as tmp, so only this team's
                    ' athletes remain.
                    DSBossDataSet.Tables("ft").Clear()
                Catch ex As Exception
                End Try
                OleAdapterGbXmmc.Fill(DSBossDataSet, "ft")  '创建数据库 Table：ft
                ' strCount is a String holding the last athlete index; when no athlete matches it
                ' is -1, the loop below runs zero times, and the team's heading is never written.
                strCount = DSBossDataSet.Tables("ft").Rows.Count - 1 '定义21个单位的个数
                ' strBsCode is primed with the first athlete's column 2, so the group-change test
                ' below has a value to compare against.
                If CDbl(strCount) >= 0 Then strBsCode = DSBossDataSet.Tables("ft").Rows(0).Item(2)  ' 注意
                '查找项目名称(通过MyItemList变量)
                CheckPlacestr = ""
                For Abcformat = 0 To CInt(strCount)
                    ' The team heading is written only when the first athlete is reached.
                    If Abcformat = 0 Then
                        oWordApplic.Font.Size = TitleFontsize
                        oWordApplic.Font.Name = TitleFont
                        oWordApplic.RowFormat.Height = 35
                        oWordApplic.ParagraphFormat.Alignment = Aspose.Words.ParagraphAlignment.Center
                        oWordApplic.Writeln(MyCellString)
                        If CheckBoxSex.Checked = True Then
                            oWordApplic.Font.Size = TitleFontsize
                            oWordApplic.Font.Name = TitleFont
                            oWordApplic.RowFormat.Height = 35
                            oWordApplic.ParagraphFormat.Alignment = Aspose.Words.ParagraphAlignment.Center
                            ' Writes the athlete count, for example 12 when strCount is 11.
                            oWordApplic.Writeln(vbCr & CStr(CDbl(strCount) + 1) & "") '取21个单位个数的值

                        End If
                        ' In the sex layout all of a team's athletes share one table, so this
                        ' header row is written once per team.
                        If mnutitle = True And CheckBoxSex.Checked = True Then
                            oWordApplic.StartTable()

                            oWordApplic.ParagraphFormat.Alignment = Aspose.Words.ParagraphAlignment.Left
                            Aspose.Words.Tables.PreferredWidth.FromPercent(100)
                            oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.None
                            oWordApplic.RowFormat.Height = 20.2
                            x = 0
                            ' Adds header groups of 3 cells, or 4 with the item list, matching z,
                            ' so the loop stops exactly at ByCells; for example, ByCells 8 with z
                            ' 4 gives two groups.
                            Do While x + 1 <= ByCells
                                oWordApplic.InsertCell()
                                oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                                oWordApplic.ParagraphFormat.Alignment = Aspose.Words.ParagraphAlignment.Center
                                oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.Single
                                oWordApplic.Font.Size = BodyFontSize
                                oWordApplic.Font.Name = BodyFont
                                oWordApplic.Bold = isbold
                                oWordApplic.Write("编号")
                                oWordApplic.InsertCell()
                                oWordApplic.CellFormat.WrapText = False
                                oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                                oWordApplic.ParagraphFormat.Alignment = Aspose.Words.ParagraphAlignment.Center
                                oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.Single
                                oWordApplic.Font.Size = BodyFontSize
                                oWordApplic.Font.Name = BodyFont
                                oWordApplic.Bold = isbold
                                oWordApplic.Write("")
                                oWordApplic.InsertCell()
                                oWordApplic.CellFormat.WrapText = False
                                oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                                oWordApplic.ParagraphFormat.Alignment = Aspose.Words.ParagraphAlignment.Center
                                oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.Single
                                oWordApplic.Font.Size = BodyFontSize
                                oWordApplic.Font.Name = BodyFont
                                oWordApplic.Bold = isbold
                                oWordApplic.Write("")
                                x = x + 3

                                If CheckItemList.Checked = True Then  '写入项目列
                                    oWordApplic.InsertCell()
                                    oWordApplic.CellFormat.WrapText = True
                                    oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                                    oWordApplic.ParagraphFormat.Alignment = Aspose.Words.ParagraphAlignment.Center
                                    oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.Single
                                    oWordApplic.Font.Size = BodyFontSize
                                    oWordApplic.Font.Name = BodyFont
                                    oWordApplic.Bold = isbold
                                    oWordApplic.Write("")
                                    x = x + 1
                                End If '写入项目列结束


                            Loop

                            oWordApplic.EndRow()

                        End If
                        x = 0
                    End If
                    ' In the layout without sex grouping, a new heading and table start whenever
                    ' column 2 changes from the previous athlete, giving one table per group
                    ' within the team.
                    If CheckBoxSex.Checked = False And Not strBsCode = CheckPlacestr Then '当没有性别时这个应该是最小的循环块
                        oWordApplic.RowFormat.Height = 22
                        oWordApplic.Font.Size = TitleFontsize
                        oWordApplic.Font.Name = TitleFont
                        oWordApplic.ParagraphFormat.Alignment = Aspose.Words.ParagraphAlignment.Center


                        ' The group heading and its count line come from getsexgroup and
                        ' Get_sex_AuNum.
                        oWordApplic.Writeln(getsexgroup(strBsCode & vbCr, SerName) & vbCr & Get_sex_AuNum(SerName, CheckPlace, strBsCode) & vbCr)
                        oWordApplic.StartTable()
                        oWordApplic.ParagraphFormat.Alignment = Aspose.Words.ParagraphAlignment.Left
                        Aspose.Words.Tables.PreferredWidth.FromPercent(100)
                        oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.None
                        oWordApplic.RowFormat.Height = 20.2
                        x = 0
                        If mnutitle = True Then

                            ' Header groups here are 2 or 3 cells, matching z in this layout.
                            Do While x + 1 <= ByCells

                                oWordApplic.InsertCell()
                                oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                                oWordApplic.ParagraphFormat.Alignment = Aspose.Words.ParagraphAlignment.Center
                                oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.Single
                                oWordApplic.Font.Size = BodyFontSize
                                oWordApplic.Font.Name = BodyFont
                                oWordApplic.Bold = isbold
                                oWordApplic.Write("编号")
                                oWordApplic.InsertCell()
                                oWordApplic.CellFormat.WrapText = False
                                oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                                oWordApplic.ParagraphFormat.Alignment = Aspose.Words.ParagraphAlignment.Center
                                oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.Single
                                oWordApplic.Font.Size = BodyFontSize
                                oWordApplic.Font.Name = BodyFont
                                oWordApplic.Bold = isbold
                                oWordApplic.Write("")
                                x = x + 2
                                If CheckItemList.Checked = True Then  '写入项目列
                                    oWordApplic.InsertCell()
                                    oWordApplic.CellFormat.WrapText = True
                                    oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                                    oWordApplic.ParagraphFormat.Alignment = Aspose.Words.ParagraphAlignment.Center
                                    oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.Single
                                    oWordApplic.Font.Size = BodyFontSize
                                    oWordApplic.Font.Name = BodyFont
                                    oWordApplic.Bold = isbold
                                    oWordApplic.Write("")
                                    x = x + 1
                                End If '写入项目列结束

                            Loop
                            oWordApplic.EndRow()

                        End If
                        x = 0

                    End If
                    ' Every athlete writes columns 0 and 1 of its ft row, plus column 2 when
                    ' CheckBoxSex is ticked.
                    oWordApplic.InsertCell() '第一列
                    oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                    oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.Single
                    oWordApplic.Font.Size = BodyFontSize
                    oWordApplic.Font.Name = BodyFont
                    oWordApplic.Bold = False
                    oWordApplic.Write(DSBossDataSet.Tables("ft").Rows(Abcformat).Item(0))
                    oWordApplic.InsertCell() '第二列
                    oWordApplic.CellFormat.WrapText = False
                    oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                    oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.Single
                    oWordApplic.Font.Size = BodyFontSize
                    oWordApplic.Font.Name = BodyFont
                    oWordApplic.Bold = False
                    oWordApplic.Write(DSBossDataSet.Tables("ft").Rows(Abcformat).Item(1))
                    If CheckBoxSex.Checked = True Then '第三列
                        oWordApplic.InsertCell()
                        oWordApplic.CellFormat.WrapText = False
                        oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                        oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.Single
                        oWordApplic.Font.Size = BodyFontSize
                        oWordApplic.Font.Name = BodyFont
                        oWordApplic.Bold = False
                        oWordApplic.Write(DSBossDataSet.Tables("ft").Rows(Abcformat).Item(2))
                        x = x + 1
                    End If
                    ' After one athlete, x has grown by exactly z cells: 2, plus 1 for the sex
                    ' column, plus 1 for the item list.
                    x = x + 2
                    If CheckItemList.Checked = True Then  '写入项目列
                        oWordApplic.InsertCell()
                        oWordApplic.CellFormat.WrapText = True
                        oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                        oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.Single
                        oWordApplic.Font.Size = BodyFontSize
                        oWordApplic.Font.Name = BodyFont
                        oWordApplic.Bold = False
                        If IsDBNull(DSBossDataSet.Tables("ft").Rows(Abcformat).Item(5)) Then
                            MyItemList = ""
                        Else
                            MyItemList = DSBossDataSet.Tables("ft").Rows(Abcformat).Item(5)
                        End If
                        ' Strips one leading comma, so ",100m,200m" becomes "100m,200m".
                        If Strings.Left(MyItemList, 1) = "," Then MyItemList = Strings.Right(MyItemList, MyItemList.Length - 1)
                        oWordApplic.Write(MyItemList)
                        x = x + 1
                    End If  '写入项目列结束

                    ' Looks ahead: strBsCode takes the next athlete's column 2 and CheckPlacestr
                    ' the current one, so the check below can detect a group boundary before the
                    ' next athlete is written.
                    If Abcformat < CDbl(strCount) Then
                        strBsCode = DSBossDataSet.Tables("ft").Rows(Abcformat + 1).Item(2)
                        CheckPlacestr = DSBossDataSet.Tables("ft").Rows(Abcformat).Item(2)
                        ' The team loop restores the category read at the top of the outer loop
                        ' before it binds BXLX for the next team.
                        SerName = DSBossDataSet.Tables("ft").Rows(Abcformat + 1).Item(4)
                    ElseIf CDbl(strCount) >= 0 And Abcformat = CDbl(strCount) Then

                        ' Pads the last row with empty bordered cells up to ByCells; for example,
                        ' ByCells 9 and x 3 add cells 4 through 9. z is reused as the counter
                        ' because its width value is no longer read.
                        For z = x + 1 To ByCells
                            oWordApplic.InsertCell()
                            oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                            oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.Single
                            oWordApplic.Bold = False
                        Next
                        ' Zeroing x keeps the group-end check below from padding and closing the
                        ' table a second time.
                        x = 0
                        oWordApplic.EndRow()
                        oWordApplic.EndTable().PreferredWidth = Aspose.Words.Tables.PreferredWidth.FromPercent(100)

                    End If
                    ' In the layout without sex grouping, this closes the current group's table
                    ' when the next athlete belongs to a different column 2 value, padding the
                    ' partly filled row first.
                    If CheckPlacestr <> strBsCode And CheckBoxSex.Checked = False And x <> 0 Then
                        For z = x + 1 To ByCells
                            oWordApplic.InsertCell() '可多可少插入多少用一个FOR循环
                            oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                            oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.Single
                            oWordApplic.Bold = False
                        Next
                        x = 0
                        oWordApplic.EndRow()
                        oWordApplic.EndTable().PreferredWidth = Aspose.Words.Tables.PreferredWidth.FromPercent(100)
                    Else
                        ' A full row is ended so the next athlete starts a new row of the same
                        ' table.
                        If x >= ByCells Then
                            x = 0
                            oWordApplic.EndRow()
                        End If
                    End If
                Next
            Next

        Next
        ' Clear empties the rows of all three tables but keeps them in the DataSet; it is reached
        ' only when no query has thrown.
        DSBossDataSet.Clear()
        Finally
        ' Closing here runs even when a query or a document write throws.
        DSBossConn.Close()
        End Try
    End Sub
End Class
End Namespace
