' Lets the user edit one table of the Access database at ModuleMain.OpenFileName in a grid and
' save the edits. On load, setdata_referee reads the table named by table_name into myDataSet1 as
' "team" and binds the grid to it. OK writes that DataSet table back through myDataAdapter1, so
' table_name must be set before the form loads.
Imports System.Data.OleDb


Namespace drareno
Public Class data_Dialog
    Private myDataSet1 As DataSet
    Private myDataAdapter1 As OleDbDataAdapter
    Public table_name As String

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Commits the cell still being edited into the bound DataSet, so Update sees that change.
        Grid_referee.EndCurrentEdit()

        Dim foucsrow, foucscol, toprow As Integer
        Dim mycommand As OleDbCommandBuilder

        ' The builder derives delete, update and insert SQL from the adapter's select text, which
        ' setdata_referee set.
        mycommand = New OleDbCommandBuilder(myDataAdapter1)
        myDataAdapter1.DeleteCommand = mycommand.GetDeleteCommand()
        myDataAdapter1.UpdateCommand = mycommand.GetUpdateCommand()
        myDataAdapter1.InsertCommand = mycommand.GetInsertCommand()
        Try
            myDataAdapter1.Update(myDataSet1.Tables("team"))
        Catch ex As Exception
            ' On failure the dialog stays open with its data intact.
            mycommand.Dispose()
            MsgBox("恢复数据库数据时发生错误！", MsgBoxStyle.Exclamation, "提示")
            Exit Sub
        End Try
        mycommand.Dispose()
        myDataSet1.Dispose()
        myDataAdapter1.Dispose()

        ' Scroll position and focus are restored with redraw off, then painted once.
        toprow = Grid_referee.TopRow
        foucsrow = Grid_referee.ActiveCell.Row
        foucscol = Grid_referee.ActiveCell.Col

        With Grid_referee
            .AutoRedraw = False
            .Cell(foucsrow, foucscol).SetFocus()
            .TopRow = toprow
            .AutoRedraw = True
            .Refresh()
        End With
        MsgBox("数据已保存！", MsgBoxStyle.Exclamation, "提示")
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub setdata_referee()
        Dim olecon As OleDbConnection
        olecon = New OleDbConnection()
        olecon.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0; " & "Persist Security Info=False; " & _
                                  "Data Source=" & ModuleMain.OpenFileName

        olecon.Open()

        ' Doubling any closing bracket keeps the table name inside the bracketed identifier.
        myDataAdapter1 = New OleDbDataAdapter("select *from [" & Replace(table_name, "]", "]]") & "]", olecon)
        myDataSet1 = New DataSet()
        Try
            myDataAdapter1.Fill(myDataSet1, "team")
        Finally
            olecon.Close()
        End Try

        Grid_referee.AllowUserSort = True
        Grid_referee.DisplayFocusRect = False ' Make the cursor invisible.
        Grid_referee.ExtendLastCol = True

        Grid_referee.DisplayRowArrow = True

        Grid_referee.BoldFixedCell = False
        Grid_referee.SetDataBinding(myDataSet1, "team")

        Grid_referee.Column(0).Width = 30
        ' Width zero hides column 1 while it stays bound.
        Grid_referee.Column(1).Width = 0


        ' Only the referee table gets the recorder heading; every other table gets the score/grade
        ' heading.
        If table_name = "referee" Then
            Grid_referee.Cell(0, 2).Text = "记录员数据"
        Else
            Grid_referee.Cell(0, 2).Text = "成绩/录取等级数据"
        End If

        olecon.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub data_Dialog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        setdata_referee()
    End Sub
End Class
End Namespace
