' Builds the "项目编排表" worksheet of the shared workbook from the rows of tbSportItemName_delete. The
' query sorts by Temp1, round number and sequence number. A single pass then writes a merged unit
' heading when the group label changes and a merged term heading when the first two characters of
' the term change. Every item row is passed to WriteCell_ItemTable, which returns the next free
' row. An item missing column 8 ends the export early, and so does the registration check once
' past row 120.
Namespace drareno
Partial Public Class ItemProgamList
    Inherits System.Windows.Forms.Form
    '导出项目Excel

    '字体配置项

    Private Sub MakeCell_ItemList2()
        '获取表头字体配置
        Dim hts2 As New Aspose.Cells.Style
        ' The three styles use the form's configured fonts: hts2 for the sheet title, hts for the
        ' unit and term headings, and hts3 for body text.
        hts2.Font.Name = HeadFont
        hts2.Font.Size = HeadFontSize
        hts2.VerticalAlignment = Aspose.Cells.TextAlignmentType.Center
        hts2.HorizontalAlignment = Aspose.Cells.TextAlignmentType.Center
        hts2.Font.IsBold = isbold

        Dim sTermCode, sTermCode0, sSportItem_Code, rName, rGroupName, sGroupCode As String
        Dim da As OleDb.OleDbDataAdapter
        Dim cmd As OleDb.OleDbCommand
        Dim conn1 As OleDb.OleDbConnection
        Dim ds1 As DataSet
        Dim i As Integer, j As Integer
        Dim ExcelRW As Integer, ExcelCW As Integer, SheetNum As Integer
        Dim GroupName, GroupName0, TermName, SubItemName As String
        Dim tName As Integer
        Dim sql As String
        Dim ClassNames() As String

        '获取标题及正文字体配置
        Dim hts As New Aspose.Cells.Style
        hts.Font.Name = TitleFont
        hts.Font.Size = TitleFontsize
        hts.HorizontalAlignment = Aspose.Cells.TextAlignmentType.Center
        hts.VerticalAlignment = Aspose.Cells.TextAlignmentType.Center
        hts.Font.IsBold = False

        Dim hts3 As New Aspose.Cells.Style
        hts3.Font.Name = BodyFont
        hts3.Font.Size = BodyFontSize
        hts3.HorizontalAlignment = Aspose.Cells.TextAlignmentType.Center
        hts3.VerticalAlignment = Aspose.Cells.TextAlignmentType.Center
        hts3.Font.IsBold = False

        Dim TermIndex As Integer

        TermIndex = 0
        Dim Worksheet1 As Aspose.Cells.Worksheet
        With Me
            ' With CheckBox6 ticked, a sheet is added and the sheet at index 1 is used. SheetNum
            ' carries that index on to WriteCell_ItemTable so it writes on the same sheet.
            If .CheckBox6.Checked Then
                workbook.Worksheets.Add()
                Worksheet1 = workbook.Worksheets(1)
                SheetNum = 1
            Else
                Worksheet1 = workbook.Worksheets(0)
                SheetNum = 0
            End If
        End With
        Worksheet1.Name = "项目编排表"
        conn1 = New OleDb.OleDbConnection(ConnStr1 + ModuleMain.OpenFileName)
        ds1 = New DataSet
        Dim Pic1Path1 As String = Application.StartupPath & "\temp\lwtileft.xls"
        Dim conntile1 As New OleDb.OleDbConnection
        conntile1.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data source=" & Pic1Path1

        ' The title row spans ListRNumber columns of row 0, so the body starts at ExcelRW = 1.
        Worksheet1.Cells.Merge(0, 0, 1, ListRNumber)
        Dim Cell As Aspose.Cells.Cell
        Cell = Worksheet1.Cells(0, 0)
        Worksheet1.Cells.SetRowHeight(0, 40)
        Cell.PutValue(Sportifo & "运动会田赛及乙丙组径赛项目编排表")
        Cell.SetStyle(hts2)
        ExcelRW = 1
        ClassNames = Split(allgroupnames, ",") '将所有组名称写入数组,准备用组顺序号来定位

        conn1.Open()
        Try
        ' Adds the SportItem_SequenceNum column and copies SportItem_Code into it so the query
        ' below can sort by it. If the ALTER fails, the exception leaves the method, and Finally
        ' still closes the connection.
        sql = "alter table tbSportItemName_delete add SportItem_SequenceNum number"
        cmd = New OleDb.OleDbCommand(sql, conn1)
        cmd.ExecuteNonQuery()
        sql = "update tbSportItemName_delete set SportItem_SequenceNum=SportItem_Code"
        cmd = New OleDb.OleDbCommand(sql, conn1)
        cmd.ExecuteNonQuery()

        sql = "select * from tbSportItemName_delete order by Temp1,SportItem_RoundNum,SportItem_SequenceNum"
        ds1.Clear()
        da = New OleDb.OleDbDataAdapter(sql, conn1)
        da.Fill(ds1, "tbSportItemName_delete")

        '填入数据
        j = ds1.Tables("tbSportItemName_delete").Rows.Count - 1

        GroupName0 = "" : sTermCode0 = ""
        ' An empty result (j = -1) skips the loop and leaves only the title row. Before the loop,
        ' GroupName and TermName are seeded from the first row. The "previous" values are empty,
        ' so the first row always gets headings whenever its group label or term is non-empty.
        If j >= 0 Then
            If IsDBNull(ds1.Tables("tbSportItemName_delete").Rows(0).Item(7)) Then
                GroupName = ""
            Else
                GroupName = ds1.Tables("tbSportItemName_delete").Rows(i).Item(3) & "  " & ds1.Tables("tbSportItemName_delete").Rows(0).Item(7)
            End If
            If IsDBNull(ds1.Tables("tbSportItemName_delete").Rows(0).Item(8)) Then
                TermName = ""
            Else
                TermName = ds1.Tables("tbSportItemName_delete").Rows(0).Item(8)
            End If
            ProgressBar1.Maximum = j
            For i = 0 To j
                ProgressBar1.Value = i
                System.Windows.Forms.Application.DoEvents()
                '**************************以组为单位写入组名
                If GroupName <> GroupName0 Then
                    TermIndex = TermIndex + 1
                    Worksheet1.Cells.Merge(ExcelRW, 0, 1, ListRNumber)
                    Cell = Worksheet1.Cells(ExcelRW, 0)
                    Worksheet1.Cells.SetRowHeight(ExcelRW, 20)
                    Cell.PutValue("第" & TermIndex & "单元  " & GroupName)
                    Cell.SetStyle(hts)
                    ExcelRW = ExcelRW + 1
                    ExcelCW = 0
                End If
                '****************************************
                If Strings.Left(TermName, 2) <> Strings.Left(sTermCode0, 2) Then
                    Worksheet1.Cells.Merge(ExcelRW, 0, 1, ListRNumber)
                    Cell = Worksheet1.Cells(ExcelRW, 0)
                    Worksheet1.Cells.SetRowHeight(ExcelRW, 20)
                    Cell.PutValue(TermName)
                    Cell.SetStyle(hts)
                    ExcelRW = ExcelRW + 1
                    ExcelCW = 0
                End If
                sSportItem_Code = ds1.Tables("tbSportItemName_delete").Rows(i).Item(2)
                rName = ds1.Tables("tbSportItemName_delete").Rows(i).Item(0)
                rGroupName = ds1.Tables("tbSportItemName_delete").Rows(i).Item(1)
                ' A row with no column 8 shows the message and stops. Rows already written stay in
                ' the sheet.
                If IsDBNull(ds1.Tables("tbSportItemName_delete").Rows(i).Item(8)) Then
                    MsgBox("存在项目未设置分组！", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "系统提示")
                    Exit Sub
                End If
                sTermCode = ds1.Tables("tbSportItemName_delete").Rows(i).Item(8)
                ' For a term code containing "-" and a group name containing "组", the text before
                ' "组" is kept. For example, "男子甲组" becomes "男子甲". Otherwise the group name is used
                ' whole.
                If InStr(sTermCode, "-") > 0 AndAlso InStr(rGroupName, "组") > 0 Then
                    sGroupCode = Strings.Left(rGroupName, InStr(rGroupName, "组") - 1)
                Else
                    sGroupCode = rGroupName
                End If
                tName = getItemLQMC(rName, sGroupCode)
                ExcelCW = ExcelCW + 1
                SubItemName = IIf(IsDBNull(ds1.Tables("tbSportItemName_delete").Rows(i).Item(9)), "", ds1.Tables("tbSportItemName_delete").Rows(i).Item(9))
                ' ExcelCW & "名" labels the item with its position in the current section, e.g.
                ' "3名". The returned value becomes the next row to write.
                ExcelRW = WriteCell_ItemTable(rName, rGroupName, sSportItem_Code, sTermCode, ExcelCW & "名", ExcelRW, SheetNum, SubItemName)

                ' NT888 chooses which MD5 helper is checked against RegUserCode. When the code
                ' does not match and output has passed row 120, a 40-high notice row is written
                ' and the export stops.
                If NT888 = True Then
                    If RegUserCode <> MD5.GetCode(RegUnit, RegUsername) And ExcelRW > 120 Then
                        Worksheet1.Cells.Merge(ExcelRW, 0, 1, ListRNumber)
                        Cell = Worksheet1.Cells(ExcelRW, 0)
                        Worksheet1.Cells.SetRowHeight(ExcelRW, 40)
                        Cell.PutValue("具体信息请看软件演示，此为免费软件，需要详细参赛人员信息及成绩学分等管理的单位需要到财务处交纳注册费，获取相应的管理软件。1千人注册费5800元，2千人注册费11700元，3千人注册费17500元，4千人以上及学校，资助团体如果需要可以打电话或发送邮件询问（QQ：10000000）!")
                        Cell.SetStyle(hts)
                        Exit Sub
                    End If
                Else
                    If RegUserCode <> MD5.GetCode32(RegUnit, RegUsername) And ExcelRW > 120 Then
                        Worksheet1.Cells.Merge(ExcelRW, 0, 1, ListRNumber)
                        Cell = Worksheet1.Cells(ExcelRW, 0)
                        Worksheet1.Cells.SetRowHeight(ExcelRW, 40)
                        Cell.PutValue("具体信息请看软件演示，此为免费软件，需要详细参赛人员信息及成绩学分等管理的单位需要到财务处交纳注册费，获取相应的管理软件。1千人注册费5800元，2千人注册费11700元，3千人注册费17500元，4千人以上及学校，资助团体如果需要可以打电话或发送邮件询问（QQ：10000000）!")
                        Cell.SetStyle(hts)
                        Exit Sub
                    End If
                End If

                ' After each row except the last, the current row's group label and term become
                ' the "previous" values, and the next row's become the current ones. The heading
                ' tests at the top of the loop therefore fire exactly at transitions between
                ' consecutive rows.
                If i < j Then
                    If IsDBNull(ds1.Tables("tbSportItemName_delete").Rows(i).Item(7)) Then
                        GroupName0 = ""
                    Else
                        GroupName0 = ds1.Tables("tbSportItemName_delete").Rows(i).Item(3) & "  " & ds1.Tables("tbSportItemName_delete").Rows(i).Item(7)
                    End If
                    If IsDBNull(ds1.Tables("tbSportItemName_delete").Rows(i + 1).Item(7)) Then
                        GroupName = ""
                    Else
                        GroupName = ds1.Tables("tbSportItemName_delete").Rows(i + 1).Item(3) & "  " & ds1.Tables("tbSportItemName_delete").Rows(i + 1).Item(7)
                    End If
                    If IsDBNull(ds1.Tables("tbSportItemName_delete").Rows(i).Item(8)) Then
                        sTermCode0 = ""
                    Else
                        sTermCode0 = ds1.Tables("tbSportItemName_delete").Rows(i).Item(8)
                    End If
                    If IsDBNull(ds1.Tables("tbSportItemName_delete").Rows(i + 1).Item(8)) Then
                        TermName = ""
                    Else
                        TermName = ds1.Tables("tbSportItemName_delete").Rows(i + 1).Item(8)
                    End If
                End If
            Next
        End If
        Finally
            ' The connection is closed on every exit path, including the early Exit Sub returns
            ' and any exception.
            conn1.Close()
        End Try

    End Sub
End Class
End Namespace
