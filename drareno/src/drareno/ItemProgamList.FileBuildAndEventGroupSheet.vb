' Builds the form's exported documents: makeword writes a Word file and makeExcel an Excel
' workbook, both saved to OutPut_Files. Both run in the same order: create the output object in a
' class-level field (oDoc and oWordApplic, or workbook), call the number-list, item-list and
' time-list generators that the checkboxes select, then save in a format picked from the file
' extension and offer to open the file. MakeCEll_ItemList1 is one of those generators. It reads
' each sport's groups from the event database, turns each group into placing entries through
' Get_sc, and writes rows through WriteCell_ItemTable, passing the next row number on from call to
' call.
Imports System.Data.OleDb
Imports Aspose.Cells
Imports Aspose.Words


Namespace drareno
Partial Public Class ItemProgamList
    Inherits System.Windows.Forms.Form

    ' allgroupnames() 以 "#" 分隔组名，得分串同样以 "#" 分隔
    Private Const splitchar As String = "#"

    ''' <summary>
    ''' Builds the Word export in two stages. A cover document with headers is written and saved to
    ''' OutPut_Files, then reopened as oDoc. The selected generators write into it through
    ''' oWordApplic, and the result is saved over the same path.
    ''' </summary>
    Private Sub makeword()
        ' ###########################
        ' 初始化word
        ' ###########################
        Dim coverDoc As New Aspose.Words.Document
        Dim coverBuilder As New Aspose.Words.DocumentBuilder(coverDoc)

        ' With a distinct first page, the cover gets its own header slot; nothing is written into
        ' HeaderFirst below, so the cover shows no header text.
        coverBuilder.PageSetup.DifferentFirstPageHeaderFooter = True '设置奇偶不同的页眉
        ' Odd and even pages get separate headers, so the title sits right-aligned on even pages
        ' and left-aligned on primary (odd) pages.
        coverBuilder.PageSetup.OddAndEvenPagesHeaderFooter = True

        ' Moving to HeaderFirst and then straight on to HeaderEven leaves the first-page header
        ' empty.
        coverBuilder.MoveToHeaderFooter(Aspose.Words.HeaderFooterType.HeaderFirst)
        coverBuilder.MoveToHeaderFooter(Aspose.Words.HeaderFooterType.HeaderEven)
        coverBuilder.ParagraphFormat.Alignment = Aspose.Words.ParagraphAlignment.Right
        coverBuilder.Write(Sportifo & "体育竞赛管理系统")

        coverBuilder.MoveToHeaderFooter(Aspose.Words.HeaderFooterType.HeaderPrimary)
        coverBuilder.ParagraphFormat.Alignment = Aspose.Words.ParagraphAlignment.Left
        coverBuilder.Write(Sportifo & "体育竞赛管理系统")

        ' Returns the builder to the body, so the cover text goes onto the first page and not into
        ' the last header visited.
        coverBuilder.MoveToDocumentStart()

        '######首页
        coverBuilder.ParagraphFormat.Alignment = ParagraphAlignment.Center
        ' Four blank 26-point lines, the title, then four more blank lines push the print-date
        ' block down the cover page.
        coverBuilder.Font.Size = 26
        coverBuilder.Font.Name = "宋体"
        coverBuilder.Font.Bold = True
        coverBuilder.Writeln("")
        coverBuilder.Writeln("")
        coverBuilder.Writeln("")
        coverBuilder.Writeln("")
        coverBuilder.Writeln(Sportifo & "体育竞赛管理系统")
        coverBuilder.Writeln("")
        coverBuilder.Writeln("")
        coverBuilder.Writeln("")
        coverBuilder.Writeln("")
        ' The smaller size and the font change apply only to the print-date lines that follow.
        coverBuilder.Font.Size = 14

        coverBuilder.Font.Name = "楷体_GB2312"
        coverBuilder.Writeln("打印日期:")
        coverBuilder.Writeln(Format(Now, "yyyy年MM月dd日"))

        ' The cover is always saved in .doc format first, whatever the extension; the final save
        ' below rewrites the file in the format the extension calls for.
        coverDoc.Save(OutPut_Files, Aspose.Words.SaveFormat.Doc)

        '##### 新建word

        oDoc = New Aspose.Words.Document(OutPut_Files)

        ' oDoc and oWordApplic are class-level fields, so they must be set here before the
        ' MakeWord_* generators run; reopening from disk means the builder starts from the saved
        ' cover.
        oWordApplic = New Aspose.Words.DocumentBuilder(oDoc)

        ' Line spacing set on the builder applies to paragraphs written from here on, not to the
        ' cover already saved.
        oWordApplic.ParagraphFormat.LineSpacing = 12

        ProgressBar1.Visible = True
        Label14.Visible = True

        ' ProUnitItem picks the number-list variant: False runs MakeWord_NumList2, True runs
        ' MakeWord_NumList1.
        If CheckBox6.Checked = True Then
            If ProUnitItem = False Then
                MakeWord_NumList2()
            Else
                MakeWord_NumList1()
            End If
        End If

        ' RadioButton3 and RadioButton4 choose between the two item-list layouts; if neither is
        ' checked, no item list is written even when CheckBox7 is ticked.
        If CheckBox7.Checked = True And RadioButton3.Checked = True Then
            MakeWord_ItemList1()
        Else
            If CheckBox7.Checked = True And RadioButton4.Checked = True Then
                MakeWord_ItemList2()
                ' Now_line is reset to 0 on this path only, before the time list runs.
                Now_line = 0
            End If
        End If

        If CheckBox8.Checked = True Then
            MakeWord_TimeList()
        End If

        ProgressBar1.Visible = False
        Label14.Visible = True
        Label14.Text = "即将完毕"
        Label14.Refresh()

        ' The test is case-sensitive and uses the last four characters: 'report.doc' gives '.doc'
        ' and saves as Doc, while 'report.docx' gives 'docx'. Any other ending, including '.DOC',
        ' saves as Docx.
        Dim My_Right4 As String
        My_Right4 = Microsoft.VisualBasic.Right(OutPut_Files, 4)
        If My_Right4 = ".doc" Then
            oDoc.Save(OutPut_Files, Aspose.Words.SaveFormat.Doc)
        Else
            oDoc.Save(OutPut_Files, Aspose.Words.SaveFormat.Docx)
        End If

        Label14.Text = ""
        Label14.Visible = False

        Dim flag As Integer
        ' MsgBox returns 6 for the Yes button; any other answer only shows where the file was
        ' saved.
        flag = MsgBox("所有的操作已完成，文件已生成。点击““是””打开文件进行确认。", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "赛事通")
        If flag = 6 Then
            ' The path is wrapped in Chr(34) quotes, so a path containing spaces reaches the
            ' winword command as one argument.
            Shell("winword " & Chr(34) & OutPut_Files & Chr(34), AppWinStyle.MinimizedFocus)
        Else
            MsgBox("文件已保存到：" & OutPut_Files, MsgBoxStyle.Information, "赛事通")
        End If
    End Sub

    ''' <summary>
    ''' Excel counterpart of makeword: a fresh workbook goes into the class-level workbook field,
    ''' the same checkbox rules pick the sheet generators, and the workbook is saved by extension.
    ''' There is no cover stage, and the generators write straight into the new workbook.
    ''' </summary>
    Private Sub makeExcel()
        workbook = New Aspose.Cells.Workbook ' 新建一个Excel

        ProgressBar1.Visible = True
        Label14.Visible = True

        ' The number list runs first; MakeCEll_ItemList1 checks CheckBox6 to know whether sheet 0
        ' is already taken.
        If CheckBox6.Checked = True Then
            If ProUnitItem = False Then
                MakeCell_NumList2()
            Else
                MakeCell_NumList1()
            End If
        End If

        If CheckBox7.Checked = True And RadioButton3.Checked = True Then
            MakeCEll_ItemList1()
        Else
            If CheckBox7.Checked = True And RadioButton4.Checked = True Then
                MakeCell_ItemList2()
            End If
        End If

        If CheckBox8.Checked = True Then
            MakeCell_TimeList()
        End If

        ProgressBar1.Visible = False

        Dim My_Right4 As String
        My_Right4 = Microsoft.VisualBasic.Right(OutPut_Files, 4)

        Label14.Text = "即将完毕"
        Label14.Refresh()
        ' Same case-sensitive four-character test: 'x.xls' saves as Excel97To2003, while 'x.xlsx'
        ' (last four 'xlsx') or any other ending saves as Xlsx.
        If My_Right4 = ".xls" Then
            workbook.Save(OutPut_Files, Aspose.Cells.SaveFormat.Excel97To2003)
        Else
            workbook.Save(OutPut_Files, Aspose.Cells.SaveFormat.Xlsx)
        End If

        Label14.Text = ""
        Label14.Visible = False

        Dim flag As Integer
        flag = MsgBox("所有的操作已完成，文件已生成。点击““是””打开文件进行确认。", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "赛事通")
        ' 6 is the Yes result; the quoted path is handed to the excel command.
        If flag = 6 Then
            Shell("excel " & Chr(34) & OutPut_Files & Chr(34), AppWinStyle.MinimizedFocus)
        Else
            MsgBox("文件已保存到：" & OutPut_Files, MsgBoxStyle.Information, "赛事通")
        End If

    End Sub

    ''' <summary>
    ''' Writes the competition-item sheet in two passes over the sport names from allgroupnames().
    ''' The first pass writes the item list; after a blank row, the second writes a titled
    ''' admission-score section. For each sport it queries the groups, gets a score string for each
    ''' group through Get_sc, splits it on '#', and writes placing entries through
    ''' WriteCell_ItemTable. That function returns the next free row, which is passed back in as
    ''' ROW_Index1.
    ''' </summary>
    Private Sub MakeCEll_ItemList1()
        ' ##########################################################
        '设置表头
        ' ##########################################################
        Dim ObjStyle As Aspose.Cells.Style
        ' Header style for the merged title rows of both sections.
        ObjStyle = New Aspose.Cells.Style
        ObjStyle.Font.Name = HeadFont
        ObjStyle.Font.Size = HeadFontSize
        ObjStyle.VerticalAlignment = Aspose.Cells.TextAlignmentType.Center
        ObjStyle.HorizontalAlignment = Aspose.Cells.TextAlignmentType.Center
        ObjStyle.Font.IsBold = isbold

        '设置标题:
        Dim TitleStyle As Aspose.Cells.Style
        ' TitleStyle is used only for the notice row written when the row limit below is reached.
        TitleStyle = New Aspose.Cells.Style
        TitleStyle.Font.Name = TitleFont
        TitleStyle.Font.Size = TitleFontsize
        TitleStyle.HorizontalAlignment = Aspose.Cells.TextAlignmentType.Center
        TitleStyle.VerticalAlignment = Aspose.Cells.TextAlignmentType.Center
        ObjStyle.Font.IsBold = False

        '设置内容格式
        Dim contentStyle As Aspose.Cells.Style
        contentStyle = New Aspose.Cells.Style
        contentStyle.Font.Name = BodyFont
        contentStyle.Font.Size = BodyFontSize
        contentStyle.HorizontalAlignment = Aspose.Cells.TextAlignmentType.Center
        contentStyle.VerticalAlignment = Aspose.Cells.TextAlignmentType.Center
        contentStyle.Font.IsBold = False

        ' ###############################
        ' 正式开始设置
        ' ###############################
        Dim myWorkSheet As Worksheet
        Dim RowIndex As Integer
        '新建一个
        If CheckBox6.Checked = True Then  ' 如果有序号，则新建一个worksheet
            ' A new Workbook starts with one sheet, so after Add the item list lands on index 1
            ' and sheet 0 stays with the number list. RowIndex mirrors the chosen sheet index and
            ' is passed to WriteCell_ItemTable.
            workbook.Worksheets.Add()
            myWorkSheet = workbook.Worksheets(1)
            RowIndex = 1
        Else                       ' 如果没有序号，则使用缺省的第一个worksheet，i.e. 序号为0
            myWorkSheet = workbook.Worksheets(0)
            RowIndex = 0
        End If
        myWorkSheet.Name = "竞赛项目列表"

        '##以下是生成竞赛项目－组别列表
        Dim Obj_cnn_access As OleDbConnection

        ' Obj_cnn_access reads the event database in OpenFileName. Data_conn points at the 数据库
        ' folder under the program's startup path and serves only the 项目列表 lookup.
        Obj_cnn_access = New OleDbConnection("provider=Microsoft.ACE.OLEDB.12.0;data source=" & OpenFileName)

        Dim adapter As OleDbDataAdapter
        Dim groupDataset As DataSet
        groupDataset = New DataSet

        Dim allgroupnamelist() As String

        Dim ROW_Index1 As Integer
        Dim LineMark As Integer

        Dim sportass As String
        Dim Report_table As String
        Dim sportfolder As String

        sportfolder = System.Windows.Forms.Application.StartupPath & "\数据库\"

        Dim Data_conn As OleDbConnection

        Data_conn = New OleDbConnection

        Data_conn.ConnectionString = "provider=Microsoft.ACE.OLEDB.12.0;data source=" & sportfolder

        Dim ColNumber As Integer
        ColNumber = ListRNumber

        Dim mycell As Cell
        '##### 设置标题：

        myWorkSheet.Cells.Merge(0, 0, 1, ListRNumber)

        ' Row 0 is merged across ListRNumber columns before it is written, so the title spans the
        ' table width; item rows start at row 1.
        mycell = myWorkSheet.Cells(0, 0)

        myWorkSheet.Cells.SetRowHeight(0, 40)
        mycell.PutValue(Sportifo & "田径运动会竞赛项目列表")
        mycell.SetStyle(ObjStyle)

        ' ROW_Index1 is the next row to write; each WriteCell_ItemTable call returns the updated
        ' value, and the row-limit checks compare against it.
        ROW_Index1 = 1

        ' Compare mode 0 splits on '#' exactly; 'A#B#' yields 'A', 'B' and an empty last piece,
        ' which the <> "" test skips.
        allgroupnamelist = Split(allgroupnames(), splitchar, , 0)


        If allgroupnamelist.Length > 0 Then
            ' The bar gets one step per sport name; DoEvents lets it repaint and keeps the form
            ' responsive during the database queries.
            ProgressBar1.Maximum = allgroupnamelist.Length
            For LineMark = 0 To UBound(allgroupnamelist)
                ProgressBar1.Value = LineMark
                Application.DoEvents()

                If allgroupnamelist(LineMark) <> "" Then
                    If allgroupnamelist(LineMark) <> "" Then
                        sportass = allgroupnamelist(LineMark) ' 先取出某个运动的名字

                        ' Groups the sport's rows by the integer part of feiyue and sums nan per
                        ' group. Single quotes in the sport name are doubled, so the name stays
                        ' inside the SQL literal.
                        Report_table = "select distinct int(竞赛项目.feiyue) as feiyue, sum(竞赛项目.nan) as nan from 竞赛项目 where 运动 ='" & Replace(sportass, "'", "''") & "' group by int(竞赛项目.feiyue)" '获取这个运动的所有组

                        ' The dataset is reused for every sport, so it is cleared first; otherwise
                        ' Fill would add this sport's groups to the previous sport's rows.
                        groupDataset.Clear()
                        adapter = New OleDbDataAdapter(Report_table, Obj_cnn_access)
                        adapter.Fill(groupDataset, "grouplist")

                        Dim rowcount_group As Integer
                        rowcount_group = groupDataset.Tables("grouplist").Rows.Count - 1

                        Dim feiy As Integer
                        Dim rowmark As Integer
                        Dim Sportname As String
                        Dim sportoption As String
                        For rowmark = 0 To rowcount_group  ' 找出所有非悦的组

                            feiy = groupDataset.Tables("grouplist").Rows(0)("feiyue") ' 先找出第一个记录里的非悦的标识，再设定 sportname和sportoption

                            ' Row limit: the sheet stops when RegUserCode differs from the MD5
                            ' code for RegUnit and RegUsername and ROW_Index1 has passed 120.
                            ' GetCode is used when NT888 is set, GetCode32 otherwise. A merged
                            ' notice row is written and the sub ends; makeExcel still saves what
                            ' was written.
                            If NT888 Then
                                If RegUserCode <> MD5.GetCode(RegUnit, RegUsername) And ROW_Index1 > 120 Then
                                    myWorkSheet.Cells.Merge(ROW_Index1, 0, 1, ListRNumber)

                                    mycell = myWorkSheet.Cells(ROW_Index1, 0)

                                    myWorkSheet.Cells.SetRowHeight(ROW_Index1, 40)
                                    mycell.PutValue("此版本最多只能导出六十行数据.")
                                    mycell.SetStyle(TitleStyle)
                                    Exit Sub
                                End If
                            Else
                                If RegUserCode <> MD5.GetCode32(RegUnit, RegUsername) And ROW_Index1 > 120 Then
                                    myWorkSheet.Cells.Merge(ROW_Index1, 0, 1, ListRNumber)

                                    mycell = myWorkSheet.Cells(ROW_Index1, 0)

                                    myWorkSheet.Cells.SetRowHeight(ROW_Index1, 40)
                                    mycell.PutValue("此版本最多只能导出六十行数据.")
                                    mycell.SetStyle(TitleStyle)
                                    Exit Sub
                                End If
                            End If

                            If IsDBNull(groupDataset.Tables("grouplist").Rows(0)(0)) = True Then
                                sportoption = ""
                                MsgBox("数据库错误", MsgBoxStyle.Critical, "赛事通")
                                Exit Sub
                            Else
                                ' Column 0 (the grouped feiyue value) becomes sportoption and
                                ' column 1 (the summed nan) becomes Sportname, both through
                                ' implicit string conversion.
                                sportoption = groupDataset.Tables("grouplist").Rows(rowmark)(0)
                                Sportname = groupDataset.Tables("grouplist").Rows(rowmark)(1)
                            End If

                            ' Championship groups are expanded into their separate items from
                            ' 项目列表, each name prefixed with sportoption; other groups are scored
                            ' as one item.
                            If Sportname = "锦标赛" Then

                                Dim dataadapter_teamsport As OleDbDataAdapter
                                Dim dataset_teamsport As DataSet
                                dataset_teamsport = New DataSet
                                ' Looks up every item whose 性质 equals sportoption; the second
                                ' column, 长度, replaces Sportname for the rows written.
                                dataadapter_teamsport = New OleDbDataAdapter("select 项目名称,长度 from 项目列表 where 性质 ='" & Replace(sportoption, "'", "''") & "'", Data_conn)

                                dataadapter_teamsport.Fill(dataset_teamsport, "temtable")
                                Data_conn.Close()
                                Dim rowcount_teamsport As Integer
                                rowcount_teamsport = dataset_teamsport.Tables("temtable").Rows.Count - 1
                                Dim myrow As Integer


                                Dim teamsportname As String
                                Dim teamsportcontent As String

                                Dim itemcheck As Integer
                                Dim teamsportarray() As String

                                For myrow = 0 To rowcount_teamsport
                                    teamsportname = sportoption & dataset_teamsport.Tables("temtable").Rows(myrow)(0)
                                    Sportname = dataset_teamsport.Tables("temtable").Rows(myrow)(1)

                                    '#################################################################################################################
                                    teamsportcontent = Get_sc(sportass, teamsportname)

                                    ' A missing score string for a championship item ends the
                                    ' whole sheet with an error dialog. A missing one for a single
                                    ' item below is only logged and skipped.
                                    If teamsportcontent = "" Then
                                        MsgBox(sportass & teamsportname & "没有设置最后得分.", MsgBoxStyle.Critical, "赛事通")
                                        Exit Sub
                                    End If

                                    teamsportarray = Split(teamsportcontent, splitchar, , 0)
                                    For itemcheck = 0 To UBound(teamsportarray)
                                        If teamsportarray(itemcheck) <> "" Then
                                            ' VB evaluates And before Or, so the lastsc(...) = ""
                                            ' condition joins only the 第三名 test, and 第一名 and 第二名
                                            ' entries are written without it. Example:
                                            ' '第一名#第二名#第三名#' gives up to three rows, and the empty
                                            ' tail is skipped.
                                            If teamsportarray(itemcheck) = "第一名" Or teamsportarray(itemcheck) = "第二名" Or teamsportarray(itemcheck) = "第三名" And lastsc(teamsportname, sportass, teamsportarray(itemcheck)) = "" Then
                                                ROW_Index1 = WriteCell_ItemTable(sportass, teamsportname, teamsportarray(itemcheck), Sportname, "", ROW_Index1, RowIndex, "")
                                            End If
                                        End If
                                    Next
                                Next
                            Else
                                '#################################################################################################################
                                '------ 没有分组的项目:单项竞赛项目
                                Dim singlesportcontent As String

                                Dim itemcheck As Integer
                                Dim singleportarray() As String

                                ' Non-championship groups use sportoption itself as the item key
                                ' for Get_sc and lastsc.
                                singlesportcontent = Get_sc(sportass, sportoption)
                                If singlesportcontent = "" Then
                                    ' A missing score string is appended to RichTextBox1 with a
                                    ' Chr(13) break, and the loop moves on to the next group.
                                    RichTextBox1.AppendText(sportass & sportoption & "没有设置最后得分." & Chr(13))
                                Else

                                    '##################################################
                                    '########### 取出第一、二、三名的分值

                                    singleportarray = Split(singlesportcontent, splitchar, , 0)

                                    '#################################################################################################################
                                    For itemcheck = 0 To UBound(singleportarray)
                                        If singleportarray(itemcheck) <> "" Then
                                            ' The same placing filter and And-before-Or grouping
                                            ' as the championship branch decide which entries
                                            ' become rows.
                                            If singleportarray(itemcheck) = "第一名" Or singleportarray(itemcheck) = "第二名" Or singleportarray(itemcheck) = "第三名" And lastsc(sportoption, sportass, singleportarray(itemcheck)) = "" Then
                                                ROW_Index1 = WriteCell_ItemTable(sportass, sportoption, singleportarray(itemcheck), Sportname, "", ROW_Index1, RowIndex, "")
                                            End If
                                        End If
                                    Next
                                End If
                            End If
                        Next

                    End If
                End If
            Next
            '##后面是生成运动会的录取分数:先写一个title, 再写内容
            ' 设置一个标题：第n行
            ROW_Index1 = ROW_Index1 + 1
            ' ROW_Index1 was advanced by one just before this, which leaves a blank row between
            ' the item list and the second section's merged title.
            myWorkSheet.Cells.Merge(ROW_Index1, 0, 1, ListRNumber)

            mycell = myWorkSheet.Cells(ROW_Index1, 0)

            myWorkSheet.Cells.SetRowHeight(ROW_Index1, 40)
            mycell.PutValue(Sportifo & "田径运动会录取分数")
            mycell.SetStyle(ObjStyle)

            ' The second section's entries start on the row after its title.
            ROW_Index1 = ROW_Index1 + 1

            ' The second pass repeats the group query for each sport but does not expand
            ' championship groups: every group is looked up with sportoption directly, and a
            ' missing score string is only logged.
            For LineMark = 0 To UBound(allgroupnamelist)
                ProgressBar1.Value = LineMark
                Application.DoEvents()

                If allgroupnamelist(LineMark) <> "" Then
                    If allgroupnamelist(LineMark) <> "" Then

                        sportass = allgroupnamelist(LineMark)
                        Report_table = "select distinct int(竞赛项目.feiyue) as feiyue, sum(竞赛项目.nan) as nan from 竞赛项目 where 运动 ='" & Replace(sportass, "'", "''") & "' group by int(竞赛项目.feiyue)" '获取这个运动的所有组

                        groupDataset.Clear()

                        adapter = New OleDbDataAdapter(Report_table, Obj_cnn_access)
                        adapter.Fill(groupDataset, "grouplist")

                        Dim rowcount_group As Integer
                        rowcount_group = groupDataset.Tables("grouplist").Rows.Count - 1

                        Dim feiy As Integer
                        Dim rowmark As Integer
                        Dim Sportname As String
                        Dim sportoption As String
                        Dim teamsportcontent As String
                        Dim itemcheck As Integer
                        Dim teamsportarray() As String
                        For rowmark = 0 To rowcount_group  ' 找出所有非悦的组

                            ' Same row-limit check as the first pass, run here before the group
                            ' row is read.
                            If NT888 Then
                                If RegUserCode <> MD5.GetCode(RegUnit, RegUsername) And ROW_Index1 > 120 Then
                                    myWorkSheet.Cells.Merge(ROW_Index1, 0, 1, ListRNumber)

                                    mycell = myWorkSheet.Cells(ROW_Index1, 0)

                                    myWorkSheet.Cells.SetRowHeight(ROW_Index1, 40)
                                    mycell.PutValue("此版本最多只能导出六十行数据.")
                                    mycell.SetStyle(TitleStyle)
                                    Exit Sub
                                End If
                            Else
                                If RegUserCode <> MD5.GetCode32(RegUnit, RegUsername) And ROW_Index1 > 120 Then
                                    myWorkSheet.Cells.Merge(ROW_Index1, 0, 1, ListRNumber)

                                    mycell = myWorkSheet.Cells(ROW_Index1, 0)

                                    myWorkSheet.Cells.SetRowHeight(ROW_Index1, 40)
                                    mycell.PutValue("此版本最多只能导出六十行数据.")
                                    mycell.SetStyle(TitleStyle)
                                    Exit Sub
                                End If
                            End If

                            feiy = groupDataset.Tables("grouplist").Rows(0)("feiyue") ' 先找出第一个记录里的非悦的标识，再设定 sportname和sportoption

                            If IsDBNull(groupDataset.Tables("grouplist").Rows(0)(0)) = True Then
                                sportoption = ""
                                MsgBox("数据库错误", MsgBoxStyle.Critical, "赛事通")
                                Exit Sub
                            Else
                                sportoption = groupDataset.Tables("grouplist").Rows(rowmark)(0)
                                Sportname = groupDataset.Tables("grouplist").Rows(rowmark)(1)
                            End If

                            teamsportcontent = Get_sc(sportass, sportoption)
                            If teamsportcontent = "" Then
                                RichTextBox1.AppendText(sportass & sportoption & "没有设置最后得分." & Chr(13))
                            Else
                                ' The score string is split on '#' as before, and the same placing
                                ' filter and lastsc condition decide which entries become rows.
                                teamsportarray = Split(teamsportcontent, splitchar, , 0)

                                '#################################################################################################################
                                For itemcheck = 0 To UBound(teamsportarray)
                                    If teamsportarray(itemcheck) <> "" Then
                                        If teamsportarray(itemcheck) = "第一名" Or teamsportarray(itemcheck) = "第二名" Or teamsportarray(itemcheck) = "第三名" And lastsc(sportoption, sportass, teamsportarray(itemcheck)) = "" Then
                                            ROW_Index1 = WriteCell_ItemTable(sportass, sportoption, teamsportarray(itemcheck), Sportname, "", ROW_Index1, RowIndex, "")
                                        End If
                                    End If
                                Next
                            End If
                        Next

                    End If
                End If
            Next
        End If
    End Sub



End Class
End Namespace
