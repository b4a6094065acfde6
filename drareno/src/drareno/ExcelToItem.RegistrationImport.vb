' Builds blank spreadsheet templates and imports registration rows from an .xls sheet into an
' Access database through OLE DB. The two template buttons put headers in row 1 of a grid, give
' row 0 zero height, export the grid, and then reset it to a header-only display layout. The
' import button checks the sheet's first-row headers. For each data row it derives a sex label and
' an event list, appends a row to Grid2 and calls add_auth, which inserts or updates the matching
' c_player record and writes the outcome into that same grid row. Grid2 serves both template
' export and import display, so each handler resets its rows and columns first.
Imports Aspose.Cells
Imports System.Data.OleDb
Namespace drareno
Partial Public Class ExcelToItem
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Grid2 As FlexCell.Grid
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Grid3 As FlexCell.Grid

    Private Sub Cancel_Button_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click, Button5.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        SaveFileDialog.InitialDirectory = System.IO.Directory.GetCurrentDirectory()
        SaveFileDialog.Filter = "逗号分隔文件(*.CSV)|*.CSV"
        SaveFileDialog.FileName = "登记表导入模板"
        Dim dr As DialogResult = SaveFileDialog.ShowDialog(Me)
        Dim path As String

        ' A cancelled dialog leaves path empty, which skips the export below, but the grid is
        ' still reset afterwards.
        If dr = Windows.Forms.DialogResult.OK Then
            path = SaveFileDialog.FileName
        Else
            path = ""
        End If
        ' With two rows, row 1 holds the template headers in columns 1 to 5, while row 0 is given
        ' zero height before the export.
        Grid2.Rows = 2
        Grid2.Cols = 7

        Grid2.Cell(1, 1).Text = "姓名"
        Grid2.Cell(1, 2).Text = "性别"
        Grid2.Cell(1, 3).Text = "单位名称"
        Grid2.Cell(1, 4).Text = "身份证号码"
        Grid2.Cell(1, 5).Text = "报名组别"

        Grid2.Row(0).Height = 0
        If path <> "" Then
            If Grid2.ExportToExcel(path, False, False) = True Then
                MsgBox("文件保存完毕", vbInformation, "提示")
            Else
                MsgBox("文件保存出错，可能是文件名不合法或文件被其他程序使用", MsgBoxStyle.Exclamation, "提示")
            End If
        End If


        ' This restores the one-row display layout with headers in row 0, and it runs whether or
        ' not a file was saved.
        Grid2.Rows = 1
        Grid2.Cols = 7

        Grid2.Row(0).Height = 20
        Grid2.AllowUserSort = True
        Grid2.DisplayFocusRect = False
        Grid2.ExtendLastCol = True
        Grid2.DisplayRowArrow = True
        Grid2.BoldFixedCell = False

        Grid2.Cell(0, 1).Text = "姓名"
        Grid2.Cell(0, 2).Text = "性别"
        Grid2.Cell(0, 3).Text = "单位名称"
        Grid2.Cell(0, 4).Text = "身份证号码"
        Grid2.Cell(0, 5).Text = "报名组别"
    End Sub

   

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        ' Column 6 shows the event list and column 7 the status that add_auth writes, so Cols must
        ' stay 8 for index 7 to exist.
        Grid2.Rows = 1
        Grid2.Cols = 8

        Grid2.Row(0).Height = 20
        Grid2.AllowUserSort = True
        Grid2.DisplayFocusRect = False
        Grid2.ExtendLastCol = True
        Grid2.DisplayRowArrow = True
        Grid2.BoldFixedCell = False

        Grid2.Cell(0, 1).Text = "姓名"
        Grid2.Cell(0, 2).Text = "性别"
        Grid2.Cell(0, 3).Text = "单位名称"
        Grid2.Cell(0, 4).Text = "身份证号码"
        Grid2.Cell(0, 5).Text = "报名组别"
        Grid2.Cell(0, 6).Text = "项目编号"
        Grid2.Cell(0, 7).Text = "导入状态"
        Dim srchr As String
        Dim openfile As String
        Dim filesavename As String
        srchr = FileINEXCEL
        makedir(srchr)
        Dim fileDialog As New OpenFileDialog
        fileDialog.InitialDirectory = srchr
        fileDialog.Filter = "xls文件(*.xls)|*.xls"
        ' The dialog result is not checked; a cancel leaves FileName as an empty string, which the
        ' test below treats as no file chosen.
        fileDialog.ShowDialog(Me)

        openfile = fileDialog.FileName
        Dim i As Integer
        Dim salllist As String

        Dim sproids As String
        Dim sex As String
        If openfile <> "" Then
            filesavename = openfile
            ' This clears rows from any earlier import, keeping only the header row.
            Grid2.Rows = 1
            Dim wb As New Aspose.Cells.Workbook(filesavename)
            ' 获取第一张工作表
            Dim ws As Aspose.Cells.Worksheet = wb.Worksheets.Item(0)
            '第一行姓名,性别，单位名称，身份证号码，报名组别(项目编号), 第二行起为数据
            If ws.Cells(0, 0).Value <> "姓名" Then
                MsgBox("文件名或格式错误，第一列不是姓名应该是'姓名'", MsgBoxStyle.Information, "提示")
            ElseIf ws.Cells(0, 1).Value <> "性别" Then
                MsgBox("文件名或格式错误，第二列不是性别应该是'性别'", MsgBoxStyle.Information, "提示")
            ElseIf ws.Cells(0, 2).Value <> "单位名称" Then
                MsgBox("文件名或格式错误，第三列不是单位名称应该是'单位名称'", MsgBoxStyle.Information, "提示")
            ElseIf ws.Cells(0, 3).Value <> "身份证号码" Then
                MsgBox("文件名或格式错误，第四列不是身份证号码应该是'身份证号码'", MsgBoxStyle.Information, "提示")
            ElseIf ws.Cells(0, 4).Value <> "报名组别" Then
                MsgBox("文件名或格式错误，第五列不是报名组别应该是'报名组别'", MsgBoxStyle.Information, "提示")
            Else
                Dim R As String
                ' MaxDataRow is the zero-based index of the last row with data. A header plus
                ' three data rows gives 3, so the loop reads rows 1 to 3 and the progress bar ends
                ' at its maximum. A header-only sheet gives 0 and no iterations.
                Dim sloops As String = ws.Cells.MaxDataRow
                Dim litem As String = ""
                Dim dlg As Mpross = New Mpross
                dlg.Show(Me)
                dlg.ProgressBar1.Maximum = sloops
                dlg.Label1.Text = "正在进行导入，共需导入"
                For i = 1 To sloops
                    ' The sex is matched against the second column (index 1). "男子" is tested
                    ' before "女子", and any other text, including an empty cell, becomes "男女混合".
                    If InStr(CStr(ws.Cells(i, 1).Value), "男子") > 0 Then
                        R = "男子"
                        sex = "男子"
                    ElseIf InStr(CStr(ws.Cells(i, 1).Value), "女子") > 0 Then
                        R = "女子"
                        sex = "女子"
                    Else
                        R = "男女混合"
                        sex = "男女混合"

                    End If
                    ' The normalized sex and the group text from sheet column 4 go to getsexgroup.
                    ' Its result passes through get_all_item to give the event list that is shown
                    ' in the grid and passed to add_auth as item.
                    sproids = getsexgroup(sex, ws.Cells(i, 4).Value)
                    salllist = get_all_item(sproids)
                    dlg.ProgressBar1.Value = i

                    ' The tab-separated fields fill the grid columns in order: name, sex,
                    ' columns 2, 3 and 4, then the event list. Keep this order in step with the
                    ' row 0 headers set above.
                    litem = ws.Cells(i, 0).Value & Chr(9) & R & Chr(9)
                    litem = litem & ws.Cells(i, 2).Value & Chr(9) & ws.Cells(i, 3).Value & Chr(9)
                    litem = litem & ws.Cells(i, 4).Value & Chr(9) & salllist

                    Grid2.AddItem(litem, True)
                    ' This must follow AddItem, because add_auth writes its status into the last
                    ' grid row. Arguments are positional: sheet columns 0, 1, 2, 4 and 3 go to
                    ' sname, ssex, Unit_name, ISname and Idcode.
                    add_auth(ws.Cells(i, 0).Value, ws.Cells(i, 1).Value, ws.Cells(i, 2).Value, ws.Cells(i, 4).Value, ws.Cells(i, 3).Value, salllist)
                Next
                ' The progress dialog stays open for the whole loop and is closed only after the
                ' last row is processed.
                dlg.Close()
            End If
            ws = Nothing
            wb = Nothing

        End If
    End Sub

    ''' <summary>
    ''' Looks up c_player rows that match all four of name, sex, unit name and ISname. With no
    ''' match, it inserts a row with item as cp_auth, Item_id fixed to 'Chinese', and the ID code.
    ''' Otherwise, it updates cp_auth and cp_id_code on every matching row. Each call opens and
    ''' closes its own connection to the database named by OpenFileName, and writes its result into
    ''' column 7 of Grid2's last row.
    ''' </summary>
    Private Sub add_auth(ByVal sname As String, ByVal ssex As String, ByVal Unit_name As String, _
                         ByVal ISname As String, ByVal Idcode As String, ByVal item As String)

        Dim COMMANDTEXT As String

        Dim DBCONN As OleDbConnection
        DBCONN = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Persist Security Info=False;Data Source=" + OpenFileName)
        Dim DASS As OleDbDataAdapter
        Dim TABLE As DataSet
        TABLE = New DataSet()
        Dim tmprows As Integer
        DBCONN.Open()

        Dim CMD As OleDbCommand

        DASS = New OleDbDataAdapter("select * from c_player where cp_name=? and cp_sex=? and cp_Unit_Name=? and cp_ISname=?", DBCONN)
        ' OLE DB binds ? placeholders by position, not by name, so these four values must follow
        ' the order of the WHERE clause. If(x, "") turns Nothing into an empty string.
        DASS.SelectCommand.Parameters.AddWithValue("?", If(sname, ""))
        DASS.SelectCommand.Parameters.AddWithValue("?", If(ssex, ""))
        DASS.SelectCommand.Parameters.AddWithValue("?", If(Unit_name, ""))
        DASS.SelectCommand.Parameters.AddWithValue("?", If(ISname, ""))

        TABLE.Clear()
        DASS.Fill(TABLE, "rock")
        ' Count minus one is negative only when nothing matched; for example, 0 rows gives -1 and
        ' takes the insert branch.
        tmprows = TABLE.Tables("rock").Rows.Count - 1
        If tmprows < 0 Then
            ' Seven columns are filled from six parameters because Item_id is a literal, so the
            ' parameter order must skip that column.
            COMMANDTEXT = "insert into c_player(cp_name,cp_sex,cp_Unit_Name,cp_ISname,cp_auth,Item_id,cp_id_code) values (?,?,?,?,?,'Chinese',?)"
            CMD = New OleDbCommand(COMMANDTEXT, DBCONN)
            CMD.Parameters.AddWithValue("?", If(sname, ""))
            CMD.Parameters.AddWithValue("?", If(ssex, ""))
            CMD.Parameters.AddWithValue("?", If(Unit_name, ""))
            CMD.Parameters.AddWithValue("?", If(ISname, ""))
            CMD.Parameters.AddWithValue("?", If(item, ""))
            CMD.Parameters.AddWithValue("?", If(Idcode, ""))
            CMD.ExecuteNonQuery()
            Grid2.Cell(Grid2.Rows - 1, 7).Text = "新增加"
        Else
            ' The three SET values come first and the four WHERE keys follow, matching the
            ' placeholder order. cp_ISname is set to the same value it is matched on, so it keeps
            ' its value.
            COMMANDTEXT = "update c_player set cp_auth=?, cp_ISname=?,cp_id_code=? where cp_name=? and cp_sex=? and cp_Unit_Name=? and cp_ISname=?"
            CMD = New OleDbCommand(COMMANDTEXT, DBCONN)
            CMD.Parameters.AddWithValue("?", If(item, ""))
            CMD.Parameters.AddWithValue("?", If(ISname, ""))
            CMD.Parameters.AddWithValue("?", If(Idcode, ""))
            CMD.Parameters.AddWithValue("?", If(sname, ""))
            CMD.Parameters.AddWithValue("?", If(ssex, ""))
            CMD.Parameters.AddWithValue("?", If(Unit_name, ""))
            CMD.Parameters.AddWithValue("?", If(ISname, ""))
            CMD.ExecuteNonQuery()
            Grid2.Cell(Grid2.Rows - 1, 7).Text = "更新"
        End If
        TABLE.Clear()
        DBCONN.Close()
    End Sub


    ''' <summary>
    ''' Exports a 14-field athlete template from Grid3, then resets Grid3 to a display layout with
    ''' only eight of those headings. In the display, the birthday heading is relabelled.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        SaveFileDialog.InitialDirectory = System.IO.Directory.GetCurrentDirectory()
        SaveFileDialog.Filter = "逗号分隔文件(*.CSV)|*.CSV"
        SaveFileDialog.FileName = "运动员数据导入模板"
        Dim dr As DialogResult = SaveFileDialog.ShowDialog(Me)
        Dim path As String

        If dr = Windows.Forms.DialogResult.OK Then
            path = SaveFileDialog.FileName
        Else
            path = ""
        End If
        Grid3.Rows = 2 '标题行两行
        Grid3.Cols = 15
        Grid3.Cell(1, 1).Text = "姓名"
        Grid3.Cell(1, 2).Text = "性别"
        Grid3.Cell(1, 3).Text = "单位名称"
        Grid3.Cell(1, 4).Text = "身份证号码"
        Grid3.Cell(1, 5).Text = "民族"

        ' The heading text itself shows users the expected year-month-day date format.
        Grid3.Cell(1, 6).Text = "生日(格式为1993-01-10)"
        Grid3.Cell(1, 7).Text = "毕业院校"
        Grid3.Cell(1, 8).Text = "专业"
        Grid3.Cell(1, 9).Text = "就业状态"
        Grid3.Cell(1, 10).Text = "就业类型"
        Grid3.Cell(1, 11).Text = "就业单位"
        Grid3.Cell(1, 12).Text = "就业地区"
        Grid3.Cell(1, 13).Text = "手机号码"
        Grid3.Cell(1, 14).Text = "所在城市"
        Grid3.Row(0).Height = 0
        If path <> "" Then
            If Grid3.ExportToExcel(path, False, False) = True Then
                MsgBox("文件保存完毕", vbInformation, "提示")
            Else
                MsgBox("文件保存出错，可能是文件名不合法或文件被其他程序使用", MsgBoxStyle.Exclamation, "提示")
            End If
        End If

        ' The display layout uses Cols = 9, so its headers in columns 1 to 8 do not line up with
        ' the template's 14 columns after column 5.
        Grid3.Rows = 1
        Grid3.Cols = 9

        Grid3.Row(0).Height = 20
        Grid3.AllowUserSort = True
        Grid3.DisplayFocusRect = False
        Grid3.ExtendLastCol = True
        Grid3.DisplayRowArrow = True
        Grid3.BoldFixedCell = False

        Grid3.Cell(0, 1).Text = "姓名"
        Grid3.Cell(0, 2).Text = "性别"
        Grid3.Cell(0, 3).Text = "单位名称"
        Grid3.Cell(0, 4).Text = "身份证号码"
        Grid3.Cell(0, 5).Text = "民族"

        Grid3.Cell(0, 6).Text = "出生年月"
        Grid3.Cell(0, 7).Text = "手机号码"
        Grid3.Cell(0, 8).Text = "所在城市"
    End Sub

End Class
End Namespace
