Imports FlexCell
Imports FlexCell.Grid

Namespace drareno
Partial Public Class SpcmsMain
    Inherits System.Windows.Forms.Form
    Private Const fcjdir As String = "\system\config.xml"
    Private Const ReEndSpSet As String = "排序"
    Private Const SpSetFilesRECJ2Y As String = "成绩格式"
    Private Const NReportListNameExtn As String = "（个人）"
    Private Const Nogroupname As String = "组别"
    Private Const constr As String = ConnStr1
    Private Const manstring As String = "男子"
    Private Const womanstring As String = "女子"
    Private Const hwString As String = "混合"
    Private Const note0 As String = manstring
    Private Const note1 As String = womanstring
    Private Const note0with As String = hwString
    Private Const SleCodeG As String = "决赛"
    Private Const itogfmtstring As String = "（预赛）"
    Private Const chjlstring As String = "（"
    Private Const chjlstringr As String = "）"
    Private Const Tuiji3 As String = "备注："
    Private Function FormatNormal(ByVal col As Integer, ByVal text As String) As String
        Return text & vbTab
    End Function

    Private Sub Nreportlist2(ByVal NGroupName As String, ByVal rowsn As Integer)

        Dim Appath As String = Application.StartupPath & fcjdir
        Dim useyyjz As Boolean = GetINI(ReEndSpSet, SpSetFilesRECJ2Y, False, Appath)
        Dim Nmcjs As Integer = NumericUpDown1.Value

        With Grid1
            .AddItem(Sportifo & NGroupName & NReportListNameExtn)

            .Cell(rowsn + 1, 1).Alignment = AlignmentEnum.CenterCenter
            .Range(rowsn + 1, 1, rowsn + 1, .Cols - 1).Merge()
            .Cell(rowsn + 1, 1).FontBold = True
            .Cell(rowsn + 1, 1).FontSize = 12
            .Row(rowsn + 1).Height = 120
            .AddItem("组名" & vbTab & vbTab & "总名次" & vbTab & "纪录标注" & vbTab & vbTab & vbTab & "成绩" & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab)
            .Cell(rowsn + 2, 2).Text = NGroupName
            .Range(rowsn + 2, 2, rowsn + 2, 3).Merge()
            .Cell(rowsn + 2, .Cols - 3).Text = "更新日期："
            .Cell(rowsn + 2, .Cols - 2).Text = Today.Date
            .Range(rowsn + 2, .Cols - 2, rowsn + 2, .Cols - 1).Merge()
            .Range(rowsn + 2, 1, rowsn + 2, .Cols - 1).SelectCells()
            .Selection.FontBold = True
            .Selection.FontSize = 11
            .Row(rowsn + 2).Height = 30

            If RadioButtonI.Checked = True Then
                .AddItem(FormatNormal(0, Nogroupname) & FormatNormal(1, "运动员") & FormatNormal(2, "身份证号") & vbTab & "密级" & vbTab)
            Else
                .AddItem(FormatNormal(0, Nogroupname) & FormatNormal(1, "运动员codeg") & FormatNormal(2, "密级"))
            End If

            .Range(rowsn + 3, 1, rowsn + 3, .Cols - 1).SelectCells()
            .Selection.FontBold = True
            .Selection.Alignment = AlignmentEnum.CenterCenter
        End With


        Dim con As OleDb.OleDbConnection = New OleDb.OleDbConnection(constr & OpenFileName)
        Dim olds As New DataSet
        Dim strSql As String
        Dim prefixsex As String = ""
        con.Open()
        Try
        If CheckBoxMan.Enabled = True And CheckBoxMan.Checked = True Then
            prefixsex = prefixsex & "('" & getsexgroup(manstring, NGroupName) & "')"
        End If
        If CheckBoxWoman.Enabled = True And CheckBoxWoman.Checked = True Then
            prefixsex = prefixsex & "('" & getsexgroup(womanstring, NGroupName) & "')"
        End If
        If CheckBoxHw.Enabled = True And CheckBoxHw.Checked = True Then
            prefixsex = prefixsex & "('" & getsexgroup(hwString, NGroupName) & "')"
        End If
        prefixsex = prefixsex & "Order By order1 desc"
        prefixsex = Replace(prefixsex, ")(", ",")
        If prefixsex <> "" And prefixsex <> "Order By order1 desc" Then
            If RadioButtonI.Checked = True Then
                strSql = "Select IName,GroupNo,IDNo,codeg From spcms Where GroupNo IN " &
                    prefixsex

                Dim oldad1 As New OleDb.OleDbDataAdapter(strSql, con)
                oldad1.Fill(olds, "spcms")
            Else
                If CheckBoxMan.Enabled = True And CheckBoxMan.Checked = True Then
                    prefixsex = getsexgroup(manstring, NGroupName)
                    strSql = "Select codeg,GroupNo From spcms Where GroupNo IN " &
                        "('" & prefixsex & "')"
                    Dim oldad1 As New OleDb.OleDbDataAdapter(strSql, con)
                    oldad1.Fill(olds, "spcms")
                End If
                If CheckBoxWoman.Enabled = True And CheckBoxWoman.Checked = True Then
                    prefixsex = getsexgroup(womanstring, NGroupName)
                    strSql = "Select codeg,GroupNo From spcms Where GroupNo IN " &
                       "('" & prefixsex & "')"
                    Dim oldad1 As New OleDb.OleDbDataAdapter(strSql, con)
                    oldad1.Fill(olds, "spcms")
                End If
                If CheckBoxHw.Enabled = True And CheckBoxHw.Checked = True Then
                    prefixsex = getsexgroup(hwString, NGroupName)
                    strSql = "Select codeg,GroupNo From spcms Where GroupNo IN " &
                        "('" & prefixsex & "')"
                    Dim oldad1 As New OleDb.OleDbDataAdapter(strSql, con)
                    oldad1.Fill(olds, "spcms")
                End If
            End If

            Dim m As Integer = olds.Tables("spcms").Rows.Count - 1
            con.Close()
            Dim codeg1 As String = ""
            Dim prefix As String = ""
            For n As Integer = 0 To m

                If IsDBNull(olds.Tables("spcms").Rows(n).Item(0)) Then
                    MsgBox(Nogroupname & olds.Tables("spcms").Rows(n).Item(1) & "尚未输入成绩！", MsgBoxStyle.Critical, "错误！")
                    Exit For
                Else
                    If RadioButtonI.Checked = True Then

                        If InStr(olds.Tables("spcms").Rows(n).Item(1), manstring) > 0 Then '男子组
                            codeg1 = olds.Tables("spcms").Rows(n).Item(0) + ControlChars.Tab + manstring
                            prefix = manstring
                        ElseIf InStr(olds.Tables("spcms").Rows(n).Item(1), womanstring) > 0 Then
                            codeg1 = olds.Tables("spcms").Rows(n).Item(0) + ControlChars.Tab + womanstring
                            prefix = womanstring
                        ElseIf InStr(olds.Tables("spcms").Rows(n).Item(1), hwString) > 0 Then
                            codeg1 = olds.Tables("spcms").Rows(n).Item(0) + ControlChars.Tab + hwString
                            prefix = hwString
                        End If

                    Else

                        If InStr(olds.Tables("spcms").Rows(n).Item(1), manstring) > 0 Then
                            codeg1 = note0 + olds.Tables("spcms").Rows(n).Item(0)
                            prefix = manstring
                        ElseIf InStr(olds.Tables("spcms").Rows(n).Item(1), womanstring) > 0 Then
                            codeg1 = note1 + olds.Tables("spcms").Rows(n).Item(0)
                            prefix = womanstring
                        ElseIf InStr(olds.Tables("spcms").Rows(n).Item(1), hwString) > 0 Then
                            codeg1 = note0with + olds.Tables("spcms").Rows(n).Item(0)
                            prefix = hwString
                        End If
                    End If
                End If

                Dim TableRows As Integer
                Dim ritem1 As String = ""
                Dim itogtxt As Boolean = False
                con.Open()
                Dim CJGS As String = getsexgroup(prefix, NGroupName)

                Dim allcjnum As Integer = getallcjnum(CJGS, olds.Tables("spcms").Rows(n).Item(0))
                For ic As Integer = 1 To Nmcjs
                    Dim strSql1 As String

                    strSql1 = "Select DISTINCT TOP 1 Round(iteam,2),ISBY From " & olds.Tables("spcms").Rows(n).Item(0) & " Where CJGS=" & CJGS & " and ITEAM<>0 ORDER BY ISBY DESC" & ic
                    Dim itemgs As String = Get_ItemCJGS(olds.Tables("spcms").Rows(n).Item(0), CJGS)
                    Dim oldad As New OleDb.OleDbDataAdapter(strSql1, con)

                    oldad.Fill(olds, "spcms0")

                    TableRows = olds.Tables("spcms0").Rows.Count - 1
                    If TableRows < 0 Then
                        If useyyjz = True And ic > allcjnum Then
                            Dim itogstring As String = lastsc(olds.Tables("spcms").Rows(n).Item(0), CJGS, SleCodeG)
                            If itogstring <> "" Then
                                strSql1 = "Select iteam,ISBY From " & olds.Tables("spcms").Rows(n).Item(0) & " Where CJGS=" & CJGS & " and ITEAM<>" & itogstring & " ORDER BY ISBY DESC" & ic
                                oldad = New OleDb.OleDbDataAdapter(strSql1, con)
                                oldad.Fill(olds, "spcms0")
                                TableRows = olds.Tables("spcms0").Rows.Count - 1
                                itogtxt = True
                            End If
                        End If
                    Else
                        itogtxt = False
                    End If


                    For ic2 As Integer = 0 To TableRows
                        ritem1 = codeg1 & vbTab & olds.Tables("spcms0").Rows(ic2).Item(4) & ControlChars.Tab & olds.Tables("spcms0").Rows(ic2).Item(2) & ControlChars.Tab & IdToName(olds.Tables("spcms0").Rows(ic2).Item(1)) & ControlChars.Tab
                        If itogtxt = True Then
                            ritem1 = ritem1 & dec_cj_num(itemgs, olds.Tables("spcms0").Rows(ic2).Item(3), True) & itogfmtstring & ControlChars.Tab
                        Else
                            ritem1 = ritem1 & dec_cj_num(itemgs, olds.Tables("spcms0").Rows(ic2).Item(3), True) & ControlChars.Tab
                        End If
                        If Not IsDBNull(olds.Tables("spcms0").Rows(ic2).Item(5)) Then
                            If olds.Tables("spcms0").Rows(ic2).Item(5) <> "" Then
                                ritem1 = ritem1 & chjlstring & olds.Tables("spcms0").Rows(ic2).Item(5) & chjlstringr
                            End If
                        End If
                        If Not IsDBNull(olds.Tables("spcms0").Rows(ic2).Item(6)) Then
                            If olds.Tables("spcms0").Rows(ic2).Item(6) <> "" Then
                                ritem1 = ritem1 & Tuiji3 & olds.Tables("spcms0").Rows(ic2).Item(6)
                            End If
                        End If

                        Grid1.AddItem(ritem1)

                    Next

                    olds.Tables("spcms0").Clear()
                Next

                con.Close()
            Next

            ' === 自动合并相同组别，相同名次的选手 ===
            Dim ratio1 As String
            If Grid1.Rows > rowsn + 4 Then
                ratio1 = Grid1.Cell(rowsn + 4, 1).Text
            Else
                ratio1 = ""
            End If
            Dim intchap1 As String = "" ' 用于比较的组别名
            Dim BeginRow1 As Integer = rowsn + 4 ' 开始合并行的索引项
            With Grid1

                For Rowi1 = rowsn + 5 To Grid1.Rows - 1
                    intchap1 = Grid1.Cell(Rowi1, 1).Text

                    If intchap1 <> ratio1 Then
                        If Rowi1 - 1 > BeginRow1 Then
                            Grid1.Range(BeginRow1, 1, Rowi1 - 1, 1).Merge()
                            Grid1.Range(BeginRow1, 1, Rowi1 - 1, 1).Alignment = AlignmentEnum.CenterTop
                            ' === 增加：合并组别后相同的列 ===
                            Dim RB As Integer = BeginRow1, itemscdx As String
                            If Grid1.Rows > rowsn + 6 Then
                                itemscdx = Grid1.Cell(rowsn + 4, 2).Text
                            Else
                                itemscdx = ""
                            End If

                            For Crow = BeginRow1 To Rowi1 - 1
                                If .Cell(Crow, 2).Text <> itemscdx Then
                                    If Crow - 1 > RB Then
                                        '将该列位置与之上的单元格进行比较，如有不同则合并
                                        .Range(RB, 2, Crow - 1, 2).Merge()
                                        .Range(RB, 2, Crow - 1, 2).Alignment = AlignmentEnum.CenterCenter
                                    End If
                                    RB = Crow
                                    itemscdx = .Cell(Crow, 2).Text
                                Else
                                    If Crow = Rowi1 - 1 Then
                                        If Crow > RB Then
                                            .Range(RB, 2, Crow, 2).Merge()
                                            .Range(RB, 2, Crow, 2).Alignment = AlignmentEnum.CenterCenter
                                        End If
                                    End If
                                End If
                            Next
                        End If
                        BeginRow1 = Rowi1
                        ratio1 = Grid1.Cell(Rowi1, 1).Text ' 本行与上一行比较的值
                    Else
                        If Rowi1 = Grid1.Rows - 1 Then ' 如果遇到最后一行则合并
                            If Rowi1 > BeginRow1 Then
                                Grid1.Range(BeginRow1, 1, Rowi1, 1).Merge()
                                Grid1.Range(BeginRow1, 1, Rowi1, 1).Alignment = AlignmentEnum.CenterTop
                                ' === 增加：合并组别后相同的列 ===
                                Dim RB As Integer = BeginRow1, itemscdx As String
                                If Grid1.Rows > rowsn + 6 Then
                                    itemscdx = Grid1.Cell(rowsn + 4, 2).Text
                                Else
                                    itemscdx = ""
                                End If

                                For Crow = BeginRow1 To Rowi1
                                    If .Cell(Crow, 2).Text <> itemscdx Then
                                        If Crow - 1 > RB Then
                                            '将该列位置与之上的单元格进行比较，如有不同则合并
                                            .Range(RB, 2, Crow - 1, 2).Merge()
                                            .Range(RB, 2, Crow - 1, 2).Alignment = AlignmentEnum.CenterCenter
                                        End If
                                        RB = Crow
                                        itemscdx = .Cell(Crow, 2).Text
                                    Else
                                        If Crow = Rowi1 Then
                                            If Crow > RB Then
                                                .Range(RB, 2, Crow, 2).Merge()
                                                .Range(RB, 2, Crow, 2).Alignment = AlignmentEnum.CenterCenter
                                            End If

                                        End If

                                    End If
                                Next

                            End If
                        End If
                    End If

                Next
            End With
            Grid1.Range(rowsn + 3, 1, Grid1.Rows - 1, Grid1.Cols - 1).SelectCells()
            Grid1.Selection.Borders(EdgeEnum.Left) = LineStyleEnum.Thin
            Grid1.Selection.Borders(EdgeEnum.Top) = LineStyleEnum.Thin
            Grid1.Selection.Borders(EdgeEnum.Right) = LineStyleEnum.Thin
            Grid1.Selection.Borders(EdgeEnum.Bottom) = LineStyleEnum.Thin
            Grid1.Selection.Borders(EdgeEnum.InsideHorizontal) = LineStyleEnum.Thin
            Grid1.Selection.Borders(EdgeEnum.InsideVertical) = LineStyleEnum.Thin



        End If


        Finally
            con.Close()
        End Try
    End Sub




End Class
End Namespace
