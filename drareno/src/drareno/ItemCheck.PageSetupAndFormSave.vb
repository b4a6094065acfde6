' Lets the user edit print page settings for Grid1 and saves parts of a grid's layout to a
' database. The page-setup handler loads saved settings from sports.ini into Grid1.PageSetup,
' shows the page setup dialog, then writes the results back to the same file and updates
' all_A4_px. The save handler picks the save routine from the selected tab. saveM2 packs the
' chosen grid's column widths, row heights and the getcellstr and getcellmer results into strings,
' then inserts or updates a form_model row in sports.mdb keyed by the tab name.
Imports System.Data.OleDb
Imports System.IO

Namespace drareno
Partial Public Class ItemCheck
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Caption used for every message box in this file.
    ''' </summary>
    Private Const Msg_title As String = "提示"

    ''' <summary>
    ''' Works only when CheckBox1 is checked; otherwise it shows a prompt and nothing is read or
    ''' written.
    ''' </summary>
    Private Sub Button6_Click(sender As System.Object, e As System.EventArgs) Handles Button6.Click, mnuPageSetup.Click
        Dim paper_name As String
        Dim paper_width As Integer
        Dim paper_height As Integer
        Dim marginLeft, marginTop, marginRight, marginBottom As Single
        Dim printTitle1, printTitle2 As String

        If CheckBox1.Checked Then
            Dim strFile As String = Application.StartupPath & "\sports.ini"
            ' Each value falls back to the given default when the key is absent, so a first run
            ' starts at 827 by 1169 with margins of 3, 3, 2.5 and 2.5.
            paper_name = GetINI("printSetting", "paper_name", "", strFile)
            paper_width = GetINI("printSetting", "paper_width", 827, strFile)
            paper_height = GetINI("printSetting", "paper_height", 1169, strFile)
            marginBottom = GetINI("printSetting", "marginBottom", 3, strFile)
            marginTop = GetINI("printSetting", "marginTop", 3, strFile)
            marginLeft = GetINI("printSetting", "marginLeft", 2.5, strFile)
            marginRight = GetINI("printSetting", "marginRight", 2.5, strFile)
            printTitle1 = GetINI("printSetting", "printTitle1", "", strFile)
            printTitle2 = GetINI("printSetting", "printTitle2", "", strFile)

            Grid1.PageSetup.PaperSize = New System.Drawing.Printing.PaperSize(paper_name, paper_width, paper_height)
            Grid1.PageSetup.BottomMargin = marginBottom
            Grid1.PageSetup.TopMargin = marginTop
            Grid1.PageSetup.LeftMargin = marginLeft
            Grid1.PageSetup.RightMargin = marginRight
            ' Empty saved titles leave Grid1's current header and footer unchanged instead of
            ' blanking them.
            If printTitle1 <> "" Then
                Grid1.PageSetup.CenterHeader = printTitle1
            End If
            If printTitle2 <> "" Then
                Grid1.PageSetup.CenterFooter = printTitle2
            End If
            ' The dialog's return value is not checked, so whatever PageSetup holds afterwards is
            ' read back and saved.
            Grid1.ShowPageSetupDialog()

            paper_name = Grid1.PageSetup.PaperSize.PaperName
            paper_width = Grid1.PageSetup.PaperSize.Width
            paper_height = Grid1.PageSetup.PaperSize.Height
            marginBottom = Grid1.PageSetup.BottomMargin
            marginTop = Grid1.PageSetup.TopMargin
            marginLeft = Grid1.PageSetup.LeftMargin
            marginRight = Grid1.PageSetup.RightMargin
            printTitle1 = Grid1.PageSetup.CenterHeader
            ' Turns the current group name, item name and sequence into placeholder tokens, so the
            ' saved header works as a template rather than fixed text. The resource text and both
            ' tab names all become "$time". Only the header is converted; the footer is saved as
            ' typed.
            If GroupName <> "" Then printTitle1 = printTitle1.Replace(GroupName, "$unit_name")
            If ItemName <> "" Then printTitle1 = printTitle1.Replace(ItemName, "$finance_item")
            If ItemSequence <> "" Then printTitle1 = printTitle1.Replace(ItemSequence, "$sequence_name")
            printTitle1 = printTitle1.Replace(My.Resources.delda_day, "$time")
            printTitle1 = printTitle1.Replace("项目核实核准和认定", "$time")
            printTitle1 = printTitle1.Replace("项目核发", "$time")
            printTitle2 = Grid1.PageSetup.CenterFooter

            WriteINI("printSetting", "paper_name", paper_name, strFile)
            WriteINI("printSetting", "paper_width", paper_width, strFile)
            WriteINI("printSetting", "paper_height", paper_height, strFile)
            WriteINI("printSetting", "marginBottom", marginBottom, strFile)
            WriteINI("printSetting", "marginTop", marginTop, strFile)
            WriteINI("printSetting", "marginLeft", marginLeft, strFile)
            WriteINI("printSetting", "marginRight", marginRight, strFile)
            WriteINI("printSetting", "marginLeft", marginLeft, strFile)
            WriteINI("printSetting", "marginRight", marginRight, strFile)
            WriteINI("printSetting", "printTitle1", printTitle1, strFile)
            WriteINI("printSetting", "printTitle2", printTitle2, strFile)

            '打印文字可写入的空间(像素)
            all_A4_px = paper_height - (marginBottom + marginTop + 1.5) * 39.3602693602694

        Else
            MsgBox("请先设置打印程序！", MsgBoxStyle.Information, Msg_title)
            Exit Sub
        End If
    End Sub

    Private Sub savemobelTool_Click(sender As System.Object, e As System.EventArgs) Handles Toolsave.Click, savemobelTool.Click
        ' Only tabs 1 to 3 are handled; any other selected index saves nothing.
        If TabControl1.SelectedIndex = 1 Then
            saveM1()
        ElseIf TabControl1.SelectedIndex = 2 Then
            saveM2("项目核实核准和认定")
        ElseIf TabControl1.SelectedIndex = 3 Then
            saveM2("项目核发")
        End If
    End Sub

    ''' <summary>
    ''' The tab name is both the grid selector and the form_model key. The first tab name selects
    ''' Grid3, and any other value selects Grid4.
    ''' </summary>
    Private Sub saveM2(tab_name As String)
        Dim Grid_Obj As FlexCell.Grid
        If tab_name = "项目核实核准和认定" Then
            Grid_Obj = Grid3
        Else
            Grid_Obj = Grid4
        End If

        Dim table_name As String = tab_name
        ' Starts with a quote character, and each column from 1 up adds another quote plus its
        ' width. For widths 80 and 60 the result is ""80"60.
        Dim s_width As String = Chr(34)
        ' Grids with fewer than five columns stop here, before anything is built or opened.
        If Grid_Obj.Cols < 5 Then
            MsgBox("没有数据！", MsgBoxStyle.Information, Msg_title)
            Exit Sub
        End If
        For aa As Integer = 1 To Grid_Obj.Cols - 1
            s_width = s_width & Chr(34) & Grid_Obj.Column(aa).Width
        Next
        s_width = Replace(s_width, "", "", 1)

        Dim i As Integer = 1
        Dim j As Integer = Grid_Obj.Rows - 1
        Dim sql_all As String = Chr(34)
        ' Row heights are packed in the same quoted form as the column widths, from row 1 to the
        ' last row.
        For aa As Integer = 1 To j
            sql_all = sql_all & Chr(34) & Grid_Obj.Row(aa).Height
        Next
        sql_all = Replace(sql_all, "", "", 1)
        ' Compares the last row index with 1, so a grid with fewer than four rows is rejected. For
        ' example, Rows = 3 gives j = 2 and 2 − 1 = 1, which is below 2. The height string has
        ' already been built by this point.
        If j - i < 2 Then
            MsgBox("模板没有数据！", MsgBoxStyle.Information, Msg_title)
            Exit Sub
        End If

        Dim param As String = getcellstr(i, j, Grid_Obj)
        Dim f_mer As String = getcellmer(i, j, Grid_Obj)
        Dim sql, f_color, f_sec_acup, f_third_acup, f_colorn, f_colorv, f_third_col As String
        ' These six fields are always saved as empty strings here.
        f_color = "" : f_sec_acup = "" : f_third_acup = "" : f_colorn = "" : f_colorv = "" : f_third_col = ""

        '连接数据后台
        Dim strFile As String = Application.StartupPath & "\sports.mdb"
        If Not File.Exists(strFile) Then
            MsgBox("必须文件sports.mdb不存在,请检查!", MsgBoxStyle.Critical, Msg_title)
            Exit Sub
        End If

        Dim conn As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strFile)
        Dim modelSet As DataSet = New DataSet()
        conn.Open()

        Dim dataAdapterExistingData As OleDbDataAdapter = New OleDbDataAdapter("SELECT select_value FROM form_model WHERE name=?", conn)
        dataAdapterExistingData.SelectCommand.Parameters.AddWithValue("?", table_name)
        ' If the lookup fails, the connection is closed before the error is passed on to the
        ' caller.
        Try
            dataAdapterExistingData.Fill(modelSet, "form_model")
        Catch
            conn.Close()
            Throw
        End Try
        Dim sqlValues As String()
        Dim s_num As Integer = modelSet.Tables("form_model").Rows.Count
        ' An existing row for this name is updated, and otherwise a new one is inserted. Either
        ' way there is one value for each "?".
        If s_num > 0 Then
            sql = "update form_model set s_colume=?,s_width=?,s_height=?,col_name=?,col_color=?,col_first_name=?,col_seed_name=?,col_third_name=?,col_first_col=?,col_seed_col=?,col_third_col=? where name=?"
            sqlValues = New String() {table_name, s_width, sql_all, param, f_mer, f_color, f_sec_acup, f_third_acup, f_colorn, f_colorv, f_third_col, table_name}
        Else
            sql = "insert into form_model(name,s_colume,s_width,s_height,col_name,col_color,col_first_name,col_seed_name,col_third_name,col_first_col,col_seed_col) values(?,?,?,?,?,?,?,?,?,?,?)"
            sqlValues = New String() {table_name, s_width, sql_all, param, f_mer, f_color, f_sec_acup, f_third_acup, f_colorn, f_colorv, f_third_col}
        End If

        Try
            Dim sqlComm As OleDbCommand = New OleDbCommand(sql, conn)
            ' OleDb binds "?" parameters by position, not by name, so the order of sqlValues must
            ' match the order of placeholders in sql exactly.
            For Each sqlValue As String In sqlValues
                sqlComm.Parameters.AddWithValue("?", sqlValue)
            Next
            sqlComm.ExecuteNonQuery()
            sqlComm = Nothing
            MsgBox(table_name & "保存成功！", MsgBoxStyle.Information, Msg_title)
        Catch ex As Exception
            MsgBox(table_name & "保存失败！", MsgBoxStyle.Information, Msg_title)
        End Try
        conn.Close()
    End Sub

End Class
End Namespace
