' Lets the user tick which sport items go into which groups, and writes each tick into the items
' table of the database at OpenFileName. On load, a grid gets one row per sport name read from
' sportname.mdb, tagged 男子 in hidden column 2, and one checkbox column for each sex sign set on
' each group in group_name. When shown, each column header is used as a table name: rows already
' there are marked 1 and locked, and that table's rows are added as extra grid rows. OK copies
' each ticked, unlocked cell's settings into items. Double-clicking a locked cell deletes it from
' its table and unlocks it.
Namespace drareno
Public Class DiaLog_Add_Item
  ''' <summary>
  ''' Walks every group column (from index 3) and every grid row, and inserts one items row per
  ''' qualifying cell. Settings for rows tagged 男子 come from sportname.mdb; settings for all other
  ''' rows come from the open database.
  ''' </summary>
  Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
    Dim dbnamepath As String
    dbnamepath = Application.StartupPath & "\database\sportname.mdb"

    '新建数据库映射对象
    Dim DBconnect As OleDb.OleDbConnection
    Dim DBsportname As OleDb.OleDbConnection
    '新建数据集合对象
    Dim DATAset As DataSet
    Dim SetName As DataSet

    '初始化数据库对象
    DBconnect = New OleDb.OleDbConnection("provider=Microsoft.Jet.OLEDB.4.0;data source=" & OpenFileName)
    DBsportname = New OleDb.OleDbConnection("provider=Microsoft.Jet.OLEDB.4.0;data source=" & dbnamepath)
    '初始化数据集合对象
    DATAset = New DataSet
    SetName = New DataSet

    ' These are declared once outside the loops, so a value not reassigned for a cell keeps what
    ' an earlier cell left in it.
    Dim sexgroup_name As String = ""
    Dim sexgroup_bz1 As String = ""
    Dim sexgroup_mc1 As String = ""
    Dim sexgroup_mc2 As String = ""
    Dim sexgroup_mc3 As String = ""
    Dim sexgroup_mc4 As String = ""
    Dim sexgroup_mc5 As String = ""
    Dim mcselect As String = ""

    Dim j As Integer
    Dim k As Integer
    Dim itemsource As String

    DBconnect.Open()
    DBsportname.Open()

    '向db1.mdb的复制数据库里填加行
    For j = 3 To Grid1.Cols - 1
      ' The column header is stored as itemsource on every row inserted for this column.
      itemsource = Grid1.Cell(0, j).Text
      For k = 1 To Grid1.Rows - 1
        ' A cell qualifies only if its row has both a name and a tag, it is unlocked, and its text
        ' is √. Cells marked 1 and locked by the Shown handler are therefore skipped.
        If Not (Grid1.Cell(k, 1).Text = "") And Not (Grid1.Cell(k, 2).Text = "") And Not Grid1.Cell(k, j).Locked And Grid1.Cell(k, j).Text = "√" Then
          ' Rows tagged 男子 come from the sportname list built in Load; any other tag is a column
          ' name added by the Shown handler.
          If Grid1.Cell(k, 2).Text = "男子" Then

            '发出SQL Select 查询语句
            Dim Sql0 As String = "select * from [" & Grid1.Cell(k, 1).Text & "]"

            '新建数据映射适配器，提供数据库命令
            Dim daconnect0 As New OleDb.OleDbDataAdapter(Sql0, DBsportname)

            ' Clearing matters because the same DataSet is refilled for every cell; without it,
            ' the rows of earlier tables would pile up under db1.
            SetName.Clear()
            daconnect0.Fill(SetName, "db1")
            ' Only the first row of the named table is read; an empty table inserts nothing.
            If SetName.Tables("db1").Rows.Count > 0 Then
              Try
                sexgroup_name = SetName.Tables("db1").Rows(0).Item(2)
                sexgroup_bz1 = SetName.Tables("db1").Rows(0).Item(3)
                mcselect = SetName.Tables("db1").Rows(0).Item(4)
                sexgroup_mc1 = SetName.Tables("db1").Rows(0).Item(5)
                sexgroup_mc2 = SetName.Tables("db1").Rows(0).Item(6)
                ' For jffs, mc3 is derived instead of read. Example: with SportJFFS 500, a getnum
                ' result of 900 gives SportWD×2, and 300 gives SportPD. A result of exactly 800
                ' fails both comparisons and also gives SportPD.
                If mcselect = "jffs" Then
                  Dim stringrec As String = getnum(sexgroup_bz1)
                  ' This branch assigns nothing, so sexgroup_mc3 keeps whatever value it held
                  ' before.
                  If Int(stringrec) > Int(SportJFFS) And Int(stringrec) < 800 Then

                  ElseIf Int(stringrec) > Int(SportJFFS) And Int(stringrec) > 800 Then
                    sexgroup_mc3 = Int(SportWD) * 2
                  Else
                    sexgroup_mc3 = Int(SportPD)
                  End If
                Else
                  sexgroup_mc3 = SetName.Tables("db1").Rows(0).Item(7)
                End If
                sexgroup_mc4 = SetName.Tables("db1").Rows(0).Item(8)
                sexgroup_mc5 = SetName.Tables("db1").Rows(0).Item(9)

              Catch myerror As Exception
                MsgBox("更新数据库信息时发生错误！" & Err.Number & "数据提取错误。", MsgBoxStyle.Critical, "错误")
              End Try

              ' A null samenum column (field 10 here) falls back to 3.
              Dim samenum As Integer
              If IsDBNull(SetName.Tables("db1").Rows(0).Item(10)) = True Then
                samenum = 3
              Else
                samenum = SetName.Tables("db1").Rows(0).Item(10)
              End If

              Try

                '发出SQL Insert语句
                Dim objstring0 As String = "INSERT INTO [items](item, bz1, mcselect, mc1, mc2, mc3, mc4, mc5, itemsource, samenum, bz2) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, false)"
                ' The ten ? placeholders are positional, so the array below must keep the same
                ' order as the column list. bz2 is always written as false.
                Dim objcom0 As New OleDb.OleDbCommand(objstring0, DBconnect)
                For Each fieldvalue As Object In New Object() {sexgroup_name, sexgroup_bz1, mcselect, sexgroup_mc1, sexgroup_mc2, sexgroup_mc3, sexgroup_mc4, sexgroup_mc5, itemsource, samenum}
                  objcom0.Parameters.AddWithValue("?", fieldvalue)
                Next
                objcom0.ExecuteNonQuery()
              Catch myerror As Exception
                MsgBox("更新数据库信息时发生错误！" & Err.Number & "添加数据库信息记录时出错。", MsgBoxStyle.Critical, "错误")
              End Try
            End If

          Else

            '发出SQL Select 查询语句
            Dim Sql0 As String = "select * from [" & Grid1.Cell(k, 1).Text & "] where item=?"

            '新建数据映射适配器，提供数据库命令
            Dim daconnect0 As New OleDb.OleDbDataAdapter(Sql0, DBconnect)
            ' The row's tag is passed as a parameter; the table name is concatenated into the SQL
            ' from column 1.
            daconnect0.SelectCommand.Parameters.AddWithValue("?", Grid1.Cell(k, 2).Text)

            DATAset.Clear()
            daconnect0.Fill(DATAset, "db1")
            If DATAset.Tables("db1").Rows.Count > 0 Then
              Try
                sexgroup_name = DATAset.Tables("db1").Rows(0).Item(2)
                sexgroup_bz1 = DATAset.Tables("db1").Rows(0).Item(3)
                mcselect = DATAset.Tables("db1").Rows(0).Item(4)
                sexgroup_mc1 = DATAset.Tables("db1").Rows(0).Item(5)
                sexgroup_mc2 = DATAset.Tables("db1").Rows(0).Item(6)
                sexgroup_mc3 = DATAset.Tables("db1").Rows(0).Item(7)
                sexgroup_mc4 = DATAset.Tables("db1").Rows(0).Item(8)
                sexgroup_mc5 = DATAset.Tables("db1").Rows(0).Item(9)
              Catch myerror As Exception
                MsgBox("更新数据库信息时发生错误！" & Err.Number & "数据提取错误。", MsgBoxStyle.Critical, "错误")
              End Try

              Dim samenum As Integer
              ' Rows from the open database keep samenum at field 12 rather than field 10; a null
              ' there also becomes 3.
              If IsDBNull(DATAset.Tables("db1").Rows(0).Item(12)) = True Then
                samenum = 3
              Else
                samenum = DATAset.Tables("db1").Rows(0).Item(12)
              End If

              Try

                '发出SQL Insert语句
                Dim objstring0 As String = "INSERT INTO [items](item, bz1, mcselect, mc1, mc2, mc3, mc4, mc5, itemsource, samenum, bz2) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, false)"
                Dim objcom0 As New OleDb.OleDbCommand(objstring0, DBconnect)
                For Each fieldvalue As Object In New Object() {sexgroup_name, sexgroup_bz1, mcselect, sexgroup_mc1, sexgroup_mc2, sexgroup_mc3, sexgroup_mc4, sexgroup_mc5, itemsource, samenum}
                  objcom0.Parameters.AddWithValue("?", fieldvalue)
                Next
                objcom0.ExecuteNonQuery()
              Catch myerror As Exception
                MsgBox("更新数据库信息时发生错误！" & Err.Number & "添加数据库信息记录时出错。", MsgBoxStyle.Critical, "错误")
              End Try
            End If
          End If
        End If

      Next
    Next

    DBconnect.Close()
    DBsportname.Close()

    DBconnect = Nothing
    DBsportname = Nothing

    ' The dialog reports OK even when individual inserts failed and showed an error box.
    Me.DialogResult = System.Windows.Forms.DialogResult.OK
    Me.Close()
  End Sub

  ''' <summary>
  ''' Closes without writing anything.
  ''' </summary>
  Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
    Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.Close()
  End Sub

  ''' <summary>
  ''' Builds the grid. Columns 0–2 are row number, group name and a hidden tag, and FixedCols makes
  ''' all three fixed. Group checkbox columns are appended after them.
  ''' </summary>
  Private Sub DiaLog_Add_Item_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    HelpProvider1.SetShowHelp(Grid1, True)
    HelpProvider1.SetHelpString(Grid1, "主表格：在点击要设置的组以后，会在右边的两个表里。在右边表格中，点击要选择的项目" & vbCrLf & "此表是用来选择，如果想增加项目，请点击【增加项目】" & vbCrLf)
    HelpProvider1.SetShowHelp(OK_Button, True)
    HelpProvider1.SetHelpString(OK_Button, "确定：设置好后，点击确定即可。")
    HelpProvider1.SetShowHelp(Cancel_Button, True)
    HelpProvider1.SetHelpString(Cancel_Button, "取消：取消设置")

    ' Resetting to one header row and three columns drops any rows or columns left from an earlier
    ' load.
    Grid1.Rows = 1
    Grid1.Cols = 3
    Dim i As Integer

    Grid1.Column(0).Width = 40
    Grid1.Column(1).Width = 100
    Grid1.Column(2).Visible = False
    Grid1.Cell(0, 0).Text = "序号"
    Grid1.Cell(0, 1).Text = "组名称"
    Grid1.Cell(0, 2).Text = "项目"
    Grid1.Row(0).Height = 60
    Grid1.FixedCols = 3

    Dim db0path As String
    db0path = Application.StartupPath & "\database\sportname.mdb"
    ' Without sportname.mdb the 男子 rows are not added, but the group columns below are still built
    ' from the open database.
    If Not System.IO.File.Exists(db0path) Then
      MsgBox("没有找到数据库文件！", MsgBoxStyle.Critical, "错误")
      Me.Close()
    Else


      Grid1.AllowUserSort = True
      Grid1.DisplayFocusRect = False
      Grid1.ExtendLastCol = False
      Grid1.DisplayRowArrow = True
      Grid1.DisplayRowNumber = True
      Grid1.BoldFixedCell = False

      '新建数据库映射对象
      Dim DBsportname As New OleDb.OleDbConnection("provider=Microsoft.Jet.OLEDB.4.0;data source=" & db0path)
      '新建数据集合对象
      Dim DATAset0 As New DataSet

      '打开数据库
      DBsportname.Open()
      '发出SQL Select 查询语句
      Dim Sql0 As String = "select * from sportname"
      '新建数据映射适配器，提供数据库命令
      Dim daconnect0 As New OleDb.OleDbDataAdapter(Sql0, DBsportname)

      daconnect0.Fill(DATAset0, "sportname")
      '关闭数据库
      DBsportname.Close()

      Dim rowindex As Integer
      For rowindex = 0 To DATAset0.Tables("sportname").Rows.Count - 1
        ' AddItem splits on the tab, so the sport name fills one column and 男子 fills the next; the
        ' 男子 tag is what OK_Button_Click later tests.
        Grid1.AddItem(DATAset0.Tables("sportname").Rows(rowindex).Item(0) + Chr(9) + "男子", True)
        Grid1.Row(Grid1.Rows - 1).Height = 20
      Next
    End If

    '新建数据库映射对象
    Dim DBconnect As New OleDb.OleDbConnection("provider=Microsoft.Jet.OLEDB.4.0;data source=" & OpenFileName)
    '新建数据集合对象
    Dim DATAset As New DataSet

    '打开数据库
    DBconnect.Open()
    '发出SQL Select 查询语句
    Dim Sql As String = "select * from group_name"
    '新建数据映射适配器，提供数据库命令
    Dim daconnect As New OleDb.OleDbDataAdapter(Sql, DBconnect)

    ' group_name fields 1–3 are read as booleans for the female, male and any signs; field 0 is
    ' the group name passed to getsexgroup.
    daconnect.Fill(DATAset, "db1")

    Dim female As Boolean
    Dim male As Boolean
    Dim any As Boolean
    For i = 0 To DATAset.Tables("db1").Rows.Count - 1
      female = DATAset.Tables("db1").Rows(i).Item(1)
      male = DATAset.Tables("db1").Rows(i).Item(2)
      any = DATAset.Tables("db1").Rows(i).Item(3)

      If female = True Then
        ' Each true flag adds one column, so a group with all three flags set yields three
        ' adjacent columns.
        Grid1.Cols = Grid1.Cols + 1
        Grid1.Column(Grid1.Cols - 1).CellType = FlexCell.CellTypeEnum.CheckBox
        Grid1.Cell(0, Grid1.Cols - 1).Text = getsexgroup("femalesign", DATAset.Tables("db1").Rows(i).Item(0))
        Grid1.Column(Grid1.Cols - 1).Width = 60
        Grid1.Cell(0, Grid1.Cols - 1).WrapText = True
      End If

      If male = True Then
        Grid1.Cols = Grid1.Cols + 1
        Grid1.Column(Grid1.Cols - 1).CellType = FlexCell.CellTypeEnum.CheckBox
        Grid1.Cell(0, Grid1.Cols - 1).Text = getsexgroup("malesign", DATAset.Tables("db1").Rows(i).Item(0))
        Grid1.Column(Grid1.Cols - 1).Width = 60
        Grid1.Cell(0, Grid1.Cols - 1).WrapText = True
      End If

        If any = True Then
          Grid1.Cols = Grid1.Cols + 1
        Grid1.Column(Grid1.Cols - 1).CellType = FlexCell.CellTypeEnum.CheckBox
        Grid1.Cell(0, Grid1.Cols - 1).Text = getsexgroup("allsign", DATAset.Tables("db1").Rows(i).Item(0))
        Grid1.Column(Grid1.Cols - 1).Width = 60
          Grid1.Cell(0, Grid1.Cols - 1).WrapText = True
        End If
    Next

    '关闭数据库
    DBconnect.Close()
    DBconnect = Nothing

  End Sub

  ''' <summary>
  ''' Returns True when the table named by group_name holds at least one row whose item equals
  ''' item_name. Only the item value is a parameter; the table name is concatenated into the SQL.
  ''' </summary>
  Private Function Item_select(ByVal group_name, ByVal item_name) As Boolean
    '新建数据库映射对象
    Dim DBconnect As New OleDb.OleDbConnection("provider=Microsoft.Jet.OLEDB.4.0;data source=" & OpenFileName)
    '新建数据集合对象
    Dim DATAset As New DataSet

    '打开数据库
    DBconnect.Open()
    '发出SQL Select 查询语句
    Dim Sql0 As String = "select * from [" & group_name & "] where item=?"
    '新建数据映射适配器，提供数据库命令
    Dim daconnect0 As New OleDb.OleDbDataAdapter(Sql0, DBconnect)
    daconnect0.SelectCommand.Parameters.AddWithValue("?", item_name)

    daconnect0.Fill(DATAset, "db1")
    If DATAset.Tables("db1").Rows.Count > 0 Then
      Item_select = True
    Else
      Item_select = False
    End If
    DATAset = Nothing
    daconnect0 = Nothing
    '关闭数据库
    DBconnect.Close()
  End Function

  ''' <summary>
  ''' Ticks every empty, unlocked group cell. Locked cells and cells that already have text are left
  ''' alone.
  ''' </summary>
  Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
    Dim groupcol As Integer
    Dim colnum As Integer
    For groupcol = 1 To Grid1.Rows - 1
      For colnum = 3 To Grid1.Cols - 1
        If Not Grid1.Cell(groupcol, colnum).Locked Then
          If Grid1.Cell(groupcol, colnum).Text = "" Then
            Grid1.Cell(groupcol, colnum).Text = "√"
          End If
        End If
      Next
    Next
  End Sub

  ''' <summary>
  ''' The other dialog is shown modally first, and this dialog closes only after it returns.
  ''' </summary>
  Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
    My.Forms.SetSYSItem.ShowDialog()
    Me.Close()
  End Sub


  ''' <summary>
  ''' For each group column, locks the cells of rows already stored in that column's table. It then
  ''' appends extra rows drawn from that table, each locked and marked 1.
  ''' </summary>
  Private Sub DiaLog_Add_Item_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
    '新建数据库映射对象
    Dim DBconnect As New OleDb.OleDbConnection("provider=Microsoft.Jet.OLEDB.4.0;data source=" & OpenFileName)
    '新建数据集合对象
    Dim DATAset As New DataSet

    '打开数据库
    DBconnect.Open()

    Dim strSql As String
    Dim groupcol As Integer
    Dim groupname As String
    Dim colnum As Integer
    Dim colname As String
    Dim itemisselect As Boolean
    Dim itemname As String = ""
    Dim rowindex As Integer


    ' The column count is read once here, so it cannot change while the rows below are added.
    For colnum = 3 To Grid1.Cols - 1
      colname = Grid1.Cell(0, colnum).Text
      itemname = "select * from group_name where "
      Dim groupvalues As New System.Collections.Generic.List(Of String)
      For groupcol = 1 To Grid1.Rows - 1
        groupname = Grid1.Cell(groupcol, 1).Text
        ' Adds one " or item=?" per grid row, each matched by a name in groupvalues, so
        ' placeholders and parameters stay equal in count and order.
        itemname = itemname & " or item=?"
        groupvalues.Add(groupname)

        ' Opens and closes its own connection, once per cell.
        itemisselect = Item_select(colname, groupname)

        If itemisselect = True Then
          Grid1.Cell(groupcol, colnum).Text = 1
          Grid1.Cell(groupcol, colnum).Locked = True
        End If
      Next


      ' Only the leading " or " goes, so two or more rows keep theirs between the conditions.
      itemname = Replace(itemname, " or ", "", 1, 1)

      ' With no data rows the WHERE clause stays empty, so the whole table is read with no join
      ' and no parameters. Example: two rows A and B produce "where item=? or item=?" with
      ' parameters A, B.
      If itemname = "select * from group_name where " Then
        strSql = "select * from [" & colname & "] "
      Else
        ' This is a cross join: every group_name row matching a grid name is paired with every row
        ' of the column's table. Item(0) below is the first field of that joined result.
        strSql = "select * from (" & itemname & ") as g, [" & colname & "] "
      End If

      '新建数据映射适配器，提供数据库命令
      Dim daconnect As New OleDb.OleDbDataAdapter(strSql, DBconnect)
      If Not (itemname = "select * from group_name where ") Then
        For Each groupvalue As String In groupvalues
          daconnect.SelectCommand.Parameters.AddWithValue("?", groupvalue)
        Next
      End If

      DATAset.Clear()
      daconnect.Fill(DATAset, "db1")

      ' Rows added here count toward Grid1.Rows when the next column's loop starts, so later
      ' columns also check them through Item_select.
      For rowindex = 0 To DATAset.Tables("db1").Rows.Count - 1
        Grid1.AddItem(DATAset.Tables("db1").Rows(rowindex).Item(0) + Chr(9) + colname, True)
        Grid1.Cell(Grid1.Rows - 1, colnum).Text = 1
        Grid1.Cell(Grid1.Rows - 1, colnum).Locked = True
      Next
    Next

  End Sub

  ''' <summary>
  ''' Only locked cells react, which means cells already stored in the database.
  ''' </summary>
  Private Sub Grid1_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles Grid1.MouseDoubleClick
    Dim group_name, item_name As String
    Dim mr As Integer
    If Grid1.ActiveCell.Locked = True Then
      group_name = Grid1.Cell(Grid1.ActiveCell.Row, 1).Text
      item_name = Grid1.Cell(0, Grid1.ActiveCell.Col).Text
      ' Row 0 holds headers and columns 0–2 are fixed, so only data cells in group columns can be
      ' deleted.
      If Grid1.ActiveCell.Row > 0 And Grid1.ActiveCell.Col > 2 Then
        mr = MsgBox("确定取消已设置的项目" & item_name & group_name & "里吗？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "提问")
        ' 6 is the Yes result of a Yes/No message box.
        If mr = 6 Then
          Dim strsql As String
          ' As Item_select reads it: the table is the column header and the item the row's column 1.
          strsql = "delete * from [" & item_name & "] where item=?"
          Dim DBtest As New OleDb.OleDbConnection("provider=Microsoft.Jet.OLEDB.4.0;data source=" & OpenFileName)
          DBtest.Open()
          Dim daconnect0 As New OleDb.OleDbCommand(strsql, DBtest)
          daconnect0.Parameters.AddWithValue("?", group_name)
          daconnect0.ExecuteNonQuery()
          daconnect0.Dispose()
          DBtest.Close()
          ' Unlocking lets the cell be ticked and inserted again by OK. The cell's text is not
          ' cleared.
          Grid1.ActiveCell.Locked = False
        End If

      End If
    End If
  End Sub
End Class
End Namespace
