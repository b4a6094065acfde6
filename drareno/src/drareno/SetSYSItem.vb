' Shows the rows of table setsysitem from sports.mdb in the application's startup folder in a
' FlexCell grid for editing, and writes the edits back. Load opens the database, fills a DataSet
' ordered by sno, binds the grid, and sets up headers, widths and combo-box columns. OK derives
' insert, update and delete commands from the adapter's SELECT and saves the table; Cancel closes
' without calling Update. Leaving a cell or the grid runs checkgrid1 on that cell. The adapter and
' DataSet fields link Load to OK, and OK exits quietly if Load never created the adapter.
Imports System.Data.OleDb
Imports FlexCell
Namespace drareno
Public Class SetSYSItem
    '消息框标题; 系统项目库: 程序目录下的 sports.mdb (表 setsysitem); Jet 连接串前缀
    Private Const APP_NAME As String = "提示"
    Private Const TABLE_NAME As String = "\sports.mdb"
    ''' <summary>
    ''' ConnStr1 is prefixed to the full file path to build the Jet connection string in Load.
    ''' </summary>
    Private Const P_STR_CONN As String = ConnStr1
    ''' <summary>
    ''' Created in Load and reused by OK to save; it stays Nothing if the file is missing or Load
    ''' fails before the adapter is built.
    ''' </summary>
    Dim myDataAdapter As OleDbDataAdapter
    Dim myDataSet As DataSet

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Pushes the value still being edited into the bound table, so the Update below includes
        ' it.
        Grid1.EndCurrentEdit()
        If myDataAdapter Is Nothing Then
            Exit Sub
        End If

        Dim pPagerow As Integer
        Dim pPageCols As Integer
        Dim i As Integer
        Dim myCmdBuilder As OleDbCommandBuilder

        ' The builder derives the three commands from the SELECT * text, so the table needs a
        ' primary key or unique column for updates and deletes to be generated.
        myCmdBuilder = New OleDbCommandBuilder(myDataAdapter)
        myDataAdapter.DeleteCommand = myCmdBuilder.GetDeleteCommand()
        myDataAdapter.UpdateCommand = myCmdBuilder.GetUpdateCommand()
        myDataAdapter.InsertCommand = myCmdBuilder.GetInsertCommand()

        Try
            ' Update reopens the adapter's connection, which Load closed, and closes it again
            ' afterwards. On failure the rows keep their pending changes and the dialog stays
            ' open, so another OK click builds a new builder and retries.
            myDataAdapter.Update(myDataSet.Tables("setsysitem"))
        Catch ex As Exception
            myCmdBuilder.Dispose()
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            Exit Sub
        End Try
        myCmdBuilder.Dispose()

        myDataSet.Dispose()
        myDataAdapter.Dispose()
        ' Saves the scroll position and active cell, then refocuses that cell with redraw off and
        ' restores the top row, so the grid does not visibly jump.
        pPagerow = Grid1.TopRow
        pPageCols = Grid1.ActiveCell.Row
        i = Grid1.ActiveCell.Col
        Grid1.AutoRedraw = False
        Grid1.Cell(pPageCols, i).SetFocus()
        Grid1.TopRow = pPagerow

        Grid1.AutoRedraw = True
        Grid1.Refresh()

        ' The user is told the changes take effect only after logging in again.
        MsgBox("修改完毕，重新登陆系统后才能生效！", MsgBoxStyle.Exclamation, APP_NAME)
   
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub SetSYSItem_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' TABLE_NAME begins with a backslash, so plain concatenation gives a full path under
        ' StartupPath.
        Dim dataFile As String = Application.StartupPath & TABLE_NAME
        Try
            If (Not IO.File.Exists(dataFile)) Then
                MsgBox("数据表丢失，无法启动程序！", MsgBoxStyle.Critical, APP_NAME)
            Else
                Dim msconn As OleDbConnection = New OleDbConnection(P_STR_CONN & dataFile)
                myDataSet = New DataSet

                ' The connection is open only for Fill, and Finally closes it even if the query
                ' throws. The adapter keeps the connection for the later Update.
                msconn.Open()
                Try
                    myDataAdapter = New OleDbDataAdapter("SELECT * FROM setsysitem order by sno ", msconn)
                    myDataAdapter.Fill(myDataSet, "setsysitem")
                Finally
                    msconn.Close()
                End Try

                Grid1.NullText = ""
                Grid1.AllowUserSort = True
                Grid1.DisplayFocusRect = False
                Grid1.ExtendLastCol = True
                Grid1.DisplayRowArrow = True
                Grid1.BoldFixedCell = False
                Grid1.SetDataBinding(myDataSet, "setsysitem")
                ' Column 1 is hidden by giving it zero width, but it stays in the bound table and
                ' is still saved. Column 0 is the fixed row-header column.
                Grid1.Column(1).Width = 0
                Grid1.Column(0).Width = 15

                Grid1.Row(0).Height = 40

                Grid1.Cell(0, 2).Text = "检查内容"
                Grid1.Cell(0, 2).WrapText = True
                Grid1.Column(2).Width = 40

                Grid1.Cell(0, 3).Text = "数值"
                Grid1.Cell(0, 3).WrapText = True
                Grid1.Column(3).Width = 30

                Grid1.Cell(0, 4).Text = "文本内容"
                Grid1.Cell(0, 4).WrapText = True
                Grid1.Column(4).Width = 60


                Grid1.Cell(0, 5).Text = "附加内容"
                Grid1.Cell(0, 5).WrapText = True
                Grid1.Column(5).Width = 60

                Grid1.Cell(0, 6).Text = "纸张"
                Grid1.Cell(0, 6).WrapText = True
                Grid1.Column(6).Width = 60

                Grid1.Cell(0, 7).Text = "学校名称"
                Grid1.Cell(0, 7).WrapText = True
                Grid1.Column(7).Width = 30


                Grid1.Cell(0, 8).Text = "页眉文字大小"
                Grid1.Cell(0, 8).WrapText = True
                Grid1.Column(8).Width = 50

                Grid1.Cell(0, 9).Text = "页眉文字内容"
                Grid1.Cell(0, 9).WrapText = True
                Grid1.Column(9).Width = 60

                Grid1.Cell(0, 10).Text = "页眉是否粗体"
                Grid1.Cell(0, 10).WrapText = True
                Grid1.Column(10).Width = 60

                Grid1.Cell(0, 11).Text = "页眉底边距离页面上边"
                Grid1.Cell(0, 11).WrapText = True
                Grid1.Column(11).Width = 60

                Grid1.Cell(0, 12).Text = "成绩保留小数位数"
                Grid1.Cell(0, 12).WrapText = True
                Grid1.Column(12).Width = 60

                ' Each combo list is cleared before it is filled, so its items are not duplicated.
                Grid1.Column(5).CellType = CellTypeEnum.ComboBox
                Grid1.ComboBox(5).Locked = True
                Grid1.ComboBox(5).AutoComplete = True
                Grid1.ComboBox(5).Items.Clear()
                With Grid1.ComboBox(5).Items
                    .Add("单纯名次")
                    .Add("单纯分数")
                    .Add("第一个单元格是组+道次+姓名+成绩            第二个单元格是单位+名次")
                    .Add("第一个单元格是组+道次+姓名+成绩            第二个单元格是单位+名次+犯规记录")
                    .Add("第一个单元格是组+道次+姓名+成绩+名次      第二个单元格是单位+犯规记录")
                    .Add("第一个单元格是组+道次+姓名+成绩+名次      第二个单元格是单位")
                    .Add("第一个单元格是组+道次+姓名+成绩+名次+单位 第二个单元格是空")
                End With


                Grid1.Column(6).CellType = CellTypeEnum.ComboBox
                Grid1.ComboBox(6).AutoComplete = True
                Grid1.ComboBox(6).Locked = True
                Grid1.ComboBox(6).Items.Clear()
                With Grid1.ComboBox(6).Items
                    .Add("A4纸")
                    .Add("A3纸")
                End With

                Grid1.Column(9).CellType = CellTypeEnum.ComboBox
                Grid1.ComboBox(9).AutoComplete = True
                Grid1.ComboBox(9).Locked = True
                Grid1.ComboBox(9).Items.Clear()
                With Grid1.ComboBox(9).Items
                    .Add("粗体16号")
                    .Add("普通16号")
                    .Add("粗体18号")
                    .Add("普通18号")
                End With


                Grid1.Column(10).CellType = CellTypeEnum.ComboBox
                Grid1.ComboBox(10).AutoComplete = True
                Grid1.ComboBox(10).Locked = True
                Grid1.ComboBox(10).Items.Clear()
                With Grid1.ComboBox(10).Items
                    .Clear()
                    Dim strA() As String
                    ' Pieces are split on "|" and empty ones are skipped. For example, "A||B|"
                    ' gives "A", "", "B", "" and adds only A and B.
                    strA = All_CJGS.Split("|")
                    For i As Integer = 0 To UBound(strA)
                        If strA(i) <> "" Then
                            .Add(strA(i))
                        End If

                    Next
                End With

       
            End If


        Catch ex As Exception
            ' Any load error is only reported. The grid may be partly set up and the adapter may
            ' still be Nothing, in which case OK does nothing.
            MsgBox(ex.Message, MsgBoxStyle.Critical, APP_NAME)
        End Try
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Rows - 1 is the index of the last row because row 0 is the header.
        Grid1.Cell(Grid1.Rows - 1, 2).SetFocus()
    End Sub

    Private Sub Grid1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid1.Leave
        ' Checks the active cell when focus leaves the grid, covering an edit that was not
        ' followed by a move to another cell.
        checkgrid1(Grid1.ActiveCell.Row, Grid1.ActiveCell.Col)

    End Sub
    ''' <summary>
    ''' For column 4 only the first forbidden kind found is removed per call. Text containing both a
    ''' line feed and a comma loses only the line feed now, and the comma is removed on the next
    ''' check.
    ''' </summary>
    Private Sub checkgrid1(ByVal rows As Integer, ByVal cols As Integer)
        If cols = 4 Then
            If InStr(Grid1.Cell(rows, cols).Text, vbLf, CompareMethod.Binary) > 0 Then
                MsgBox("不能有回车符", MsgBoxStyle.Critical, APP_NAME)
                Grid1.Cell(rows, cols).Text = Grid1.Cell(rows, cols).Text.Replace(vbLf, "")
            ElseIf InStr(Grid1.Cell(rows, cols).Text, vbTab, CompareMethod.Binary) > 0 Then
                MsgBox("不能有TAB符", MsgBoxStyle.Critical, APP_NAME)
                Grid1.Cell(rows, cols).Text = Grid1.Cell(rows, cols).Text.Replace(vbTab, "")

            ElseIf InStr(Grid1.Cell(rows, cols).Text, ",", CompareMethod.Binary) > 0 Then
                MsgBox("不能有逗号", MsgBoxStyle.Critical, APP_NAME)
                Grid1.Cell(rows, cols).Text = Grid1.Cell(rows, cols).Text.Replace(",", "")
            End If
        ElseIf cols = 7 Or cols = 8 Or cols = 11 Then

            ' Columns 7, 8 and 11 must hold numbers. For example, "12.5" passes, while "abc" is
            ' cleared and focus goes back to the cell.
            If Not (IsNumeric(Grid1.Cell(rows, cols).Text)) Then
                MsgBox("该项必须是数字类型", MsgBoxStyle.Critical, APP_NAME)
                Grid1.Cell(rows, cols).Text = ""
                Grid1.Cell(rows, cols).SetFocus()
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' LeaveCell supplies the cell being left, so it is validated before the new cell becomes
    ''' active.
    ''' </summary>
    Private Sub Grid1_LeaveCell(ByVal Sender As System.Object, ByVal e As FlexCell.Grid.LeaveCellEventArgs) Handles Grid1.LeaveCell
        checkgrid1(e.Row, e.Col)
    End Sub
End Class
End Namespace
