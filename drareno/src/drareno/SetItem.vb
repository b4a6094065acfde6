' Lets the user review and set the competition rule of each group-and-item pair in the 分组 table.
' SetItem_Load and Button1_Click fill myDataSet from that table and bind it to Grid1, either
' unfiltered or filtered by the group chosen in ComboBoxGroup, with column 4 as a drop-down of
' rules. Editing a rule cell writes the value straight back to 分组 and 报名 through
' Grid1_CellChanging. OK_Button_Click walks every row of 分组 and rewrites its [成绩] from the stored
' rule and the stages isYuSai finds in 计分, then deletes or blanks scoring data for some rules
' before closing with OK. Each database step opens its own OleDb connection built from OleDBHead
' and OpenFileName.
Imports FlexCell

Namespace drareno
Public Class SetItem

  ''' <summary>
  ''' Shared by SetItem_Load, Button1_Click and OK_Button_Click; each one replaces both with new
  ''' instances before filling, so nothing carries over between calls.
  ''' </summary>
  Dim myDataAdapter As System.Data.OleDb.OleDbDataAdapter
  Dim myDataSet As DataSet

  ''' <summary>
  ''' Connection-string prefix; every connection in this class appends OpenFileName to it.
  ''' </summary>
  Private Const OleDBHead As String = ConnStr1
  ' 分组的列表: 第1列(隐藏)是组别与项目连成的编号, 第2~4列是组别、项目、比赛规则。
  Private Const gSql_selectGrades As String = "SELECT [IA组别] & '-' & [IB项目] AS 编号, [IA组别], [IB项目], [成绩] FROM 分组"
  ' 按组别筛选: gSql_selectGrades1 & gSql_selectGrades2, 组别作参数
  Private Const gSql_selectGrades1 As String = gSql_selectGrades & " WHERE [IA组别] = ?"
  Private Const gSql_selectGrades2 As String = " ORDER BY [IB项目]"
  ' 计分.赛制 里的赛段 (isYuSai 在 ",值1,值2," 中查找, 所以两边带逗号): 1 预赛, 2 复赛, 3 半决赛
  Private Const gSql_YuSai1 As String = ",预赛,"
  Private Const gSql_YuSai2 As String = ",复赛,"
  Private Const gSql_YuSai3 As String = ",半决赛,"

  Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
    Dim polygon1 As String
    Dim polygon2 As String
    Dim AimCode As String
    Dim myAccessB As String
    Dim myAccessC As String
    Dim myAccessE As String
    Dim myCommand5 As System.Data.OleDb.OleDbCommand
    Dim myConnection4 As New System.Data.OleDb.OleDbConnection(OleDBHead & OpenFileName)
    myConnection4.Open()
    ' The Finally closes the connection even if a query throws; the message box and the dialog
    ' close below run only when the whole loop succeeds.
    Try
    myAccessB = "SELECT * FROM 分组"
    myDataSet = New DataSet
    myDataAdapter = New System.Data.OleDb.OleDbDataAdapter(myAccessB, myConnection4)
    myDataAdapter.Fill(myDataSet, "分组")
    ' Reads the table with SELECT *, so Item(0), Item(1) and Item(2) depend on the table's column
    ' order; they are used as group, item and stored rule and must match the [IA组别] and [IB项目]
    ' values in the WHERE clauses below.
    For i As Integer = 0 To CType(myDataSet.Tables("分组").Rows.Count - 1, Integer)
      polygon1 = myDataSet.Tables("分组").Rows(i).Item(0)
      polygon2 = myDataSet.Tables("分组").Rows(i).Item(1)
      AimCode = myDataSet.Tables("分组").Rows(i).Item(2)
      Dim myAccessD As String
      ' Worked case: 团体赛 with a 计分 row whose 赛制 is 复赛 gives isYuSai 2, so 淘汰赛 is stored; with no
      ' stage found (0) the rule is kept as it is. Any other rule, such as 积分, is stored as 淘汰赛.
      If AimCode = "团体赛" Or AimCode = "个人赛" Then
        Dim tmp As Integer = isYuSai(polygon1, polygon2)
        If tmp = 1 Then
          myAccessD = "淘汰赛"
        ElseIf tmp = 2 Then
          myAccessD = "淘汰赛"
        ElseIf tmp = 3 Then
          myAccessD = "淘汰赛"
        Else
          myAccessD = AimCode
        End If
      Else
        myAccessD = "淘汰赛"
      End If

      ' OleDb binds ? parameters by position, so the three AddWithValue calls must stay in the
      ' order 成绩, 组别, 项目.
      myAccessC = "UPDATE 分组 SET [成绩] = ?" & " WHERE " & _
            "[IA组别] = ?" & " AND " & "[IB项目] = ?" & ";"
      Dim myCommand4 As New System.Data.OleDb.OleDbCommand(myAccessC, myConnection4)
      myCommand4.Parameters.AddWithValue("?", Trim(myAccessD))
      myCommand4.Parameters.AddWithValue("?", polygon1)
      myCommand4.Parameters.AddWithValue("?", polygon2)
      myCommand4.ExecuteNonQuery()

      ' The branches test the rule read from the row, not myAccessD, so a row holding 积分 is
      ' rewritten to 淘汰赛 above and also has its 积分 scoring cleared here. Rules other than these
      ' three get no deletion.
      If AimCode = "积分" Then
        ' Removes only the 计分 rows whose [IL项目类型] equals the rule, then clears 个人成绩 and 得分 for
        ' every 报名 row of the group and item; concatenating vbNullString leaves an empty ''
        ' literal in the SQL.
        myAccessC = "DELETE FROM 计分 WHERE " & _
            "[IA组别] = ?" & " AND " & "[IB项目] = ?" & " AND " & _
            "[IL项目类型] = ?" & ";"
        myCommand5 = New System.Data.OleDb.OleDbCommand(myAccessC, myConnection4)
        myCommand5.Parameters.AddWithValue("?", polygon1)
        myCommand5.Parameters.AddWithValue("?", polygon2)
        myCommand5.Parameters.AddWithValue("?", AimCode)
        myCommand5.ExecuteNonQuery()
        myAccessE = "UPDATE 报名 SET [个人成绩] = '" & vbNullString & "'" & "," & _
            "[得分] = '" & vbNullString & "'" & " WHERE [ID组别] = ?" & " AND " & "[IE项目] = ?" & ";"
        myCommand5 = New System.Data.OleDb.OleDbCommand(myAccessE, myConnection4)
        myCommand5.Parameters.AddWithValue("?", polygon1)
        myCommand5.Parameters.AddWithValue("?", polygon2)
        myCommand5.ExecuteNonQuery()
      ElseIf AimCode = "原始得分" Then
        ' Same deletion as for 积分; the update filtered on [团体成绩] is followed by an unfiltered one,
        ' so in the end every 报名 row of the group and item is blanked.
        myAccessC = "DELETE FROM 计分 WHERE " & _
            "[IA组别] = ?" & " AND " & "[IB项目] = ?" & " AND " & _
            "[IL项目类型] = ?" & ";"
        myCommand5 = New System.Data.OleDb.OleDbCommand(myAccessC, myConnection4)
        myCommand5.Parameters.AddWithValue("?", polygon1)
        myCommand5.Parameters.AddWithValue("?", polygon2)
        myCommand5.Parameters.AddWithValue("?", AimCode)
        myCommand5.ExecuteNonQuery()
        myAccessE = "UPDATE 报名 SET [个人成绩] = '" & vbNullString & "'" & "," & _
            "[得分] = '" & vbNullString & "'" & " WHERE [ID组别] = ?" & " AND " & "[IE项目] = ?" & _
            " AND [团体成绩] <> '';"
        myCommand5 = New System.Data.OleDb.OleDbCommand(myAccessE, myConnection4)
        myCommand5.Parameters.AddWithValue("?", polygon1)
        myCommand5.Parameters.AddWithValue("?", polygon2)
        myCommand5.ExecuteNonQuery()
        myAccessE = "UPDATE 报名 SET [个人成绩] = '" & vbNullString & "'" & "," & _
            "[得分] = '" & vbNullString & "'" & " WHERE [ID组别] = ?" & " AND " & "[IE项目] = ?" & ";"
        myCommand5 = New System.Data.OleDb.OleDbCommand(myAccessE, myConnection4)
        myCommand5.Parameters.AddWithValue("?", polygon1)
        myCommand5.Parameters.AddWithValue("?", polygon2)
        myCommand5.ExecuteNonQuery()
      ElseIf AimCode = "预赛" Then
        ' 预赛 runs the same delete, then three blanking updates: one filtered on [成绩测试], one on
        ' [团体成绩], and a last unfiltered one that reaches every 报名 row of the group and item.
        myAccessC = "DELETE FROM 计分 WHERE " & _
            "[IA组别] = ?" & " AND " & "[IB项目] = ?" & " AND " & _
            "[IL项目类型] = ?" & ";"
        myCommand5 = New System.Data.OleDb.OleDbCommand(myAccessC, myConnection4)
        myCommand5.Parameters.AddWithValue("?", polygon1)
        myCommand5.Parameters.AddWithValue("?", polygon2)
        myCommand5.Parameters.AddWithValue("?", AimCode)
        myCommand5.ExecuteNonQuery()
        myAccessE = "UPDATE 报名 SET [个人成绩] = '" & vbNullString & "'" & "," & _
            "[得分] = '" & vbNullString & "'" & " WHERE [ID组别] = ?" & " AND " & "[IE项目] = ?" & _
            " AND [成绩测试] <> '';"
        myCommand5 = New System.Data.OleDb.OleDbCommand(myAccessE, myConnection4)
        myCommand5.Parameters.AddWithValue("?", polygon1)
        myCommand5.Parameters.AddWithValue("?", polygon2)
        myCommand5.ExecuteNonQuery()
        myAccessE = "UPDATE 报名 SET [个人成绩] = '" & vbNullString & "'" & "," & _
            "[得分] = '" & vbNullString & "'" & " WHERE [ID组别] = ?" & " AND " & "[IE项目] = ?" & _
            " AND [团体成绩] <> '';"
        myCommand5 = New System.Data.OleDb.OleDbCommand(myAccessE, myConnection4)
        myCommand5.Parameters.AddWithValue("?", polygon1)
        myCommand5.Parameters.AddWithValue("?", polygon2)
        myCommand5.ExecuteNonQuery()
        myAccessE = "UPDATE 报名 SET [个人成绩] = '" & vbNullString & "'" & "," & _
            "[得分] = '" & vbNullString & "'" & " WHERE [ID组别] = ?" & " AND " & "[IE项目] = ?" & ";"
        myCommand5 = New System.Data.OleDb.OleDbCommand(myAccessE, myConnection4)
        myCommand5.Parameters.AddWithValue("?", polygon1)
        myCommand5.Parameters.AddWithValue("?", polygon2)
        myCommand5.ExecuteNonQuery()
      End If
    Next
    Finally
      myConnection4.Close()
    End Try

    MsgBox("修改完成！", MsgBoxStyle.Exclamation, "系统提示")
    Me.DialogResult = DialogResult.OK
    Me.Close()
  End Sub
  ''' <summary>
  ''' Collects every 赛制 value from 计分 for the group and item and returns the latest stage found: 3
  ''' for 半决赛, 2 for 复赛, 1 for 预赛, 0 for none. It opens and closes its own connection rather than
  ''' using the one held open by OK_Button_Click.
  ''' </summary>
  Private Function isYuSai(ByVal ItemGroup As String, ByVal ItemName As String) As Integer
    Dim myAccessB As String
    Dim MyConnection As System.Data.OleDb.OleDbConnection
    Dim ysDataAdapter As System.Data.OleDb.OleDbDataAdapter
    Dim ysDataSet As DataSet
    myAccessB = "SELECT 赛制 FROM 计分 WHERE [IA组别] = ? AND [IB项目] = ?;"
    MyConnection = New System.Data.OleDb.OleDbConnection(OleDBHead & OpenFileName)
    MyConnection.Open()
    ysDataSet = New DataSet
    ysDataAdapter = New System.Data.OleDb.OleDbDataAdapter(myAccessB, MyConnection)
    ysDataAdapter.SelectCommand.Parameters.AddWithValue("?", ItemGroup)
    ysDataAdapter.SelectCommand.Parameters.AddWithValue("?", ItemName)
    ysDataAdapter.Fill(ysDataSet, "计分")
    MyConnection.Close()
    Dim rowcount As Integer = ysDataSet.Tables("计分").Rows.Count - 1
    ' Wrapping each value in commas makes the InStr tests match whole values only. For example,
    ' rows 预赛 and 复赛 give ",预赛,复赛,", which contains ",复赛," and returns 2; with no rows the string
    ' stays "," and the result is 0.
    Dim tmpS As String = ","
    For i As Integer = 0 To rowcount
      tmpS = tmpS & ysDataSet.Tables("计分").Rows(i)(0) & ","
    Next
    ' Checked from the latest stage down, so 半决赛 wins whenever it appears together with earlier
    ' stages.
    If InStr(tmpS, gSql_YuSai3) > 0 Then
      Return 3
    ElseIf InStr(tmpS, gSql_YuSai2) > 0 Then
      Return 2
    ElseIf InStr(tmpS, gSql_YuSai1) > 0 Then
      Return 1
    Else
      Return 0
    End If
  End Function

  Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Me.DialogResult = DialogResult.Cancel
    Me.Close()
  End Sub
  Private Sub SetItem_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
    Dim s() As String
    Dim i As Integer
    ' Empty pieces from the split, such as the one before the leading "#", are skipped. 全部 stays at
    ' index 0 as the default, and Button1_Click treats it as no filter.
    s = Split(allgroupnames(), "#")
    ComboBoxGroup.Items.Clear()
    ComboBoxGroup.Items.Add("全部")
    For i = 0 To UBound(s)
      If s(i) <> "" Then
        ComboBoxGroup.Items.Add(s(i))
      End If
    Next
    ' Selects 全部, so the grid first shows every row, matching the unfiltered query loaded below.
    ComboBoxGroup.Text = ComboBoxGroup.Items(0)

    Dim myConnection As New System.Data.OleDb.OleDbConnection(OleDBHead & OpenFileName)
    myConnection.Open()

    ' 用 SQL 指定生成 DataAdapter 的数据源
    myDataAdapter = New System.Data.OleDb.OleDbDataAdapter(gSql_selectGrades, myConnection)

    ' 生成并填充 Dataset 对象
    myDataSet = New DataSet
    myDataAdapter.Fill(myDataSet, "分组")

    ' The query yields 编号, 组别, 项目 and 成绩, which land in columns 1 to 4 after the fixed column 0;
    ' column 1 (编号) is hidden by width 0 and column 4 becomes the rule drop-down.
    With Grid1
      .AllowUserSort = True
      .DisplayFocusRect = False
      .DisplayRowArrow = True
      .BoldFixedCell = False

      ' 显示数据集中的内容
      .SetDataBinding(myDataSet, "分组")

      .Cell(0, 2).Text = "组别"
      .Cell(0, 3).Text = "项目"
      .Cell(0, 4).Text = "比赛规则"
      .Cell(0, 5).Text = "项目类型"
      .Cell(0, 6).Text = "创建时间"
      .Cell(0, 7).Text = "创建时间"
      .Cell(0, 8).Text = "选手范围"
      .Cell(0, 9).Text = "成绩类型"
      .Column(3).Width = 180
      .Column(5).Width = 180

      .Column(6).Width = 0
      .Column(7).Width = 0
      .Column(8).Width = 0
      .Column(9).Width = 0
      .Column(10).Width = 0
      .Column(11).Width = 0
      .Column(12).Width = 0
      .Column(13).Width = 0
      .AllowUserResizing = ResizeEnum.None
      .AllowUserReorderColumn = False
      ' Rule cells are chosen from the five values that OK_Button_Click and Grid1_CellChanging act
      ' on.
      .Column(4).CellType = CellTypeEnum.ComboBox

      .ComboBox(4).AutoComplete = True
      .ComboBox(4).Locked = True
      .ComboBox(4).Items.Clear()
      With .ComboBox(4).Items
        .Add("团体赛")
        .Add("个人赛")
        .Add("积分")
        .Add("原始得分")
        .Add("预赛")
      End With

      .Column(0).Width = 8
      .Column(1).Width = 0
      ' Group and item cells are locked because they form the key that Grid1_CellChanging uses to
      ' find the rows to update.
      .Column(2).Locked = True
      .Column(3).Locked = True
      .Column(5).Locked = True
      .Column(6).Locked = True
      .Column(7).Locked = True

      myConnection.Close()
      .AutoRedraw = True
      .Refresh()


    End With
    ' The help bar's current text is saved in oldhelp before it is replaced with the guide for
    ' score expressions.
    oldhelp = SpcmsMain.textboxhelp.Text
    SpcmsMain.textboxhelp.Text = "请输入项目成绩的修改表达式:[成绩]代表此项目原始成绩;""="" 代表用原始成绩替换成绩,*号代表乘,/号代表除，+号代表加，-号代表减"

  End Sub

  ''' <summary>
  ''' Reloads the grid for the group chosen in ComboBoxGroup; the unfiltered query has no ORDER BY,
  ''' and the filtered one sorts by item.
  ''' </summary>
  Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
    Dim myConnection As New System.Data.OleDb.OleDbConnection(OleDBHead & OpenFileName)
    Dim myAccessB As String
    If ComboBoxGroup.Text = "全部" Then
      myAccessB = gSql_selectGrades
    Else
      ' Any other choice filters by that group, the trimmed name given as the query's parameter.
      myAccessB = gSql_selectGrades1 & gSql_selectGrades2
    End If
    myConnection.Open()

    ' 用 SQL 指定生成 DataAdapter 的数据源
    myDataSet = New DataSet
    myDataAdapter = New System.Data.OleDb.OleDbDataAdapter(myAccessB, myConnection)
    ' The parameter is added only for the filtered query, which is told apart from the plain one
    ' by comparing the SQL strings.
    If myAccessB <> gSql_selectGrades Then myDataAdapter.SelectCommand.Parameters.AddWithValue("?", Trim(ComboBoxGroup.Text))

    ' 生成并填充 Dataset 对象
    myDataAdapter.Fill(myDataSet, "分组")
    myConnection.Close()
    ' Rebinding to the new DataSet is followed by the same header, width, lock and drop-down setup
    ' as in SetItem_Load, so a change to the grid layout must be made in both places.
    With Grid1
      .AllowUserSort = True
      .DisplayFocusRect = False
      .DisplayRowArrow = True
      .BoldFixedCell = False

      ' 显示数据集中的内容
      .SetDataBinding(myDataSet, "分组")

      .Cell(0, 2).Text = "组别"
      .Cell(0, 3).Text = "项目"
      .Cell(0, 4).Text = "比赛规则"
      .Cell(0, 5).Text = "项目类型"
      .Cell(0, 6).Text = "创建时间"
      .Cell(0, 7).Text = "创建时间"
      .Cell(0, 8).Text = "选手范围"
      .Cell(0, 9).Text = "成绩类型"
      .Column(3).Width = 180
      .Column(5).Width = 180

      .Column(6).Width = 0
      .Column(7).Width = 0
      .Column(8).Width = 0
      .Column(9).Width = 0
      .Column(10).Width = 0
      .Column(11).Width = 0
      .Column(12).Width = 0
      .Column(13).Width = 0
      .AllowUserResizing = ResizeEnum.None
      .AllowUserReorderColumn = False
      .Column(4).CellType = CellTypeEnum.ComboBox

      .ComboBox(4).AutoComplete = True
      .ComboBox(4).Locked = True
      .ComboBox(4).Items.Clear()
      With .ComboBox(4).Items
        .Add("团体赛")
        .Add("个人赛")
        .Add("积分")
        .Add("原始得分")
        .Add("预赛")
      End With

      .Column(0).Width = 8
      .Column(1).Width = 0
      .Column(2).Locked = True
      .Column(3).Locked = True
      .Column(5).Locked = True
      .Column(6).Locked = True
      .Column(7).Locked = True

      myConnection.Close()
      .AutoRedraw = True
      .Refresh()
    End With
  End Sub
  ''' <summary>
  ''' Closes with Cancel, but rule edits made in the grid have already been written by
  ''' Grid1_CellChanging and stay in the database.
  ''' </summary>
  Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
    Me.DialogResult = DialogResult.Cancel
    Me.Close()
  End Sub

  ''' <summary>
  ''' Writes a rule edit to the database at once. For column 4 of a data row (row 0 is the header),
  ''' it sets 分组.[成绩] and 报名.[得分] of the row's group (column 2) and item (column 3) to the text the
  ''' rule cell holds when the event fires.
  ''' </summary>
  Private Sub Grid1_CellChanging(ByVal Sender As Object, ByVal e As FlexCell.Grid.CellChangingEventArgs) Handles Grid1.CellChanging
    If e.Col = 4 And e.Row > 0 Then
      Dim IACode As String
      Dim IBCode As String
      Dim AimCode As String

      IACode = Grid1.Cell(e.Row, 2).Text
      IBCode = Grid1.Cell(e.Row, 3).Text
      AimCode = Grid1.Cell(e.Row, 4).Text

      Dim myConnection4 As New System.Data.OleDb.OleDbConnection(OleDBHead & OpenFileName)
      Dim myAccessC As String
      myAccessC = "UPDATE " & _
            "分组 SET [成绩] = ?" & _
          " WHERE [IA组别] = ?" & " AND " & "[IB项目] = ?" & ";"
      myConnection4.Open()
      Dim myCommand10 As New System.Data.OleDb.OleDbCommand(myAccessC, myConnection4)
      ' Positional parameters again: the value first, then group and item in the order of the ?
      ' marks.
      myCommand10.Parameters.AddWithValue("?", AimCode)
      myCommand10.Parameters.AddWithValue("?", IACode)
      myCommand10.Parameters.AddWithValue("?", IBCode)
      myCommand10.ExecuteNonQuery()
      ' 报名 is matched on [ID组别] and [IE项目] with the same group and item values used for 分组 above.
      myAccessC = "UPDATE " & _
            "报名 SET [得分] = ?" & _
          " WHERE [ID组别] = ?" & " AND " & "[IE项目] = ?" & ";"
      Dim myCommand4 As New System.Data.OleDb.OleDbCommand(myAccessC, myConnection4)
      myCommand4.Parameters.AddWithValue("?", AimCode)
      myCommand4.Parameters.AddWithValue("?", IACode)
      myCommand4.Parameters.AddWithValue("?", IBCode)
      myCommand4.ExecuteNonQuery()
      myCommand4.Dispose()
      myConnection4.Close()
    End If
  End Sub
End Class
End Namespace
