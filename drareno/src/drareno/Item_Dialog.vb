' Lets the user tick items in a grid and adds the ticked ones to an order table. On load the
' dialog hides itself, lists the items in Grid1, and shows itself only when there is at least one
' row. Button1 and Button2 tick or untick the selected rows. OK ticks the selection, finds the
' order table through the referee and place chosen in referee_Dialog, and inserts each ticked
' value not already there.
Imports System.Data.OleDb
Namespace drareno
Public Class Item_Dialog

    ''' <summary>
    ''' Row 0 is the header, so a selection that starts or ends there is moved to row 1 before
    ''' ticking. The ticking runs only when the grid has more than one data row. The dialog closes
    ''' with OK on every path, even after either warning.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim rowbegin, rowend, referee_pinyin, order_id, place_name, order_name As String
        Dim max_row, iteration As Integer
        If Grid1.Rows > 2 Then
            rowbegin = Grid1.Selection.FirstRow
            rowend = Grid1.Selection.LastRow
            If rowbegin = 0 Then
                rowbegin = 1
            End If
            If rowend = 0 Then
                rowend = 1
            End If
            For iteration = rowbegin To rowend
                Grid1.Cell(iteration, 2).Text = vbTrue ' 选中
            Next
        End If
        If referee_Dialog.ListBox_name.Items.Count < 1 Then
            MsgBox("请选择裁判和选择场地", MsgBoxStyle.Critical, "警告")
        ElseIf referee_Dialog.ListBox_place.Items.Count < 1 Then
            MsgBox("请选择裁判和选择场地", MsgBoxStyle.Critical, "警告")
        Else
            ' The chosen referee and place are joined with an underscore to name the table read
            ' below. For example, "abc" and "b2" read table [abc_b2].
            referee_pinyin = referee_Dialog.ListBox_name.Items(referee_Dialog.ListBox_name.SelectedIndex) '识别裁判
            place_name = referee_Dialog.ListBox_place.Items(referee_Dialog.ListBox_place.SelectedIndex) '识别场地
            Dim myOleDbConnection As OleDb.OleDbConnection = New OleDb.OleDbConnection
            Dim oleDbcmd As OleDbCommand
            myOleDbConnection.ConnectionString = "provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & OpenFileName
            myOleDbConnection.Open()
            Try

            Dim oleDbAdapter As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter("select order_id from [" & referee_pinyin & "_" & place_name & "]", myOleDbConnection)
            Dim dataset As DataSet = New DataSet
            oleDbAdapter.Fill(dataset, "Table")
            max_row = dataset.Tables("Table").Rows.Count
            If max_row > 0 Then
                ' Only the first row's order_id is used, as the name of the table that receives
                ' the ticked items. With no rows it stays empty, so the loop below inserts
                ' nothing.
                order_id = dataset.Tables("Table").Rows(0).Item(0)
            Else
                order_id = ""
                MsgBox(referee_pinyin & place_name & "没有增加新项目！", MsgBoxStyle.Critical, "警告")
            End If
            ' Rows 1 to Rows - 1 are the data rows. A row counts as ticked when its checkbox cell
            ' holds vbTrue, and its column 1 text is the value stored as name.
            For iteration = 1 To Grid1.Rows - 1
                If Grid1.Cell(iteration, 2).Text = vbTrue Then
                    order_name = Grid1.Cell(iteration, 1).Text
                    If order_id <> "" And order_name <> "" Then
                        dataset.Clear()
                        ' OleDb matches ? markers by position, not by the @name label. The table
                        ' name is spliced into the text because a parameter cannot name a table.
                        oleDbAdapter = New OleDb.OleDbDataAdapter("Select name from [" & order_id & "] where name = ?", myOleDbConnection)
                        oleDbAdapter.SelectCommand.Parameters.AddWithValue("@name", order_name)
                        dataset = New DataSet
                        oleDbAdapter.Fill(dataset, "name")
                        max_row = dataset.Tables("name").Rows.Count
                        ' A row is inserted only when the order table has no row with this
                        ' name, so ticking an item twice adds it once.
                        If max_row < 1 Then
                            Dim sql As String = "INSERT INTO [" & order_id & "](name) Values(?)"
                            oleDbcmd = New OleDbCommand(sql, myOleDbConnection)
                            oleDbcmd.Parameters.AddWithValue("@name", order_name)
                            oleDbcmd.ExecuteNonQuery()
                        End If
                    End If
                End If
            Next
            oleDbcmd = Nothing
            dataset = Nothing
            oleDbAdapter = Nothing
            Finally
            myOleDbConnection.Close()
            End Try
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    '新增加一个项目
    Private Sub Item_Dialog_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim change_item, insert_sql, max_row As String
        Dim iteration As Integer
        ' The form stays hidden while loading. If no rows are found, DialogResult is set to
        ' Cancel, which ends a modal ShowDialog without the form appearing.
        Me.Hide()

        ' Column 1 holds the ID at width 0, so it is hidden. Column 2 is the checkbox that OK and
        ' both buttons read and write.
        Grid1.Rows = 1
        Grid1.Cols = 6
        Grid1.Cell(0, 1).Text = "ID"
        Grid1.Column(1).Width = 0
        Grid1.Column(2).Width = 30
        Grid1.Column(3).Width = 100
        Grid1.Column(4).Width = 100
        Grid1.Column(5).Width = 100
        Grid1.Cell(0, 2).Text = "选择"
        Grid1.Column(2).CellType = FlexCell.CellTypeEnum.Checkbox
        Grid1.Cell(0, 3).Text = "项目"
        Grid1.Cell(0, 4).Text = "介绍"
        Grid1.Cell(0, 5).Text = "说明"
        Grid1.ExtendLastCol = True
        Grid1.AllowUserResizing = FlexCell.ResizeEnum.flexResizeColumns '列头可以手动调整大小

        change_item = "select name from [item] where fieldtype= 1 and item_id in("
        '连接到数据库
        Dim myOleDbConnection As OleDb.OleDbConnection = New OleDb.OleDbConnection
        myOleDbConnection.ConnectionString = "provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & OpenFileName
        myOleDbConnection.Open()
        Try

        ' Each returned item_id is appended to the IN list with commas between them. Because the
        ' query filters on item_id = 1, two rows give "item_id in(1,1".
        Dim oleDbAdapter As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter("select item_id from [item_type] where item_id =1", myOleDbConnection)
        Dim dataset As DataSet = New DataSet
        oleDbAdapter.Fill(dataset, "Table")
        max_row = dataset.Tables("Table").Rows.Count
        For iteration = 0 To max_row - 1
            change_item = change_item & If(iteration > 0, ",", "") & dataset.Tables("Table").Rows(iteration).Item(0)
        Next
        change_item = Replace(change_item, ")(", "")
        dataset.Clear()

        ' If no id was appended, change_item still equals the bare prefix and every item is
        ' listed. Otherwise it becomes a subquery that excludes matching items, and the two
        ' closing parentheses end both IN lists.
        If change_item <> "" And change_item <> "select name from [item] where fieldtype= 1 and item_id in(" Then
            insert_sql = "Select item_id,name from [item] Where item_id not in(" & change_item & "))"
        Else
            insert_sql = "Select item_id,name from [item]"
        End If
        oleDbAdapter = New OleDb.OleDbDataAdapter(insert_sql, myOleDbConnection)
        dataset = New DataSet
        oleDbAdapter.Fill(dataset, "name")
        max_row = dataset.Tables("name").Rows.Count
        If max_row > 0 Then
            For iteration = 0 To max_row - 1
                ' Each row goes in as one tab-separated string with an empty second field.
                Grid1.AddItem(dataset.Tables("name").Rows(iteration).Item(0) & vbTab & vbTab & dataset.Tables("name").Rows(iteration).Item(1) & vbTab & dataset.Tables("name").Rows(iteration).Item(2) & vbTab & dataset.Tables("name").Rows(iteration).Item(3), True)
            Next
            Me.Show()
        Else
            MsgBox("没有新增的 项目", MsgBoxStyle.Information, "警告")
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End If
        dataset = Nothing
        oleDbAdapter = Nothing
        Finally
        myOleDbConnection.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Ticks every row in the current selection, with header row 0 treated as row 1. Nothing
    ''' happens unless the grid has more than one data row.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim rowbegin, rowend As String
        Dim iteration As Integer
        If Grid1.Rows > 2 Then
            rowbegin = Grid1.Selection.FirstRow
            rowend = Grid1.Selection.LastRow
            If rowbegin = 0 Then
                rowbegin = 1
            End If
            If rowend = 0 Then
                rowend = 1
            End If
            For iteration = rowbegin To rowend
                Grid1.Cell(iteration, 2).Text = vbTrue ' 选中
            Next
        End If
    End Sub

    ''' <summary>
    ''' Uses the same range handling as Button1_Click but writes vbFalse, so OK no longer counts
    ''' these rows as ticked.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim rowbegin, rowend As String
        Dim iteration As Integer
        If Grid1.Rows > 2 Then
            rowbegin = Grid1.Selection.FirstRow
            rowend = Grid1.Selection.LastRow
            If rowbegin = 0 Then
                rowbegin = 1
            End If
            If rowend = 0 Then
                rowend = 1
            End If
            For iteration = rowbegin To rowend
                Grid1.Cell(iteration, 2).Text = vbFalse
            Next
        End If
    End Sub
End Class
End Namespace
