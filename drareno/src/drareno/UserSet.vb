' Loads the Users table from sports.mdb in the program's startup folder into a dataset, shows it
' in an editable grid, and saves the user's edits when OK is pressed. The form's Load handler
' calls dataset(), which fills the shared dataset and adapter fields that the OK handler later
' uses. If the save fails, the dialog stays open with a warning. If it succeeds, the data objects
' are disposed, the grid's position is restored, and the dialog closes with OK.
Imports System.Data.OleDb                             'connect access database;2012.11.20

Namespace drareno
Public Class UserSet

    ''' <summary>
    ''' These fields are filled by dataset() and reused by OK_Button_Click to save edits, so they
    ''' stay Nothing until the form has loaded.
    ''' </summary>
    Dim myDataSet1 As DataSet
    Dim myDataAdapter1 As OleDbDataAdapter

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim rowNo, colNo, topRow As Integer
        Dim MyCommandBuilder1 As OleDbCommandBuilder
        ' Commits any cell still being edited, so the bound table holds the last typed value
        ' before the update runs.
        Grid_referee.EndCurrentEdit()
        ' The builder creates delete, update and insert commands from the adapter's "select * from
        ' Users" query.
        MyCommandBuilder1 = New OleDbCommandBuilder(myDataAdapter1)
        myDataAdapter1.DeleteCommand = MyCommandBuilder1.GetDeleteCommand()
        myDataAdapter1.UpdateCommand = MyCommandBuilder1.GetUpdateCommand()
        myDataAdapter1.InsertCommand = MyCommandBuilder1.GetInsertCommand()
        Try
            ' Update sends each added, changed or deleted row through the matching command and
            ' opens the closed connection itself.
            myDataAdapter1.Update(myDataSet1.Tables("Users"))
        Catch ex As Exception
            ' On failure the edits remain in the grid, so the user can correct them and press OK
            ' again.
            MyCommandBuilder1.Dispose()
            MsgBox("数据操作出现错误,请重新输入！", MsgBoxStyle.Exclamation, "注意")
            Return
        End Try
        MyCommandBuilder1.Dispose()
        myDataSet1.Dispose()
        myDataAdapter1.Dispose()
        ' Saves the scroll position and the active cell, then restores them with redraw off, so
        ' refocusing does not make the grid jump.
        topRow = Grid_referee.TopRow
        rowNo = Grid_referee.ActiveCell.Row
        colNo = Grid_referee.ActiveCell.Col
        Grid_referee.AutoRedraw = False
        Grid_referee.Cell(rowNo, colNo).SetFocus()
        Grid_referee.TopRow = topRow
        Grid_referee.AutoRedraw = True

        Grid_referee.Refresh()
        MsgBox("操作员信息已更新！", MsgBoxStyle.Exclamation, "注意")
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub dataset()
        Dim myConnection As System.Data.OleDb.OleDbConnection = New System.Data.OleDb.OleDbConnection          'connected to access database
        Dim strCn As String = System.Windows.Forms.Application.StartupPath + "\sports.mdb"

        myConnection.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + strCn
        Try
            myConnection.Open()
            myDataAdapter1 = New OleDbDataAdapter("select * from Users", myConnection)
            myDataSet1 = New DataSet
            myDataAdapter1.Fill(myDataSet1, "Users")
        Finally
            myConnection.Close()
        End Try

        Grid_referee.AllowUserSort = True
        Grid_referee.DisplayFocusRect = False             'hide focus rectangle;2012.6.5
        Grid_referee.ExtendLastCol = True               'Expand the last col in grid;2010.7.13D20
        Grid_referee.DisplayRowArrow = True             'Display current row arrow;2011
        Grid_referee.BoldFixedCell = False             'Bolden Grid Labels;2012
        ' Row 0 is the header row, so the captions are written to Cell(0, n).
        Grid_referee.SetDataBinding(myDataSet1, "Users")
        Grid_referee.Column(0).Width = 30              'col width:=30;2009.10.20
        ' A width of 0 hides column 1 while keeping it bound and saved.
        Grid_referee.Column(1).Width = 0               'col width:=0;2010.11.15
        Grid_referee.Column(2).Width = 100               'col width:=100;2010.11.15
        Grid_referee.Column(3).Width = 100              'col width:=100;2010.11.15
        Grid_referee.Column(4).Width = 60               'col width:=60;2010.11.15
        Grid_referee.Cell(0, 2).Text = ("用户名")
        Grid_referee.Cell(0, 3).Text = ("密码")
        Grid_referee.Cell(0, 4).Text = ("角色")
        ' A locked combo box limits the role to the four items added below, and clearing the list
        ' first keeps it at exactly four.
        Grid_referee.Column(4).CellType = FlexCell.CellTypeEnum.ComboBox  'cell type:=combo box;2012.10.22
        Grid_referee.ComboBox(4).Locked = True                    'not allow input;2008.5.9
        Grid_referee.ComboBox(4).AutoComplete = True              'automatically complete text;2007.10.18
        Grid_referee.ComboBox(4).Items.Clear()
        With Grid_referee.ComboBox(4).Items
            .Add("管理员")
            .Add("记分员")
            .Add("纪录员")
            .Add("裁判长")
        End With
        myConnection.Close()
    End Sub


    Private Sub UserSet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' This must run before OK can work, since it creates the adapter and dataset that the OK
        ' handler uses.
        dataset()
    End Sub
End Class
End Namespace
