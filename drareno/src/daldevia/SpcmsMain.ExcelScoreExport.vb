' Builds two exports from the Jet database named by ModuleMain.OpenFileName: an Excel score
' workbook with one sheet per group, and a Word entry list of groups and team items.
' Get_Excel_Score splits the '#'-joined group names, queries each group's subjects and athletes,
' and writes each athlete's per-subject attempts into five-column blocks. A shared progress form,
' Mpross, is shown before the loop and closed after the save. LinkLabel19_LinkClicked asks for a
' target file and writes the Word list, filling the team sections through all_unit. Every query
' opens and closes its own OleDb connection around a single Fill.
Imports System.Data.OleDb
Imports Aspose.Cells
Imports Aspose.Words

Namespace daldevia
    Partial Public Class SpcmsMain
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Efilename is passed straight to workbook.Save, which writes the Excel 97-2003 format
        ''' whatever extension the name carries.
        ''' </summary>
        Private Sub Get_Excel_Score(ByVal Efilename As String)

            Dim i, j, k, l, m As Integer
            Dim sname As String
            Dim cell_loc As Integer, stylex As String
            Dim sex As String
            Dim rowsnum As Integer
            Dim bgname, clanname As String
            Dim sss, sqlstr As String

            Dim grx As Integer
            Dim grouparray() As String
            Dim rightsplang As Integer
            Dim myrows As Integer
            Dim mycolumns As Integer
            Dim mylsum As String
            Dim newrowstart As Integer
            Dim sf As Single

            Dim sheetx As Integer


            Dim workbook As Workbook = New Workbook

            grx = 0

            ' allgroupnames returns group names joined by '#'. Split keeps empty pieces, such as
            ' the one after a trailing '#', and the loop below skips them.
            sss = ModuleMain.allgroupnames()
            grouparray = Split(sss, "#")

            sheetx = 0

            Dim cn2 As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ModuleMain.OpenFileName)
            Dim ds As DataSet = New DataSet
            Dim da As OleDb.OleDbDataAdapter
            Dim mymysubjuys As Integer
            Dim mysubjuy As String
            ' bt is the bold centred header style and ct the plain centred style for the second
            ' header row. dt also adds a diagonal-down border and text wrapping, and only the 团体
            ' header cell uses it.
            Dim bt As Aspose.Cells.Style = New Aspose.Cells.Style
            With bt
                .Font.Name = "宋体"
                .Font.Size = 10
                .VerticalAlignment = TextAlignmentType.Center
                .HorizontalAlignment = TextAlignmentType.Center
                .Font.IsBold = True
            End With

            Dim ct As Aspose.Cells.Style = New Aspose.Cells.Style
            With ct
                .Font.Name = "宋体"
                .Font.Size = 10
                .VerticalAlignment = TextAlignmentType.Center
                .HorizontalAlignment = TextAlignmentType.Center
            End With

            Dim dt As Aspose.Cells.Style = New Aspose.Cells.Style
            With dt
                .Font.Name = "宋体"
                .Font.Size = 10
                .VerticalAlignment = TextAlignmentType.Center
                .HorizontalAlignment = TextAlignmentType.Center
                .Borders(Aspose.Cells.BorderType.DiagonalDown).LineStyle = CellBorderType.Thin
                .Font.IsBold = True
                .IsTextWrapped = True

            End With

            ' Mpross is shown modeless with this form as owner. Its label is updated and DoEvents
            ' runs on each group and athlete so the window keeps repainting during the long
            ' export.
            Mpross.Show(Me)
            For grx = 0 To UBound(grouparray)

                Mpross.Label1.Text = "正在打印：" & grouparray(grx) & "成绩单..., 请稍候！"
                Mpross.Label1.Refresh()
                System.Windows.Forms.Application.DoEvents()

                ' Entries containing 总团体 get no sheet, so sheetx, not grx, gives the next sheet
                ' index and skipped groups leave no gaps.
                If InStr(grouparray(grx), "总团体") > 0 Or grouparray(grx) = "" Then
                    Continue For
                End If

                ' A worksheet is added only when the next index does not exist yet, so any sheet
                ' the new workbook already holds is reused first.
                If workbook.Worksheets.Count <= sheetx Then
                    workbook.Worksheets.Add()
                End If
                Dim worksheet As Worksheet = workbook.Worksheets.Item(sheetx)
                worksheet.Name = grouparray(grx)
                clanname = ModuleMain.getsex(grouparray(grx))
                bgname = ModuleMain.getBigGroup(grouparray(grx))

                sqlstr = "Select  Subjname from " & ModuleMain.groupitem & grouparray(grx) & ModuleMain.Order_SubjNum
                cn2.Open()
                ' DataSet.Clear empties the rows of every table but keeps the tables. Without it,
                ' Fill would append this group's subjects to the previous group's rows.
                ds.Clear()
                da = New OleDb.OleDbDataAdapter(sqlstr, cn2)
                da.Fill(ds, "subj_name")
                cn2.Close()
                ' rowsnum is the last row index; with no subjects it is -1, and only the four
                ' fixed header columns get written.
                rowsnum = ds.Tables("subj_name").Rows.Count - 1

                With worksheet.Cells
                    .Item(0, 0).Value = "编号"
                    ' Merge(row, column, rows, columns) here joins two header rows in one column,
                    ' so each fixed label spans both header rows.
                    .Merge(0, 0, 2, 1)
                    .SetColumnWidth(0, 10)
                    .Item(0, 0).SetStyle(bt)
                    .Item(0, 1).Value = "姓名"
                    .Merge(0, 1, 2, 1)
                    .SetColumnWidth(1, 10)
                    .Item(0, 1).SetStyle(bt)
                    .Item(0, 2).Value = "性别"
                    .Merge(0, 2, 2, 1)
                    .SetColumnWidth(2, 4)
                    .Item(0, 2).SetStyle(bt)
                    .Item(0, 3).Value = "团体"
                    .Merge(0, 3, 2, 1)
                    .SetColumnWidth(3, 10)
                    .Item(0, 3).SetStyle(dt)

                    ' Each subject j owns columns j*5+4 to j*5+8. For example, j = 1 uses columns
                    ' 9 to 13: its name spans all five in row 0, and row 1 labels 轮次, 组别, 成绩, 选药
                    ' and 名次.
                    For j = 0 To rowsnum
                        .Item(0, j * 5 + 4).Value = ds.Tables("subj_name").Rows(j).Item(0)
                        .Item(0, j * 5 + 4).SetStyle(bt)
                        .Merge(0, j * 5 + 4, 1, 5)
                        .Item(1, j * 5 + 4).Value = "轮次"
                        .Item(1, j * 5 + 4).SetStyle(ct)
                        .Item(1, j * 5 + 5).Value = "组别"
                        .Item(1, j * 5 + 5).SetStyle(ct)
                        .SetColumnWidth(j * 5 + 5, 6)
                        .Item(1, j * 5 + 6).Value = "成绩"
                        .Item(1, j * 5 + 6).SetStyle(ct)
                        .SetColumnWidth(j * 5 + 6, 4)
                        .Item(1, j * 5 + 7).Value = "选药"
                        .Item(1, j * 5 + 7).SetStyle(ct)
                        .SetColumnWidth(j * 5 + 7, 5)
                        .Item(1, j * 5 + 8).Value = "名次"
                        .Item(1, j * 5 + 8).SetStyle(ct)
                        .SetColumnWidth(j * 5 + 8, 5)
                    Next j

                End With

                ' Field 0 (No) of each profile row is the key for the per-subject query. Fields 1
                ' to 4 fill sheet columns 0 to 3 on the athlete's first row.
                sqlstr = "Select No,Name, " & bgname & ModuleMain.mainscoresym & clanname & " from " & groupitem & ModuleMain.groupcl
                cn2.Open()
                ds.Clear()
                da = New OleDb.OleDbDataAdapter(sqlstr, cn2)
                da.Fill(ds, "profile")
                cn2.Close()
                rowsnum = ds.Tables("profile").Rows.Count - 1
                ' Data rows start at index 2, below the two header rows.
                myrows = 2
                For i = 0 To rowsnum

                    Mpross.ProgressBar1.Maximum = rowsnum
                    Mpross.ProgressBar1.Value = i
                    Application.DoEvents()


                    If Not IsDBNull(ds.Tables("profile").Rows(i)(1)) Then
                        worksheet.Cells(myrows, 0).Value = ds.Tables("profile").Rows(i)(1)
                    End If
                    If Not IsDBNull(ds.Tables("profile").Rows(i)(2)) Then
                        worksheet.Cells(myrows, 1).Value = ds.Tables("profile").Rows(i)(2)
                    End If

                    If Not IsDBNull(ds.Tables("profile").Rows(i)(3)) Then
                        worksheet.Cells(myrows, 2).Value = ds.Tables("profile").Rows(i)(3)
                    End If

                    If Not IsDBNull(ds.Tables("profile").Rows(i)(4)) Then
                        worksheet.Cells(myrows, 3).Value = ds.Tables("profile").Rows(i)(4)
                    End If

                    ' This assignment has no effect here; rightsplang is only used later to hold
                    ' the message box result.
                    rightsplang = 0

                    mymysubjuys = 0
                    For k = 0 To j
                        ' The subject name is read back from the sheet's header row, because the
                        ' Clear before the profile query already emptied the subj_name table.
                        mysubjuy = worksheet.Cells(0, k * 5 + 4).Value
                        ' Select * is read by position: field 0 goes to 轮次, field 1 to 组别 and
                        ' field 2 is the score.
                        sqlstr = "Select * from " & groupitem & subjscoresym & " WHERE No=" & ds.Tables("profile").Rows(i).Item(0) & " and SubjName='" & mysubjuy & "' and GroupName='" & grouparray(grx) & "'"
                        cn2.Open()
                        da = New OleDb.OleDbDataAdapter(sqlstr, cn2)
                        da.Fill(ds, "subjinfo")
                        cn2.Close()
                        mycolumns = ds.Tables("subjinfo").Rows.Count
                        ' mymysubjuys keeps the largest attempt count across this athlete's
                        ' subjects and sets how many sheet rows the athlete takes.
                        If mycolumns > mymysubjuys Then
                            mymysubjuys = mycolumns
                        End If

                        If mycolumns >= 1 Then
                            For mycj = 0 To mycolumns - 1
                                If Not IsDBNull(ds.Tables("subjinfo").Rows(mycj)(0)) Then
                                    worksheet.Cells(myrows + mycj, k * 5 + 4).Value = ds.Tables("subjinfo").Rows(mycj)(0)
                                End If
                                If Not IsDBNull(ds.Tables("subjinfo").Rows(mycj)(1)) Then
                                    worksheet.Cells(myrows + mycj, k * 5 + 5).Value = ds.Tables("subjinfo").Rows(mycj)(1)
                                End If

                                If Not IsDBNull(ds.Tables("subjinfo").Rows(mycj)(2)) Then
                                    ' The score picks the grade text written into the 名次 column:
                                    ' below 60 不及格, below 80 及格, below 90 良好, below 100 优秀.
                                    sf = CSng(ds.Tables("subjinfo").Rows(mycj)(2))
                                    If sf < 60 Then
                                        worksheet.Cells(myrows + mycj, k * 5 + 6).Value = sf
                                        worksheet.Cells(myrows + mycj, k * 5 + 8).Value = "不及格"
                                    ElseIf sf < 80 Then
                                        worksheet.Cells(myrows + mycj, k * 5 + 6).Value = sf
                                        worksheet.Cells(myrows + mycj, k * 5 + 8).Value = "及格"
                                    ElseIf sf < 90 Then
                                        worksheet.Cells(myrows + mycj, k * 5 + 6).Value = sf
                                        worksheet.Cells(myrows + mycj, k * 5 + 8).Value = "良好"
                                    ElseIf sf < 100 Then
                                        worksheet.Cells(myrows + mycj, k * 5 + 6).Value = sf
                                        worksheet.Cells(myrows + mycj, k * 5 + 8).Value = "优秀"
                                    Else
                                        ' A score of 100 or more is shown as 100, and the excess
                                        ' goes to the 选药 column. For example, 103.5 writes 100 and
                                        ' 3.5 with grade 优秀.
                                        worksheet.Cells(myrows + mycj, k * 5 + 6).Value = 100
                                        worksheet.Cells(myrows + mycj, k * 5 + 7).Value = sf - 100
                                        worksheet.Cells(myrows + mycj, k * 5 + 8).Value = "优秀"
                                    End If
                                End If
                            Next mycj
                        End If
                        ' Fill appends rows to an existing table, so subjinfo must be emptied
                        ' before the next subject or earlier attempts would be written again.
                        ds.Tables("subjinfo").Clear()

                    Next k

                    ' When an athlete has several attempt rows, the four profile cells are merged
                    ' down across all of them.
                    If mymysubjuys > 1 Then
                        worksheet.Cells.Merge(myrows, 0, mymysubjuys, 1)
                        worksheet.Cells.Merge(myrows, 1, mymysubjuys, 1)
                        worksheet.Cells.Merge(myrows, 2, mymysubjuys, 1)
                        worksheet.Cells.Merge(myrows, 3, mymysubjuys, 1)
                    End If

                    ' Math.Max keeps at least one row per athlete. For example, subjects with 3
                    ' and 1 attempts advance myrows by 3, and an athlete with no attempts still
                    ' takes 1 row.
                    myrows = myrows + Math.Max(mymysubjuys, 1)
                Next i

                sheetx = sheetx + 1
            Next grx

            workbook.Save(Efilename, Aspose.Cells.SaveFormat.Excel97To2003)

            Mpross.Close()  '相当于进度条三角旗隐藏

            ' The Yes/No result is stored in rightsplang. On Yes, Explorer is started with the
            ' quoted path so the file opens in its associated program.
            rightsplang = MsgBox("成绩单已存放在指定文件中。" & vbCrLf & vbCrLf & "您是否要立即打开它？", MsgBoxStyle.YesNo Or MsgBoxStyle.Information, "系统消息")
            If rightsplang = MsgBoxResult.Yes Then
                Shell("Explorer """ & Efilename & """", AppWinStyle.MinimizedFocus)
            Else
                MsgBox("文件已存放在：" & Efilename, MsgBoxStyle.Information, "系统消息")
            End If

        End Sub

        ''' <summary>
        ''' Runs Button6_Click first, then asks for a target file and writes the entry list as a
        ''' Word document. If the dialog is cancelled or the name is empty, nothing is written.
        ''' </summary>
        Private Sub LinkLabel19_LinkClicked(ByVal sender As System.Object, ByVal e As System.EventArgs)
            Call Button6_Click(sender, e)

            Dim fn As String
            Dim sava As New SaveFileDialog
            Dim shellrightfang As DialogResult

            sava.Title = "保存文件"

            sava.InitialDirectory = ModuleMain.FileDBPath
            sava.FileName = ModuleMain.Sportifo & "申报名单"
            sava.Filter = "Spcms Files (*.doc)|*.doc|All Files (*.*)|*.*"
            shellrightfang = sava.ShowDialog(Me)

            Dim s As String
            Dim tempwpath As String


            If sava.FileName <> "" And shellrightfang = DialogResult.OK Then
                fn = sava.FileName

                ' An existing file is deleted before saving. If Kill fails, typically because the
                ' file is still open, the user is told and the method returns without writing.
                If Dir$(fn) <> "" Then   '文件已经存在，则删掉重建
                    Try
                        Kill(fn) '删除已经存在的文件，否则会和已经存在的文件混淆写在一起了。
                    Catch ep As Exception
                        MsgBox("保存文件时出现错误，打印时请先关闭所有相关文件。", MsgBoxStyle.Critical, "系统消息")
                        Exit Sub
                    End Try
                End If


                Dim dd As Document = New Document()
                Dim bw As DocumentBuilder = New DocumentBuilder(dd)
                ' Specify if we want headers/footers for the first page, even and odd pages to be different.
                bw.PageSetup.DifferentFirstPageHeaderFooter = True
                bw.PageSetup.OddAndEvenPagesHeaderFooter = True
                ' Create the headers.

                bw.MoveToHeaderFooter(HeaderFooterType.HeaderFirst)
                bw.MoveToHeaderFooter(HeaderFooterType.HeaderEven)
                bw.ParagraphFormat.Alignment = ParagraphAlignment.Right
                bw.Write(ModuleMain.Sportifo & "申报名单")
                bw.MoveToHeaderFooter(HeaderFooterType.HeaderPrimary)
                bw.ParagraphFormat.Alignment = ParagraphAlignment.Left
                bw.Write(ModuleMain.Sportifo & "申报名单")

                ' The builder is moved back to the body before writing; otherwise the text would
                ' land in the last header slot.
                bw.MoveToDocumentStart()
                bw.ParagraphFormat.Alignment = ParagraphAlignment.Center
                bw.Font.Size = 18
                bw.Font.Name = "黑体"
                bw.Font.Bold = True
                bw.Writeln(ModuleMain.Sportifo & "申报名单")
                bw.Writeln("一、按竞赛项目、组别，运动员编号排列")

                bw.ParagraphFormat.Alignment = ParagraphAlignment.Left
                bw.Font.Size = 12
                bw.Font.Bold = False
                bw.Font.Name = "宋体"
                bw.Write("    下面的名单表明所有运动员的分组情况。")
                ' The text from all_groupnames is written on the same line as the intro sentence,
                ' because the intro uses Write, not Writeln.
                s = all_groupnames()
                bw.Writeln(s)

                Dim grname, ss() As String

                grname = ModuleMain.allgroupnames()
                Dim grx, qx As Integer, greatlimit As Integer '最大值判断
                ss = grname.Split("#"c)
                grx = LBound(ss)
                greatlimit = UBound(ss)
                ' One line is written per non-empty group, and all_Items supplies that group's
                ' athlete text.
                For qx = grx To greatlimit

                    If ss(qx) <> "" Then
                        bw.Writeln("组别：" & ss(qx) & "，运动员名单如下：" & all_Items(ss(qx)))
                    End If
                Next


                ' When ProUnitItem is True, team items are listed once per big group; otherwise
                ' one list comes from all_unit with an empty group name.
                If ModuleMain.ProUnitItem = True Then

                    s = allbiggroupnames()
                    ss = s.Split("#"c)
                    grx = LBound(ss)
                    greatlimit = UBound(ss)
                    For qx = grx To greatlimit
                        If ss(qx) <> "" Then
                            bw.Writeln("组别：" & ss(qx) & "团体项目，名单如下：" & all_unit(ss(qx)))
                        End If
                    Next
                Else
                    bw.Writeln("团体项目名单如下：" & all_unit(""))
                End If

                ' The format is chosen from the last four characters, compared case-sensitively.
                ' "list.doc" is saved as Doc, while "list.DOC" or any other ending is saved as
                ' Docx.
                tempwpath = Microsoft.VisualBasic.Right$(fn, 4)
                If tempwpath = ".doc" Then
                    dd.Save(fn, Aspose.Words.SaveFormat.Doc)
                Else
                    dd.Save(fn, Aspose.Words.SaveFormat.Docx)
                End If
            End If

        End Sub

        ''' <summary>
        ''' Returns the team subject names for a group as one sentence, with the names joined by 、
        ''' and closed by 。. An empty groupname queries GroupUnitItem without a group suffix or
        ''' ordering clause.
        ''' </summary>
        Private Function all_unit(ByVal groupname As String) As String
            Dim als As String
            Dim atr, btr As Integer
            Dim by As String
            Dim aa As OleDb.OleDbDataAdapter

            Dim Ttring As String
            Dim cn As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ModuleMain.OpenFileName)
            Dim ds As DataSet = New DataSet

            cn.Open()
            Dim sqlquery As String
            If groupname = "" Then
                sqlquery = "Select  SubjName from " & GroupUnitItem
            Else
                sqlquery = "Select  SubjName from " & GroupUnitItem & groupname & ModuleMain.Order_SubjNum
            End If

            aa = New OleDb.OleDbDataAdapter(sqlquery, cn)

            aa.Fill(ds, "myuser")

            by = ""

            als = ""

            atr = ds.Tables("myuser").Rows.Count - 1
            For btr = 0 To atr
                If Not IsDBNull(ds.Tables("myuser").Rows(btr)(0)) Then
                    by = ds.Tables("myuser").Rows(btr)(0) & "、"
                    als = als & (by)
                End If
            Next btr
            ' If no name is found, a fixed notice that the team list has not been entered is
            ' returned. Otherwise the trailing 、 becomes the full stop: "A、B、" becomes "A、B、。" and
            ' then "A、B。".
            If als = "" Then
                als = "团体名单尚未输入。"
            Else
                als = als & "。"
                als = als.Replace("、。", "。")
            End If

            ' The connection stays open from the query until here and is closed before the result
            ' is returned.
            cn.Close()
            cn = Nothing
            Return als
        End Function
    End Class
End Namespace
