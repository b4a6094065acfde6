Imports System.Data.OleDb

Namespace drareno

Partial Module ModuleMain
    ''' <summary>
    ''' Jet connection string up to the database path: callers append the file name
    ''' (pConnectionString &amp; OpenFileName).
    ''' </summary>
    Public Const pConnectionString As String = ConnStr1
End Module

Partial Public Class time_view
    Inherits System.Windows.Forms.Form

    ' Both are followed by OpenFileName in the connection strings of this form.
    Private Const re_dbpath As String = ModuleMain.pConnectionString
    Private Const OLEDBcon As String = ModuleMain.pConnectionString

    ''' <summary>Title of this form's message boxes.</summary>
    Private ReadOnly Property soft_name() As String
        Get
            Return Sportifo
        End Get
    End Property

    ''' <summary>
    ''' True when no cell from (r1, c1) to (r2, c2) holds text, i.e. the range holds no booking.
    ''' </summary>
    Private Function Isemptytable(ByVal r1 As Integer, ByVal c1 As Integer, ByVal r2 As Integer, ByVal c2 As Integer) As Boolean
        For r As Integer = r1 To r2
            For c As Integer = c1 To c2
                If Grid1.Cell(r, c).Text <> "" Then Return False
            Next
        Next
        Return True
    End Function

    ''' <summary>
    ''' True when the range holds exactly one booking starting at its first cell: (r1, c1) has text
    ''' and every other cell is empty (the rest of that booking's merged span).
    ''' </summary>
    Private Function IsOneselecTtable(ByVal r1 As Integer, ByVal c1 As Integer, ByVal r2 As Integer, ByVal c2 As Integer) As Boolean
        If Grid1.Cell(r1, c1).Text = "" Then Return False
        For r As Integer = r1 To r2
            For c As Integer = c1 To c2
                If (r <> r1 Or c <> c1) And Grid1.Cell(r, c).Text <> "" Then Return False
            Next
        Next
        Return True
    End Function

    ''' <summary>
    ''' End time of the booking that starts at (row, col): the end of the last time slot of its
    ''' merged span (the empty merged cells after it). An empty cell gives the end of its own slot.
    ''' </summary>
    Private Function now_endtimg(ByVal row As Integer, ByVal col As Integer) As String
        Dim last As Integer = col
        If Grid1.Cell(row, col).Text <> "" Then
            Do While last + 1 <= Grid1.Cols - 1 AndAlso Grid1.Cell(row, last + 1).MergeCell AndAlso Grid1.Cell(row, last + 1).Text = ""
                last = last + 1
            Loop
        End If
        Return time_class.timeaddminute(Grid1.Cell(0, last).Text, timeJG)
    End Function

    ''' <summary>
    ''' Fills Item_list's lists with the 订单总表 rows not yet placed (具体时间 empty). The combo
    ''' list (Grid1) gets group, item, content and the item's minutes from T_Item.i_Timecost, the
    ''' columns that Item_list.setItemSQ reads; the track list (Grid2) gets each item and content
    ''' pair once.
    ''' </summary>
    Private Sub grid_db_list()
        Dim conn As New OleDbConnection(re_dbpath & OpenFileName)
        Dim ds As New DataSet
        Dim da As OleDbDataAdapter
        conn.Open()
        da = New OleDbDataAdapter("SELECT G_name, I_name, i_Timecost FROM T_Item", conn)
        da.Fill(ds, "T_Item")
        da = New OleDbDataAdapter("SELECT [组名], [项目], [内容] FROM [订单总表] WHERE [具体时间] Is Null Or [具体时间] = ''", conn)
        da.Fill(ds, "订单总表")
        conn.Close()

        Dim cost As New Dictionary(Of String, String)
        For Each r As DataRow In ds.Tables("T_Item").Rows
            If Not IsDBNull(r(2)) And Not cost.ContainsKey(r(0) & vbTab & r(1)) Then cost.Add(r(0) & vbTab & r(1), r(2))
        Next

        Dim pairs As New List(Of String)
        Dim minutes As String
        Item_list.Grid1.Rows = 1
        Item_list.Grid1.Cols = 5
        Item_list.Grid1.Cell(0, 1).Text = "组别"
        Item_list.Grid1.Cell(0, 2).Text = "项目"
        Item_list.Grid1.Cell(0, 3).Text = "内容"
        Item_list.Grid1.Cell(0, 4).Text = "分钟"
        Item_list.Grid2.Rows = 1
        Item_list.Grid2.Cols = 3
        Item_list.Grid2.Cell(0, 1).Text = "项目"
        Item_list.Grid2.Cell(0, 2).Text = "内容"
        For Each r As DataRow In ds.Tables("订单总表").Rows
            minutes = ""
            cost.TryGetValue(r(0) & vbTab & r(1), minutes)
            Item_list.Grid1.AddItem(r(0) & vbTab & r(1) & vbTab & r(2) & vbTab & minutes, False)
            If Not pairs.Contains(r(1) & vbTab & r(2)) Then
                pairs.Add(r(1) & vbTab & r(2))
                Item_list.Grid2.AddItem(r(1) & vbTab & r(2), False)
            End If
        Next
        Item_list.Grid1.Refresh()
        Item_list.Grid2.Refresh()
        ds.Dispose()
    End Sub

    ''' <summary>
    ''' 保存: writes the grid to the two files that time_view_Load opens, excel\&lt;MD5 of the meet
    ''' path&gt;\run_time.xls for this meet and excel\run_time.xls for a later opening.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim folder As String = Application.StartupPath & "\excel\" & MD5.MD5CODE(Replace(OpenFileName, "\run_time.mdb", "", 1), 16)
        IO.Directory.CreateDirectory(folder)
        Grid1.SaveFile(folder & "\run_time.xls")
        Grid1.SaveFile(Application.StartupPath & "\excel\run_time.xls")
        MsgBox("日程表已保存", MsgBoxStyle.Information, soft_name)
    End Sub

    ''' <summary>
    ''' 导出Excel: exports the timetable, headers included, to an Excel file the user names.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim dlg As New SaveFileDialog()
        dlg.Filter = "表格文件(*.xls)|*.xls|All files (*.*)|*.*"
        If dlg.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
        If Grid1.ExportToExcel(dlg.FileName, True, True) Then
            MsgBox("文件保存完毕", MsgBoxStyle.Information, soft_name)
        Else
            MsgBox("文件保存出错，可能是文件名不合法或文件被其他程序使用", MsgBoxStyle.Exclamation, soft_name)
        End If
    End Sub

    ''' <summary>
    ''' 删除: clears the selected bookings (time columns, from column 5) from the grid and puts them
    ''' back on the item list: a booking that Item_list placed ("组名 项目 内容") loses the date and
    ''' time that setItemSQ wrote to its 订单总表 row.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim r1 As Integer = Grid1.Selection.FirstRow
        Dim r2 As Integer = Grid1.Selection.LastRow
        Dim c1 As Integer = Math.Max(Grid1.Selection.FirstCol, 5)
        Dim c2 As Integer = Grid1.Selection.LastCol
        If r1 < 1 OrElse c1 > c2 OrElse Isemptytable(r1, c1, r2, c2) Then
            MsgBox("请选择要删除的项目", MsgBoxStyle.Information, soft_name)
            Exit Sub
        End If
        If MsgBox("确定删除所选项目的时间安排吗？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, soft_name) <> MsgBoxResult.Yes Then Exit Sub

        Dim conn As New OleDbConnection(re_dbpath & OpenFileName)
        Dim cmd As OleDbCommand
        Dim parts() As String
        conn.Open()
        Grid1.Locked = False
        For r As Integer = r1 To r2
            For c As Integer = c1 To c2
                parts = Split(Grid1.Cell(r, c).Text, " ")
                If parts.Length > 1 Then
                    cmd = New OleDbCommand("UPDATE [订单总表] SET [按日期]=Null,[到访数量]=Null,[顾客性质]=Null,[类型]=Null,[具体时间]=Null WHERE [组名]=? AND [项目]=?", conn)
                    cmd.Parameters.AddWithValue("?", parts(0))
                    cmd.Parameters.AddWithValue("?", parts(1))
                    cmd.ExecuteNonQuery()
                End If
                Grid1.Cell(r, c).Text = ""
                Grid1.Cell(r, c).Comment = ""
            Next
        Next
        Grid1.Range(r1, c1, r2, c2).MergeCells = False
        Grid1.Locked = True
        conn.Close()
        TextBox1.Text = ""
        Call grid_db_list()
    End Sub

    ''' <summary>
    ''' 打印预览: shows the timetable in the print preview.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Grid1.PrintPreview()
    End Sub

    ''' <summary>
    ''' An empty grid starts as the header row over the four columns that grid_start fills with
    ''' AddItem (id, event, venue, date); the time columns follow from column 5.
    ''' </summary>
    Private Sub Grid1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid1.Load
        ' A fresh grid has empty rows (FlexCell's default); only one with events is left as it is.
        If Grid1.Rows > 1 AndAlso Grid1.Cell(1, 4).Text <> "" Then Exit Sub
        Grid1.Rows = 1
        Grid1.Cols = 5
        Grid1.Cell(0, 1).Text = "编号"
        Grid1.Cell(0, 2).Text = "项目"
        Grid1.Cell(0, 3).Text = "场地"
        Grid1.Cell(0, 4).Text = "日期"
    End Sub

End Class
End Namespace
