' Loads every row of the table named in table_name, ordered by id, from the Jet database file in
' OpenFileName into a DataSet bound to a grid, and writes the grid's edits back when OK is
' pressed. The Load event runs setdata_referee, which sets myDataSet1 and myDataAdapter1, and the
' OK handler needs both to be set.
Namespace daldevia
Public Class data_Dialog
    Private myDataSet1 As DataSet
    Private myDataAdapter1 As OleDb.OleDbDataAdapter
    Public table_name As String
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim startrow, activerow, activecol As Integer


        ' Commits the cell still being edited so its value reaches the DataSet before Update runs.
        Grid_referee.EndCurrentEdit()

        ' The builder derives delete, update and insert SQL from the adapter's select, which needs
        ' a primary key or unique column in the table.
        Dim MyCmdBuilder As New OleDb.OleDbCommandBuilder(Me.myDataAdapter1)
        Me.myDataAdapter1.DeleteCommand = MyCmdBuilder.GetDeleteCommand
        Me.myDataAdapter1.UpdateCommand = MyCmdBuilder.GetUpdateCommand
        Me.myDataAdapter1.InsertCommand = MyCmdBuilder.GetInsertCommand

        Try
            myDataAdapter1.Update(myDataSet1.Tables("referee"))

        Catch ex As Exception
            ' On failure the DataSet and adapter stay open, so the user can correct the rows and
            ' press OK again.
            MyCmdBuilder.Dispose()
            MsgBox("保存失败。", MsgBoxStyle.Exclamation, "")
            Exit Sub
        End Try
        MyCmdBuilder.Dispose()

        myDataSet1.Dispose()

        myDataAdapter1.Dispose()



        ' Saves the scroll position and active cell, then restores them with redraw paused so the
        ' grid doesn't flicker.
        startrow = Grid_referee.TopRow
        activerow = Grid_referee.ActiveCell.Row
        activecol = Grid_referee.ActiveCell.Col

        Grid_referee.AutoRedraw = False
        Grid_referee.Cell(activerow, activecol).SetFocus()
        Grid_referee.TopRow = startrow
        Grid_referee.AutoRedraw = True
        Grid_referee.Refresh()


        MsgBox("成功保存。", MsgBoxStyle.Exclamation, "")
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub setdata_referee()
        Dim myconnerm As New OleDb.OleDbConnection

        myconnerm.ConnectionString = "Provider=Microsoft.jet.OLEDB.4.0;DATA SOURCE=" & OpenFileName
        myconnerm.Open()

        ' Doubling any closing bracket keeps the whole table name inside one bracketed identifier.
        myDataAdapter1 = New System.Data.OleDb.OleDbDataAdapter("select * from [" & Replace(table_name, "]", "]]") & "] order by id", myconnerm)


        myDataSet1 = New DataSet

        Try
            myDataAdapter1.Fill(myDataSet1, "referee")
        Finally
            myconnerm.Close()
        End Try

        Grid_referee.AllowUserSort = True
        Grid_referee.DisplayFocusRect = False
        Grid_referee.ExtendLastCol = True

        Grid_referee.DisplayRowArrow = True
        Grid_referee.BoldFixedCell = False
        Grid_referee.SetDataBinding(myDataSet1, "referee")

        Grid_referee.Column(0).Width = 30
        ' A width of zero hides the second column.
        Grid_referee.Column(1).Width = 0

        If table_name = "确级裁判" Then
            Grid_referee.Cell(0, 2).Text = "选择为"
        Else
            Grid_referee.Cell(0, 2).Text = "0 主队" & Chr(13) & Chr(10) & "1 客队" & Chr(13) & Chr(10) & "2 第三队" & _
            Chr(13) & Chr(10) & "3 第四个队"

        End If

        myconnerm.Close()
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub data_Dialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        setdata_referee()


    End Sub
End Class
End Namespace
