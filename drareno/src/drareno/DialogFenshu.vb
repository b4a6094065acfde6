' Edits per-week scores, 40 weeks per item, for each item named by load_fengzhi, stored as
' comma-separated strings in the xmvalue column of tb_fenshu in the Jet database at OpenFileName.
' On load, setgrid builds Grid1 with one column per item and one row per week, filling each column
' from load_value, and setdata binds Grid2 to the whole table through the form-level adapter and
' dataset. OK writes every Grid1 column back with save_value. Button1 saves Grid2 through that
' adapter and then reruns setdata and setgrid, so setdata must run before Button1 is used.
Imports System.Data.OleDb
Namespace drareno
Public Class DialogFenshu
    ''' <summary>
    ''' Column 0 holds the week labels, so saving starts at column 1; each column's header text is
    ''' the xmtext key of the row it updates.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim l As Integer
        For l = 1 To Grid1.Cols - 1
            save_value(l, Grid1.Cell(0, l).Text)
        Next
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


    Private Sub DialogFenshu_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Row 0 is the header and rows 1 to 40 are weeks; setgrid relies on these 41 rows and only
        ' resets the column count.
        Grid1.Cols = 1 : Grid1.Rows = 1 + 40
        Dim n As Integer = 0, i As Integer = 0
        For n = 1 To 40
            Grid1.Cell(n, 0).Text = "第" & n & "周分值"
        Next
        setgrid()
        setdata()
    End Sub

    Private Sub setgrid()
        Grid1.Column(0).Width = 60
        ' Dropping back to one column removes item columns from an earlier call, so the reload
        ' after Button1 rebuilds them rather than appending duplicates.
        Grid1.Cols = 1
        Dim j, i As Integer : Dim s As String : Dim values() As String
        s = load_fengzhi()
        Dim fenshu() As String
        ' load_fengzhi joins the events with "#".
        fenshu = Split(s, "#")
        For i = 0 To UBound(fenshu)
            If fenshu(i) <> "" Then
                Grid1.Cols += 1
                Grid1.Column(Grid1.Cols - 1).Width = 80
                Grid1.Cell(0, Grid1.Cols - 1).Text = fenshu(i)
            End If
        Next
        j = 0 : i = 0
        Dim strValues As String
        For i = 1 To Grid1.Cols - 1
            ' A missing row or null xmvalue comes back as "0", so such an item shows a bold blue 0
            ' in week 1 and blanks below.
            strValues = load_value(Grid1.Cell(0, i).Text)
            values = strValues.Split(",")
            For j = 0 To UBound(values)
                ' Field j goes to row j+1, the same positions save_value writes, so an empty field
                ' keeps later weeks in place: "9,,4" gives 9 in week 1, blank in week 2 and 4 in
                ' week 3.
                Grid1.Cell(j + 1, i).Text = values(j)
                If Grid1.Cell(j + 1, i).Text <> "" Then
                    Grid1.Cell(j + 1, i).FontBold = True
                    Grid1.Cell(j + 1, i).ForeColor = Color.Blue
                End If
                ' Fields past the fortieth are never shown, and save_value rebuilds the string
                ' from rows 1 to 40 only, so OK drops them.
                If j + 1 >= 40 Then Exit For
            Next
        Next



    End Sub
    ''' <summary>
    ''' Created by setdata; Button1 writes back through them and then disposes them before setdata
    ''' replaces them.
    ''' </summary>
    Dim myDataAdapter As OleDbDataAdapter, myDataSet As DataSet
    Private Sub setdata()

        Dim myConnection As OleDbConnection = New OleDbConnection()
        myConnection.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & OpenFileName
        myConnection.Open()
        myDataSet = New DataSet
        myDataAdapter = New OleDbDataAdapter("Select * from tb_fenshu", myConnection)
        myDataAdapter.Fill(myDataSet, "tb_fenshu")
        myConnection.Close()

        Grid2.AllowUserSort = True
        Grid2.DisplayFocusRect = False
        Grid2.ExtendLastCol = True
        Grid2.DisplayRowArrow = True
        Grid2.BoldFixedCell = False
        Grid2.SetDataBinding(myDataSet, "tb_fenshu") ' bind FlexCell to the dataset just created

        Grid2.Column(0).Width = 20
        ' Zero width hides columns 1, 3 and 4, leaving column 2 as the visible data column.
        Grid2.Column(1).Width = 0
        Grid2.Column(2).Width = 100
        Grid2.Column(3).Width = 0
        Grid2.Column(4).Width = 0

        Grid2.Cell(0, 2).Text = "分项成绩"


        Grid2.AllowUserResizing = FlexCell.ResizeEnum.Columns
        Grid2.ExtendLastCol = False
    End Sub

    ''' <summary>
    ''' Stores the string in the row whose xmtext equals biaozhun; if no row matches, nothing is
    ''' updated.
    ''' </summary>
    Private Function save_value(ByVal Valuecols As Integer, ByVal biaozhun As String) As Boolean

        Dim r As Boolean
        Dim i As Integer

        Dim value As String

        ' Each row gives one field, so 9, blank, 4 in rows 1 to 3 starts ",,9,,4". The leading ",,"
        ' and the trailing empty fields are stripped, giving "9,,4".
        value = ","
        For i = 1 To 40
            ' Non-numeric text, including an empty cell, still adds an empty field so positions
            ' stay aligned with weeks.
            If IsNumeric(Grid1.Cell(i, Valuecols).Text) Then
                value = value & "," & Grid1.Cell(i, Valuecols).Text
            Else
                value = value & ","
            End If
        Next
        ' With every row blank the stored value is an empty string.
        value = Mid(value, 3).TrimEnd(","c)

        Dim myConnection As OleDbConnection
        myConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & OpenFileName)
        myConnection.Open()
        Dim strSql As String
        strSql = "Update tb_fenshu set xmvalue=? where xmtext=?"
        Dim myCommand As OleDbCommand = New OleDbCommand(strSql, myConnection)
        ' OleDb binds parameters by position, so they must be added in the order of the ? marks.
        myCommand.Parameters.AddWithValue("@xmvalue", value)
        myCommand.Parameters.AddWithValue("@xmtext", If(biaozhun, ""))
        myCommand.ExecuteNonQuery()
        myCommand.Dispose()
        myConnection.Close()
        Return r
    End Function
    Private Function load_value(ByVal biaozhun As String) As String

        Dim myConnection As OleDbConnection
        myConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & OpenFileName)

        Dim ds As DataSet = New DataSet

        Dim mySelectQuery As String = "Select xmvalue from tb_fenshu where xmtext=?"

        myConnection.Open()

        Dim myCommand As OleDbDataAdapter = New OleDbDataAdapter(mySelectQuery, myConnection)
        myCommand.SelectCommand.Parameters.AddWithValue("@xmtext", If(biaozhun, ""))
        myCommand.Fill(ds, "tb_fenshu")
        Dim count As Integer

        count = ds.Tables("tb_fenshu").Rows.Count()

        If count < 1 Then
            load_value = "0"
        Else
            If IsDBNull(ds.Tables("tb_fenshu").Rows(0).Item(0)) Then
                load_value = "0"
            Else
                ' Only the first matching row is read.
                load_value = ds.Tables("tb_fenshu").Rows(0).Item(0)
            End If
        End If

        myCommand = Nothing
        ds = Nothing
        myConnection.Close()
    End Function

    Private Sub Grid1_LeaveCell(ByVal Sender As System.Object, ByVal e As FlexCell.Grid.LeaveCellEventArgs)

        If e.Row > 0 And e.Col > 0 Then
            Try
                ' CInt rounds numeric text, so "2.5" becomes 2 and "3.5" becomes 4; text that
                ' cannot convert, an empty cell included, is replaced by 0 after the message.
                Grid1.Cell(e.Row, e.Col).Text = CInt(Grid1.Cell(e.Row, e.Col).Text)
            Catch ex As Exception
                MsgBox("请输入整数值！", 16, "标题")
                Grid1.Cell(e.Row, e.Col).Text = CStr(0)
            End Try
            If Grid1.Cell(e.Row, e.Col).Text <> "" Then
                Grid1.Cell(e.Row, e.Col).FontBold = True
                Grid1.Cell(e.Row, e.Col).ForeColor = Color.Blue
            Else
                Grid1.Cell(e.Row, e.Col).FontBold = False
                Grid1.Cell(e.Row, e.Col).ForeColor = Color.Black
            End If
        End If


    End Sub

    Private Sub Grid1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Grid1.Load

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Commits the cell being edited into the dataset, otherwise that change would miss Update.
        Grid2.EndCurrentEdit()
        Dim scroll_row, edit_row, edit_col As Integer
        ' The builder derives delete, update and insert statements from the adapter's select of
        ' tb_fenshu.
        Dim myCommandBuilder As OleDbCommandBuilder = New OleDbCommandBuilder(myDataAdapter)
        myDataAdapter.DeleteCommand = myCommandBuilder.GetDeleteCommand()
        myDataAdapter.UpdateCommand = myCommandBuilder.GetUpdateCommand()
        myDataAdapter.InsertCommand = myCommandBuilder.GetInsertCommand()
        Try
            myDataAdapter.Update(myDataSet.Tables("tb_fenshu"))
        Catch ex As Exception
            myCommandBuilder.Dispose()
            MsgBox("Unable to perform update." & vbCrLf, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "标题")
            ' On failure the dataset keeps its pending changes and neither grid is reloaded.
            Exit Sub
        End Try
        myCommandBuilder.Dispose()
        myDataSet.Dispose()
        myDataAdapter.Dispose()
        ' Captured before setdata rebinds Grid2, so the scroll position and active cell can be
        ' restored.
        scroll_row = Grid2.TopRow
        edit_row = Grid2.ActiveCell.Row
        edit_col = Grid2.ActiveCell.Col
        Grid2.AutoRedraw = False
        setdata()
        ' Rebuilds Grid1 from the database, replacing any Grid1 edits not yet saved with OK.
        setgrid()
        Grid2.Cell(edit_row, edit_col).SetFocus()
        Grid2.TopRow = scroll_row : Grid2.AutoRedraw = True : Grid2.Refresh()
        MsgBox("数据已成功保存！", 48, "标题")
    End Sub
End Class
End Namespace
