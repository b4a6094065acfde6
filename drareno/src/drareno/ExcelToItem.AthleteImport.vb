' Imports athletes from a user-chosen .xls workbook into the player table of an Access database
' and lists each imported row in Grid3. Button9_Click checks the header row, then for each data
' row derives a category from the column-2 cell, joins the event columns 5 to 11 into one string,
' adds a grid row and calls add_auth2. add_auth2 inserts or updates the matching player record and
' writes an outcome into column 9 of the grid's last row, so it must run right after that row is
' added.
Imports System.Data.OleDb
Imports Aspose.Cells

Namespace drareno
Partial Public Class ExcelToItem
    Inherits System.Windows.Forms.Form
    ' 运动员导入：第 2 列按性别归类（先“男”后“女”，其余为“混合”），归类值作为性别交给 add_auth2；编号随之而定。
    Private Const jsx As String = "男", dans As String = "女", txs As String = "混合"
    ''' <summary>
    ''' Codes paired by position with the three labels above; the loop copies the matching one into
    ''' jnum.
    ''' </summary>
    Private Const itemjs As String = "1", itemds As String = "2", itemtxs As String = "3"

    ''' <summary>
    ''' Signature for the lpfn callback slot in BROWSEINFO, taking a window handle, a message and
    ''' two integer arguments.
    ''' </summary>
    Private Delegate Function fbCallBack(ByVal hWnd As Integer, ByVal uMsg As Integer, ByVal lParam As Integer, ByVal lpData As Integer) As Integer

    ''' <summary>
    ''' Field order and types follow the Win32 BROWSEINFO layout, with handles and pointers held as
    ''' 32-bit Integer.
    ''' </summary>
    Private Structure BROWSEINFO
        Public hOwner As Integer
        Public pidlRoot As Integer
        Public pszDisplayName As String
        Public lpszTitle As String
        Public ulFlags As Integer
        Public lpfn As fbCallBack
        Public lParam As Integer
        Public iImage As Integer
    End Structure
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        ' The grid is cut back to its header row before the dialog opens, so earlier results are
        ' cleared even if the user cancels.
        Grid3.Rows = 1

        Grid3.Cols = 10
        Grid3.Row(0).Height = 20


        Grid3.AllowUserSort = True
        Grid3.DisplayFocusRect = False
        Grid3.ExtendLastCol = True
        Grid3.DisplayRowArrow = True
        Grid3.BoldFixedCell = False
        Grid3.Cell(0, 1).Text = "姓名"
        Grid3.Cell(0, 2).Text = "单位"

        Grid3.Cell(0, 3).Text = "性别"
        Grid3.Cell(0, 4).Text = "项目名称"
        Grid3.Cell(0, 5).Text = "组名"
        Grid3.Cell(0, 6).Text = "组别"
        Grid3.Cell(0, 7).Text = "项目类型"
        Grid3.Cell(0, 8).Text = "识别码"
        Grid3.Cell(0, 9).Text = "上传"


        Dim FILEPATH As String
        Dim Unit_name As String
        Dim Idcode, istu As String
        Dim Sex, name2, a As String


        FILEPATH = FileINEXCEL
        makedir(FILEPATH)
        Dim extfile As String
        Dim openfiledialog1 As New OpenFileDialog
        openfiledialog1.InitialDirectory = FILEPATH
        openfiledialog1.Filter = "运动会表(*.xls)|*.xls"
        ' The dialog result is not checked; cancelling leaves FileName empty, which the test below
        ' treats as nothing to import.
        openfiledialog1.ShowDialog(Me)
        extfile = openfiledialog1.FileName
        If extfile <> "" Then
            Dim excel1 As String = extfile
            Grid2.Rows = 1


            Dim xls As Workbook = New Workbook(excel1)
            Dim sheet As Worksheet = xls.Worksheets(0)
            ' The header must read 姓名, 单位, 性别, 项目名称 and 组名 in columns 0 to 4 and 项目类型 in column
            ' 12; the first mismatch shows a message and stops before any row is read.
            If sheet.Cells(0, 0).Value <> "姓名" Then
                MsgBox("第一个不是姓名格式错误 " & vbNewLine & "格式：第列必须是：姓名 第二列必须是：单位 第三列必须是：性别" & vbNewLine & "第4列必须是：项目名称" & vbNewLine & "第五列必须是：拟报名数没有填写！", MsgBoxStyle.Information, "提示")

                Exit Sub

            ElseIf sheet.Cells(0, 1).Value <> "单位" Then
                MsgBox("第二个不是单位格式错误 " & vbNewLine & "格式：第列必须是：姓名 第二列必须是：单位 第三列必须是：性别" & vbNewLine & "第4列必须是：项目名称" & vbNewLine & "第五列必须是：拟报名数没有填写！", MsgBoxStyle.Information, "提示")

                Exit Sub


            ElseIf sheet.Cells(0, 2).Value <> "性别" Then
                MsgBox("第三个不是性别格式错误 " & vbNewLine & "格式：第列必须是：姓名 第二列必须是：单位 第三列必须是：性别" & vbNewLine & "第4列必须是：项目名称" & vbNewLine & "第五列必须是：拟报名数没有填写！", MsgBoxStyle.Information, "提示")

                Exit Sub

            ElseIf sheet.Cells(0, 3).Value <> "项目名称" Then
                MsgBox("第四个不是项目名称格式错误 " & vbNewLine & "格式：第列必须是：姓名 第二列必须是：单位 第三列必须是：性别" & vbNewLine & "第4列必须是：项目名称" & vbNewLine & "第五列必须是：拟报名数没有填写！", MsgBoxStyle.Information, "提示")

                Exit Sub


            ElseIf sheet.Cells(0, 4).Value <> "组名" Then
                MsgBox("第五个不是拟报名数格式错误 " & vbNewLine & "格式：第列必须是：姓名 第二列必须是：单位 第三列必须是：性别" & vbNewLine & "第4列必须是：项目名称" & vbNewLine & "第五列必须是：拟报名数没有填写！", MsgBoxStyle.Information, "提示")

                Exit Sub


            ElseIf sheet.Cells(0, 12).Value <> "项目类型" Then
                MsgBox("第五个不是拟报名数格式错误 " & vbNewLine & "格式：第列必须是：姓名 第二列必须是：单位 第三列必须是：性别" & vbNewLine & "第4列必须是：项目名称" & vbNewLine & "第五列必须是：拟报名数没有填写！", MsgBoxStyle.Information, "提示")

                Exit Sub
            End If
            ' MaxDataRow is the zero-based index of the last row holding data, so 1 To r visits
            ' every row after the header; a header plus 30 athletes gives r = 30.
            Dim r As String = sheet.Cells.MaxDataRow


            Dim FLC As Mpross
            Dim jnum As String
            Dim X As Integer
            Dim itembm As String

            Dim Sname2 As String
            Sname2 = ""
            FLC = New Mpross
            FLC.Show(Me)
            ' The bar's maximum is r, but it only advances on rows that are actually imported.
            FLC.ProgressBar1.Maximum = r

            FLC.Label1.Text = "正在处理"



            For X = 1 To r
                ' A cell containing both characters, such as 男女, matches the first test and
                ' becomes 男 with code 1.
                If InStr(sheet.Cells(X, 2).Value, jsx) > 0 Then
                    itembm = jsx

                    jnum = itemjs

                ElseIf InStr(sheet.Cells(X, 2).Value, dans) > 0 Then
                    itembm = dans

                    jnum = itemds

                Else
                    itembm = txs

                    jnum = itemtxs
                End If

                a = ""

                ' Each non-empty cell in columns 5 to 11 is appended with a leading '*': 跳远 in
                ' column 5 and 100米 in column 7 give '*跳远*100米'.
                For kk As Integer = 5 To 11

                    If sheet.Cells(X, kk).Value <> "" Then a = a & "*" & sheet.Cells(X, kk).Value
                Next
                ' Removes that exact event text with its separator, so a row whose only event it
                ' was ends up empty and is skipped by the next test.
                a = a.Replace("*重铁克墩仰卧起坐", "")
                ' Rows with no events get no grid row and no database write.
                If a <> "" And a <> "*" Then

                    FLC.ProgressBar1.Value = X
                    name2 = Trim(sheet.Cells(X, 0).Value)
                    Unit_name = Trim(sheet.Cells(X, 1).Value)

                    Sex = Trim(sheet.Cells(X, 3).Value)
                    Idcode = Trim(sheet.Cells(X, 4).Value)
                    Dim group As String = Trim(sheet.Cells(X, 12).Value)
                    istu = Trim(sheet.Cells(X, 13).Value)
                    ' Grid text joins name, unit, category, the column-3, column-4 and event
                    ' values, then columns 12 and 13, with underscores.
                    Sname2 = name2 & "_" & Unit_name & "_" & itembm & "_" & Sex & "_" & Idcode & "_" & a & "_" & group & "_" & istu
                    Grid3.AddItem(Sname2, True)
                    ' Arguments bind by position: the category goes in as ssex, column 4 as
                    ' gpname, the event string as item, column 12 as itype, column 13 as snumber
                    ' and column 3 as the last argument.
                    add_auth2(name2, istu, itembm, Unit_name, Idcode, a, group, Sex)

                End If

            Next

            FLC.Close()
            sheet = Nothing
            xls = Nothing


        End If
    End Sub
    ''' <summary>
    ''' A player is keyed by name, sex, unit and group name: with no match a new record is inserted
    ''' and marked 已注册; with a match its 项目, 识别码, 项目类型 and 导入人 are replaced and it is marked 已补报.
    ''' </summary>
    Private Sub add_auth2(ByVal sname As String, ByVal snumber As String, ByVal ssex As String, ByVal Unit_name As String, ByVal gpname As String, ByVal item As String, ByVal itype As String, ByVal Idcode As String)
        Dim strSQLz As String
        Dim DA As OleDbDataAdapter
        ' A new connection to the database at OpenFileName is opened and closed on every call, so
        ' once per imported row.
        Dim Objcon As New OleDbConnection("Provider= Microsoft.Jet.OLEDB.4.0 ;data source=" & OpenFileName)
        Dim ds As New DataSet
        Dim ii As Integer
        Objcon.Open()
        ' For a 比赛单位 entry the unit name stands in as the name, so lookup and insert key on the
        ' unit.
        If itype = "比赛单位" Then sname = Unit_name
        ' These six values must be non-empty, while snumber and Idcode may be empty; if any of the
        ' six is missing, the grid row is marked failed and the database is untouched.
        If sname <> "" And ssex <> "" And Unit_name <> "" And gpname <> "" And item <> "" And itype <> "" Then
            DA = New OleDbDataAdapter("Select * from player where 姓名 = ? and 性别 = ? and 单位名称 = ? and 组名 = ?", Objcon)
            DA.SelectCommand.Parameters.AddWithValue("?", sname)
            DA.SelectCommand.Parameters.AddWithValue("?", ssex)
            DA.SelectCommand.Parameters.AddWithValue("?", Unit_name)
            DA.SelectCommand.Parameters.AddWithValue("?", gpname)
            ds.Clear()
            DA.Fill(ds, "weike")
            ' Count minus one is negative only when no record matches, which selects the insert
            ' branch.
            ii = ds.Tables("weike").Rows.Count - 1
            If ii < 0 Then

                ' OleDb binds '?' parameters by position, so the AddWithValue calls below must
                ' keep this column order.
                strSQLz = "INSERT INTO player ([姓名],[识别码],[单位名称],[性别],[组名],[项目],[项目类型]" & ",[导入人])" & " VALUES(?,?,?,?,?,?,?,?)"
                strSQLz = strSQLz.Replace("&nbsp;", "")
                Dim command As OleDbCommand

                command = New OleDbCommand(strSQLz, Objcon)
                command.Parameters.AddWithValue("?", sname.Replace("&nbsp;", ""))
                command.Parameters.AddWithValue("?", snumber.Replace("&nbsp;", ""))
                command.Parameters.AddWithValue("?", Unit_name.Replace("&nbsp;", ""))
                command.Parameters.AddWithValue("?", ssex.Replace("&nbsp;", ""))
                command.Parameters.AddWithValue("?", gpname.Replace("&nbsp;", ""))
                command.Parameters.AddWithValue("?", item.Replace("&nbsp;", ""))
                command.Parameters.AddWithValue("?", itype.Replace("&nbsp;", ""))
                ' If(Idcode, "") turns Nothing into an empty string before Replace is called on
                ' it.
                command.Parameters.AddWithValue("?", If(Idcode, "").Replace("&nbsp;", ""))

                command.ExecuteNonQuery()

                Grid3.Cell(Grid3.Rows - 1, 9).Text = "已注册"
            Else

                strSQLz = "update  player set [项目]=?,[识别码]=?,[项目类型]=?,[导入人]=? "

                strSQLz = strSQLz.Replace("&nbsp;", "")
                ' The WHERE values are bound after the four SET values and, unlike them, are not
                ' stripped of '&nbsp;', so they match the values used in the lookup.
                strSQLz = strSQLz + " where [姓名]=? and 性别 = ? and 单位名称 = ? and 组名 = ?"
                Dim command As OleDbCommand

                command = New OleDbCommand(strSQLz, Objcon)
                command.Parameters.AddWithValue("?", item.Replace("&nbsp;", ""))
                command.Parameters.AddWithValue("?", If(snumber, "").Replace("&nbsp;", ""))
                command.Parameters.AddWithValue("?", itype.Replace("&nbsp;", ""))
                command.Parameters.AddWithValue("?", If(Idcode, "").Replace("&nbsp;", ""))
                command.Parameters.AddWithValue("?", sname)
                command.Parameters.AddWithValue("?", ssex)
                command.Parameters.AddWithValue("?", Unit_name)
                command.Parameters.AddWithValue("?", gpname)

                command.ExecuteNonQuery()

                Grid3.Cell(Grid3.Rows - 1, 9).Text = "已补报"
            End If

        Else
            Grid3.Cell(Grid3.Rows - 1, 9).Text = "失败数据不完整"
        End If

        ds.Clear()
        Objcon.Close()

    End Sub

End Class
End Namespace
