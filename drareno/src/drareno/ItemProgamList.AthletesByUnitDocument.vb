' Builds a Word participant list at the end of the form's current document: a page break and
' title, then for every UserInfo row a centered unit heading followed by tables of the matching
' ItemResult rows for each athlete number. Data comes from an OleDb database opened from
' OpenFileName; UserInfo is loaded once into a DataSet, and ItemResult is re-queried for each
' athlete number into the same DataSet. Form checkboxes drive the layout: CheckItemList adds an
' item column, CheckBoxSex switches from group-headed tables to per-athlete tables with an extra
' column, and mnutitle adds header rows. Each entry takes a fixed number of cells and several
' entries share a table row, with I4 counting the cells written so far in that row and i the row
' width.
Imports FlexCell
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Management
Imports System.Data.SqlClient
Imports Aspose.Words.Drawing
Imports Aspose.Words.Fields
Imports Aspose.Words.Tables
Imports Aspose.Words.Lists
Imports Aspose.Words
Imports Aspose.Words.Fonts
Imports Aspose.Words.Saving
Namespace drareno
Partial Public Class ItemProgamList
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Provider prefix of the OleDb connection string; the database file path is appended to it
    ''' when the connection is built.
    ''' </summary>
    Private Const 数据文件提供程序 As String = ConnStr1
    ''' <summary>
    ''' Appended to Sportifo to form the title written once at the top of the list.
    ''' </summary>
    Private Const hqzgrs As String = "参赛人员名单"
    ' DataSet 中的表名
    Private Const usTableName As String = "UserInfo"
    ''' <summary>
    ''' Must match the name used both in Fill and in Tables(...) lookups, because the per-athlete
    ''' results are found in the DataSet by this key.
    ''' </summary>
    Private Const qiNuTableName As String = "ItemResult"


#Region " Windows 窗体设计器生成的代码 "

 
#End Region


    ''' <summary>
    ''' Appends one participant list to oDoc through oWordApplic and reads from the database file in
    ''' OpenFileName; it needs both to be set, and it moves the progress bar while it runs.
    ''' </summary>
    Private Sub MakeWord_NumList2()


        Dim RNum, Number As String
        Dim kk, i, j, k, k2, I3, I4 As Integer
        Dim strsql As String
        Dim daAssess As System.Data.OleDb.OleDbDataAdapter
        Dim conAssess As System.Data.OleDb.OleDbConnection
        Dim dsAssess As DataSet
      
        ' Moves the builder to the end so that the list follows any content already in the
        ' document.
        Me.oWordApplic.MoveToDocumentEnd

        ' These settings change the document's first section, not a new one, so the existing first
        ' section starts continuously and restarts its page numbers.
        Me.oDoc.FirstSection.PageSetup.SectionStart = SectionStart.Continuous
        Me.oDoc.FirstSection.PageSetup.RestartPageNumbering = True

        ' Starts the list on a fresh page after the existing content.
        Me.oWordApplic.InsertBreak(BreakType.PageBreak)


        conAssess = New Data.OleDb.OleDbConnection(数据文件提供程序 & OpenFileName)

        dsAssess = New DataSet()

        ' Alignment 1 is centered in Aspose's paragraph alignment; the title and unit headings use
        ' it, and table cells switch to 0 (left) after StartTable.
        Me.oWordApplic.ParagraphFormat.Alignment = 1
        Me.oWordApplic.Font.Size = HeadFontSize
        Me.oWordApplic.Font.Name = HeadFont
        Me.oWordApplic.RowFormat.Height = 28
        Me.oWordApplic.Writeln(Sportifo & hqzgrs)

        ' Set after the title, so isbold affects the text that follows; data cells later force
        ' Bold off.
        Me.oWordApplic.Font.Bold = isbold
        ' The connection is opened before the Try, so Finally only has to close a connection that
        ' really opened.
        conAssess.Open()
        Try
        Dim PersonNumber As Integer
        Dim datalistA As String, datalistB As String
        strsql = "select * from UserInfo order by SchoolName ,ClassName,Sex desc  ,No "
        daAssess = New OleDbDataAdapter(strsql, conAssess)
        daAssess.Fill(dsAssess, usTableName)
        ' kk is the last UserInfo row index and bounds the inner loop over athlete numbers; it
        ' stays -1 on an empty table, which skips that loop.
        kk = dsAssess.Tables(usTableName).Rows.Count - 1
        Dim piCheckName As String
        Dim PiSchoolName As String
        Dim SortByGroup As String


        PiSchoolName = ""
        SortByGroup = ""
        piCheckName = ""

        i = NumRNumber
        If CheckItemList.Checked = True Then
            k2 = 3
        Else
            k2 = 2
        End If

        If CheckBoxSex.Checked = True Then
            k2 = k2 + 1
        End If

        ' Rounds the requested row width down to a whole number of entries. For example,
        ' NumRNumber 10 with items on and sex mode off gives k2 = 3 and i = 9, so three entries
        ' fit in each row. If NumRNumber is below k2, i becomes 0, the header and padding loops
        ' never run, and every entry ends its own row.
        i = k2 * (i \ k2)


        strsql = "select * from UserInfo  order by SchoolName ,ClassName ,Sex desc , No "

        Try
            ' The table already holds the rows from the first Fill; clearing it makes the next
            ' Fill replace those rows rather than add to them.
            dsAssess.Tables(usTableName).Clear()
        Catch ex As Exception

        End Try

        daAssess = New OleDbDataAdapter(strsql, conAssess)
        daAssess.Fill(dsAssess, usTableName)



        ProgressBar1.Minimum = 0
        ProgressBar1.Value = 0
        PersonNumber = dsAssess.Tables(usTableName).Rows.Count - 1
        ' With exactly one row PersonNumber is 0 and Maximum is left unchanged; with no rows the
        ' loop below does not run.
        If PersonNumber > 0 Then
            ProgressBar1.Maximum = (PersonNumber)
        End If
        ' k2 is reused here as the outer row index, which is safe because its width value is
        ' already folded into i.
        For k2 = 0 To PersonNumber
            ProgressBar1.Value = k2

            ' Lets the form repaint the progress bar and stay responsive during a long document
            ' build.
            Application.DoEvents()
            ' Column 4 is the unit name; it heads this section and filters every ItemResult query
            ' below through the schoolname parameter.
            If IsDBNull(dsAssess.Tables(usTableName).Rows(k2)(4)) Then
                datalistB = ""
            Else
                datalistB = dsAssess.Tables(usTableName).Rows(k2)(4)
            End If
            PiSchoolName = datalistB

            If CheckBoxSex.Checked Then PiSchoolName = PiSchoolName
            ' Each checked option appends one more UserInfo column (0, 3, 1, 2) to the heading
            ' line, tab-separated after the first, and skips a column that is null.
            If Not IsDBNull(dsAssess.Tables(usTableName).Rows(k2)(0)) And BLeader.Checked Then PiSchoolName = PiSchoolName + "   " + dsAssess.Tables(usTableName).Rows(k2)(0)
            If Not IsDBNull(dsAssess.Tables(usTableName).Rows(k2)(3)) And BLeaderPhone.Checked Then PiSchoolName = PiSchoolName + Chr(9) + dsAssess.Tables(usTableName).Rows(k2)(3)
            If Not IsDBNull(dsAssess.Tables(usTableName).Rows(k2)(1)) And BCoach.Checked Then PiSchoolName = PiSchoolName + Chr(9) + "  " + dsAssess.Tables(usTableName).Rows(k2)(1)
            If Not IsDBNull(dsAssess.Tables(usTableName).Rows(k2)(2)) And BSafety.Checked Then PiSchoolName = PiSchoolName + Chr(9) + dsAssess.Tables(usTableName).Rows(k2)(2)


            Me.oWordApplic.Font.Size = TitleFontsize
            Me.oWordApplic.Font.Name = TitleFont
            Me.oWordApplic.RowFormat.Height = 35
            Me.oWordApplic.ParagraphFormat.Alignment = 1
            Me.oWordApplic.Writeln(PiSchoolName)

            ' Every UserInfo number is probed against the current unit; only numbers that have
            ' ItemResult rows for that unit produce any output.
            For k = 0 To kk
                Number = dsAssess.Tables(usTableName).Rows(k)(0)
                ' The number is placed directly in the SQL text, while the unit name is bound as a
                ' parameter. In sex mode with the matching sort choice, the rows are ordered so
                ' that column 2 groups them.
                If CheckBoxSex.Checked And BSort.Text = "男女分组排列" Then strsql = "select * from ItemResult where No= " & Number & " and schoolname=? order by Sex desc " Else strsql = "select * from ItemResult where No= " & Number & " and schoolname=?  "
                daAssess = New OleDbDataAdapter(strsql, conAssess)
                ' OleDb binds "?" placeholders by position, so the name given here is not matched;
                ' only the order of additions matters.
                daAssess.SelectCommand.Parameters.AddWithValue("?", datalistB)
                Try
                    ' On the first athlete the ItemResult table does not yet exist in the DataSet,
                    ' so Clear fails and is ignored; later it empties the previous athlete's rows
                    ' before Fill.
                    dsAssess.Tables(qiNuTableName).Clear()
                Catch ex As Exception

                End Try

                daAssess.Fill(dsAssess, qiNuTableName)

                RNum = dsAssess.Tables(qiNuTableName).Rows.Count - 1
                ' Column 2 of the result is the grouping key; comparing it with SortByGroup
                ' decides when a new group table starts.
                If RNum >= 0 Then piCheckName = dsAssess.Tables(qiNuTableName).Rows(0)(2)
              
                ' An empty SortByGroup makes the first result row count as a new group, so in
                ' group mode each athlete's results open a fresh table.
                SortByGroup = ""
                For j = 0 To RNum
                    ' Sex mode writes a per-athlete heading giving the number and result count,
                    ' and only then the optional header row.
                    If j = 0 Then
                        If CheckBoxSex.Checked = True Then
                            Me.oWordApplic.Font.Size = TitleFontsize
                            Me.oWordApplic.Font.Name = TitleFont
                            Me.oWordApplic.RowFormat.Height = 35
                            Me.oWordApplic.ParagraphFormat.Alignment = 1
                            Me.oWordApplic.Writeln("" & Number & "号选手" & (RNum + 1) & "个项目成绩：")
                        End If
                        If mnutitle And CheckBoxSex.Checked Then

                            Me.oWordApplic.StartTable()
                            Me.oWordApplic.ParagraphFormat.Alignment = 0
                            PreferredWidth.FromPercent(100)
                            Me.oWordApplic.CellFormat.Borders.LineStyle = LineStyle.None
                            Me.oWordApplic.RowFormat.Height = 20.2
                            I4 = 0
                            ' Repeats the three or four header cells until the row holds i cells;
                            ' since i is a multiple of k2, and k2 is 3 or 4 in sex mode, the
                            ' header fills the row exactly.
                            Do While I4 + 1 <= i
                                Me.oWordApplic.InsertCell()
                                Me.oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                                Me.oWordApplic.ParagraphFormat.Alignment = 1
                                Me.oWordApplic.CellFormat.Borders.LineStyle = LineStyle.Single
                                Me.oWordApplic.Font.Size = BodyFontSize
                                Me.oWordApplic.Font.Name = BodyFont
                                Me.oWordApplic.Bold = isbold
                                Me.oWordApplic.Write("编号")
                                Me.oWordApplic.InsertCell()
                                Me.oWordApplic.CellFormat.WrapText = False
                                Me.oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                                Me.oWordApplic.ParagraphFormat.Alignment = 1
                                Me.oWordApplic.CellFormat.Borders.LineStyle = LineStyle.Single
                                Me.oWordApplic.Font.Size = BodyFontSize
                                Me.oWordApplic.Font.Name = BodyFont
                                Me.oWordApplic.Bold = isbold
                                Me.oWordApplic.Write("姓名")
                                Me.oWordApplic.InsertCell()
                                Me.oWordApplic.CellFormat.WrapText = False
                                Me.oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                                Me.oWordApplic.ParagraphFormat.Alignment = 1
                                Me.oWordApplic.CellFormat.Borders.LineStyle = LineStyle.Single
                                Me.oWordApplic.Font.Size = BodyFontSize
                                Me.oWordApplic.Font.Name = BodyFont
                                Me.oWordApplic.Bold = isbold
                                Me.oWordApplic.Write("单位")
                                I4 = I4 + 3
                                If CheckItemList.Checked = True Then
                                    Me.oWordApplic.InsertCell()
                                    Me.oWordApplic.CellFormat.WrapText = True
                                    Me.oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                                    Me.oWordApplic.ParagraphFormat.Alignment = 1
                                    Me.oWordApplic.CellFormat.Borders.LineStyle = LineStyle.Single
                                    Me.oWordApplic.Font.Size = BodyFontSize
                                    Me.oWordApplic.Font.Name = BodyFont
                                    Me.oWordApplic.Bold = isbold
                                    Me.oWordApplic.Write("项目")
                                    I4 = I4 + 1
                                End If
                            Loop
                            Me.oWordApplic.EndRow()

                        End If

                        ' Resets the cell counter so the data cells start counting from an empty
                        ' row.
                        I4 = 0
                    End If

                    ' In group mode a change of key starts a new titled table; the previous one
                    ' was closed by the group-change check at the end of the prior iteration.
                    If Not CheckBoxSex.Checked And piCheckName <> SortByGroup Then


                        Me.oWordApplic.RowFormat.Height = 22
                        Me.oWordApplic.Font.Size = TitleFontsize
                        Me.oWordApplic.Font.Name = TitleFont
                        Me.oWordApplic.ParagraphFormat.Alignment = 1
                        Me.oWordApplic.Writeln(getsexgroup(piCheckName & "组", Number) & "  " & Get_sex_AuNum(Number, datalistB, piCheckName) & "")
                        Me.oWordApplic.StartTable()
                        Me.oWordApplic.ParagraphFormat.Alignment = 0
                        PreferredWidth.FromPercent(100)
                        Me.oWordApplic.CellFormat.Borders.LineStyle = LineStyle.None
                        Me.oWordApplic.RowFormat.Height = 20.2

                        I4 = 0

                        If mnutitle Then
                            ' Group-mode headers use two or three cells per entry, matching k2
                            ' when sex mode is off.
                            Do While I4 + 1 <= i
                                Me.oWordApplic.InsertCell()
                                Me.oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                                Me.oWordApplic.ParagraphFormat.Alignment = 1
                                Me.oWordApplic.CellFormat.Borders.LineStyle = LineStyle.Single
                                Me.oWordApplic.Font.Size = BodyFontSize
                                Me.oWordApplic.Font.Name = BodyFont
                                Me.oWordApplic.Bold = isbold
                                Me.oWordApplic.Write("编号")
                                Me.oWordApplic.InsertCell()
                                Me.oWordApplic.CellFormat.WrapText = False
                                Me.oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                                Me.oWordApplic.ParagraphFormat.Alignment = 1
                                Me.oWordApplic.CellFormat.Borders.LineStyle = LineStyle.Single
                                Me.oWordApplic.Font.Size = BodyFontSize
                                Me.oWordApplic.Font.Name = BodyFont
                                Me.oWordApplic.Bold = isbold
                                Me.oWordApplic.Write("姓名")
                                I4 = I4 + 2


                                If CheckItemList.Checked Then

                                    Me.oWordApplic.InsertCell()
                                    Me.oWordApplic.CellFormat.WrapText = True
                                    Me.oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                                    Me.oWordApplic.ParagraphFormat.Alignment = 1
                                    Me.oWordApplic.CellFormat.Borders.LineStyle = LineStyle.Single
                                    Me.oWordApplic.Font.Size = BodyFontSize
                                    Me.oWordApplic.Font.Name = BodyFont
                                    Me.oWordApplic.Bold = isbold
                                    Me.oWordApplic.Write("项目")
                                    I4 = I4 + 1
                                End If


                            Loop
                            Me.oWordApplic.EndRow()

                        End If



                        I4 = 0

                    End If


                    ' Each result row writes k2 cells: number, name, column 2 in sex mode, and the
                    ' item column when enabled; I4 advances by the same amount.
                    Me.oWordApplic.InsertCell()
                    Me.oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                    Me.oWordApplic.CellFormat.Borders.LineStyle = LineStyle.Single
                    Me.oWordApplic.Font.Size = BodyFontSize
                    Me.oWordApplic.Font.Name = BodyFont
                    Me.oWordApplic.Bold = False
                    Me.oWordApplic.Write(dsAssess.Tables(qiNuTableName).Rows(j)(0))

                    Me.oWordApplic.InsertCell()
                    Me.oWordApplic.CellFormat.WrapText = False
                    Me.oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                    Me.oWordApplic.CellFormat.Borders.LineStyle = LineStyle.Single
                    Me.oWordApplic.Font.Size = BodyFontSize
                    Me.oWordApplic.Font.Name = BodyFont
                    Me.oWordApplic.Bold = False
                    Me.oWordApplic.Write(dsAssess.Tables(qiNuTableName).Rows(j)(1))

                    

                    If CheckBoxSex.Checked Then
                        Me.oWordApplic.InsertCell()
                        Me.oWordApplic.CellFormat.WrapText = False
                        Me.oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                        Me.oWordApplic.CellFormat.Borders.LineStyle = LineStyle.Single
                        Me.oWordApplic.Font.Size = BodyFontSize
                        Me.oWordApplic.Font.Name = BodyFont
                        Me.oWordApplic.Bold = False

                        Me.oWordApplic.Write(dsAssess.Tables(qiNuTableName).Rows(j)(2))
                        I4 = I4 + 1
                    End If
                    I4 = I4 + 2
                    If CheckItemList.Checked Then
                        Me.oWordApplic.InsertCell()
                        Me.oWordApplic.CellFormat.WrapText = True
                        Me.oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                        Me.oWordApplic.CellFormat.Borders.LineStyle = LineStyle.Single
                        Me.oWordApplic.Font.Size = BodyFontSize
                        Me.oWordApplic.Font.Name = BodyFont
                        Me.oWordApplic.Bold = False
                        If IsDBNull(dsAssess.Tables(qiNuTableName).Rows(j)(5)) = True Then
                            datalistA = ""
                        Else
                            datalistA = dsAssess.Tables(qiNuTableName).Rows(j)(5)
                        End If
             
                        ' Drops one leading "+" from the item text so that it prints without it.
                        If Microsoft.VisualBasic.Left(datalistA, 1) = "+" Then datalistA = Microsoft.VisualBasic.Right(datalistA, datalistA.Length - 1)
                        Me.oWordApplic.Write(datalistA)
                        I4 = I4 + 1
                    End If

                    ' Looks ahead one row: piCheckName takes the next row's key and SortByGroup
                    ' this row's, so a mismatch means this entry is the last of its group. Number
                    ' becomes the next row's column 4 for that group's title.
                    If j < RNum Then

                        piCheckName = dsAssess.Tables(qiNuTableName).Rows(j + 1)(2)
                        SortByGroup = dsAssess.Tables(qiNuTableName).Rows(j)(2)
                        Number = dsAssess.Tables(qiNuTableName).Rows(j + 1)(4)

                    ElseIf RNum >= 0 And j = RNum Then

                        ' On the last result, empty bordered cells pad the row to i cells before
                        ' the table closes. For example, with i = 9 and two 3-cell entries
                        ' written, I4 = 6 and cells 7 to 9 are added.
                        For I3 = I4 + 1 To i
                            Me.oWordApplic.InsertCell()
                            Me.oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                            Me.oWordApplic.CellFormat.Borders.LineStyle = LineStyle.Single
                            Me.oWordApplic.Bold = False

                        Next

                        I4 = 0
                        Me.oWordApplic.EndRow()
                        Me.oWordApplic.EndTable().PreferredWidth = PreferredWidth.FromPercent(100)
                    End If

                    ' Closes a group's table before the next group's title is written; I4 <> 0
                    ' skips this when the last-row branch has already closed the table.
                    If SortByGroup <> piCheckName And Not CheckBoxSex.Checked And I4 <> 0 Then

                        For I3 = I4 + 1 To i
                            Me.oWordApplic.InsertCell()
                            Me.oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                            Me.oWordApplic.CellFormat.Borders.LineStyle = LineStyle.Single
                            Me.oWordApplic.Bold = False

                        Next

                        I4 = 0
                        Me.oWordApplic.EndRow()
                        Me.oWordApplic.EndTable().PreferredWidth = PreferredWidth.FromPercent(100)

                    Else
                        ' Ends the row once it holds i cells so that the next entry starts a new
                        ' row; with i = 0 this happens after every entry.
                        If I4 >= i Then
                            I4 = 0
                            Me.oWordApplic.EndRow()
                        End If

                    End If


                Next


            Next
        Next
        ' Empties both tables' rows once the whole list has been written.
        dsAssess.Clear()
        Finally
            ' Runs even when a query or a builder call throws, so the connection opened above is
            ' always closed.
            conAssess.Close()
        End Try

End Sub

End Class
End Namespace
