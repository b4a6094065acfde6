' Edits two linked tables of the Access database ItemBase.mdb in the program folder. Grid1 shows
' the Items table of series. Grid2 shows the package table whose name is the series text in column
' 3 of the row last clicked in Grid1. Clicking a different Grid1 row checks Grid2 for duplicate
' package names and saves it before the next table is bound. OK runs both duplicate checks, saves
' Grid2 and then Grid1, and closes, while Cancel closes without writing. Grid1's columns 4 and 5
' are kept paired by its CellChange handler, using the choice list built when Items is loaded.
Imports FlexCell

Namespace drareno
Public Class AllItemForm
    ''' <summary>
    ''' Adapter and data set for the Items table behind Grid1; AllSyaitemlist assigns new instances
    ''' each time it runs, and savegrid1 disposes them after a successful write.
    ''' </summary>
    Private myDataAdapter As System.Data.OleDb.OleDbDataAdapter
    Private myDataSet As System.Data.DataSet
    ''' <summary>
    ''' Adapter and data set for the current series' package table, filled under the name ZIJI;
    ''' created in Grid1_Click and disposed by saveGrid2 after a successful write.
    ''' </summary>
    Private myDataAdapterF As System.Data.OleDb.OleDbDataAdapter
    Private myDataSetF As System.Data.DataSet
    ''' <summary>
    ''' CellChange does nothing until the form's first load has finished, so the cell writes made
    ''' while Grid1 is first set up do not trigger the column 4/5 pairing.
    ''' </summary>
    Dim grid_ok As Boolean = False
    ''' <summary>
    ''' Non-empty choices for Grid1 column 5, built in AllSyaitemlist; its first entry is the value
    ''' written when column 4 becomes 非固定. It stays Nothing until a load runs with OpenFileName set.
    ''' </summary>
    Private feizhistr() As String
    ''' <summary>
    ''' Starts at 0, the header row, so the first click on any data row always loads Grid2.
    ''' </summary>
    Dim Old_row As Integer = 0

    ''' <summary>
    ''' Ends the current edit, writes Items back, then reloads and restores the scroll position and
    ''' active cell. False when the update fails.
    ''' </summary>
    Private Function savegrid1() As Boolean
        ' Commits the cell still being edited into myDataSet so that Update sees it.
        Grid1.EndCurrentEdit()
        ' The builder derives the insert, update and delete statements from the adapter's SELECT *
        ' FROM Items; update and delete need the table to expose a primary key or unique column.
        Dim Cmdbd As New System.Data.OleDb.OleDbCommandBuilder(myDataAdapter)
        myDataAdapter.DeleteCommand = Cmdbd.GetDeleteCommand
        myDataAdapter.UpdateCommand = Cmdbd.GetUpdateCommand
        myDataAdapter.InsertCommand = Cmdbd.GetInsertCommand

        Try
            myDataAdapter.Update(myDataSet.Tables("Items"))
        Catch myException As Exception
            Cmdbd.Dispose()
            MsgBox(myException.Message, MsgBoxStyle.Exclamation)

            Return False
        End Try
        Cmdbd.Dispose()
        ' Both are disposed before the reload because AllSyaitemlist assigns new instances to the
        ' two fields.
        myDataSet.Dispose()
        myDataAdapter.Dispose()
        ' Scroll position and active cell are captured before rebinding, since the reload rebuilds
        ' the grid's rows.
        Dim toprow As Integer = Grid1.TopRow
        Dim row As Integer = Grid1.ActiveCell.Row
        Dim col As Integer = Grid1.ActiveCell.Col
        Grid1.AutoRedraw = False
        AllSyaitemlist()
        Grid1.Cell(row, col).SetFocus()
        ' Set after SetFocus so the saved scroll position is the one left on screen.
        Grid1.TopRow = toprow
        Grid1.AutoRedraw = True
        Grid1.Refresh()
        MsgBox("修改系列套餐成功！", MsgBoxStyle.Exclamation, "提示！")
        Return True
    End Function

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim row As Integer
        Dim chk_item1 As String
        Dim chk_item2 As String
        Dim b As Boolean = False
        ' Series names clash when either contains the other, not only when they are equal: 'AB'
        ' against 'ABC' is reported. Each pair is checked once, and the first clash shows one
        ' message and ends both loops.
        For row = 1 To Grid1.Rows - 1
            chk_item1 = Grid1.Cell(row, 3).Text
            If chk_item1 <> "" Then
                For row1 = row + 1 To Grid1.Rows - 1
                    chk_item2 = Grid1.Cell(row1, 3).Text
                    If chk_item2 <> "" Then
                        If InStr(chk_item1, chk_item2) > 0 Or InStr(chk_item2, chk_item1) > 0 Then
                            b = True
                            MsgBox("与" & chk_item1 & "有重复的系列彩票" & chk_item2 & "!", MsgBoxStyle.Exclamation, "提示！")
                            Exit For
                        End If

                    End If

                Next
            End If
            If b = True Then
                Exit For
            End If
        Next
        ' Package names in Grid2 must differ exactly; a clash sets b and stops the scan in the
        ' same way.
        For row = 1 To Grid2.Rows - 1
            chk_item1 = Grid2.Cell(row, 3).Text
            If chk_item1 <> "" Then
                For row1 = row + 1 To Grid2.Rows - 1
                    chk_item2 = Grid2.Cell(row1, 3).Text
                    If chk_item2 = chk_item1 Then
                        b = True
                        MsgBox("与" & chk_item1 & "有重复的系列套餐" & chk_item2 & "!", MsgBoxStyle.Exclamation, "提示！")
                        Exit For
                    End If

                Next
            End If
            If b = True Then
                Exit For
            End If
        Next
        If b = False Then
            ' A failed save keeps the dialog open with the edits, so the user can retry.
            If Not saveGrid2() OrElse Not savegrid1() Then Exit Sub
            ' Both grids are unbound before closing, because the saves have already disposed their
            ' data sets.
            Grid1.DataSource = Nothing
            Grid2.DataSource = Nothing
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Nothing is written, so unsaved edits in either data set are dropped with the form.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub AllItemForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        AllSyaitemlist()
        grid_ok = True
    End Sub

    Private Sub AllSyaitemlist()
        ' The database must sit in the program folder. When it is missing, only the message shows
        ' and Grid1 stays unbound, but Grid2's empty layout below is still built.
        Dim sMain As String = Application.StartupPath & "\ItemBase.mdb"
        Try
            If Not System.IO.File.Exists(sMain) Then
                MsgBox("没有找到数据库文件，请把数据库ItemBase.mdb放置目录：" & Application.StartupPath & "，然后重新启动程序。", MsgBoxStyle.Critical, "提示！")
            Else
                Dim myConnection As System.Data.OleDb.OleDbConnection = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & sMain)
                myDataSet = New System.Data.DataSet
                myDataAdapter = New System.Data.OleDb.OleDbDataAdapter("SELECT * FROM Items ORDER BY ID", myConnection)
                ' After Fill the rows are held in myDataSet, so the grid works on them without the
                ' connection.
                myDataAdapter.Fill(myDataSet, "Items")

                myConnection.Close()
                Grid1.NullText = ""
                Grid1.AllowUserSort = True
                Grid1.DisplayFocusRect = False
                Grid1.ExtendLastCol = True
                Grid1.DisplayRowArrow = True
                Grid1.BoldFixedCell = False
                Grid1.SetDataBinding(myDataSet, "Items")
                ' Column 1 is the first bound field and is hidden by its zero width; column 0 is
                ' the narrow row-header column.
                Grid1.Column(1).Width = 0
                Grid1.Column(0).Width = 15
                Grid1.Cell(0, 2).Text = "系列编号"
                Grid1.Cell(0, 3).Text = "系列彩票"
                Grid1.Cell(0, 4).Text = "计奖方式"
                Grid1.Cell(0, 5).Text = "非固定注数"
                ' Column 4 offers exactly the two values that the CellChange pairing tests for.
                Grid1.Column(4).CellType = CellTypeEnum.ComboBox
                Grid1.ComboBox(4).AutoComplete = True
                Grid1.ComboBox(4).Locked = True
                Grid1.ComboBox(4).Items.Clear()
                With Grid1.ComboBox(4).Items
                    .Add("固定注数")
                    .Add("非固定")
                End With
                Dim ds As String
                ' With OpenFileName empty, column 5 keeps its default cell type and feizhistr is
                ' left as it was.
                If OpenFileName = "" Then
                Else
                    Dim sC_FengzhiArr() As String = Split(load_fengzhi(), "#")
                    Dim f_g As Integer = 0
                    Grid1.Column(5).CellType = CellTypeEnum.ComboBox
                    Grid1.ComboBox(5).AutoComplete = True
                    Grid1.ComboBox(5).Locked = True
                    Grid1.ComboBox(5).Items.Clear()
                    ' ds starts as a comma and gains a comma plus each non-empty entry. For
                    ' entries A and B it becomes ',,A,B', and removing ',,' leaves 'A,B', which
                    ' splits into {A, B}. A single entry A gives ',,A' and then 'A'. 非封闭 is added
                    ' to the list but not to ds.
                    ds = ","
                    With Grid1.ComboBox(5).Items
                        For f_g = 0 To UBound(sC_FengzhiArr)
                            If sC_FengzhiArr(f_g) <> "" Then
                                .Add(sC_FengzhiArr(f_g))
                                ds = ds & "," & sC_FengzhiArr(f_g)
                            End If

                        Next
                        .Add("非封闭")

                        ds = ds.Replace(",,", "")
                    End With
                    ' InStr returns 0 for 'A', which has no comma, so the result is {A}. With no
                    ' entries ds stays ',', where InStr gives 1, so feizhistr becomes {','}.
                    If InStr(ds, ",") > 1 Then
                        feizhistr = ds.Split(","c)
                    Else
                        feizhistr = New String() {ds}
                    End If

                End If

            End If


            ' Until a series row is clicked, Grid2 is unbound, with a header row, one empty row
            ' and 11 columns.
            Grid2.Rows = 2
            Grid2.Cols = 11
            Grid2.Column(1).Width = 0
            Grid2.Column(0).Width = 15
            Grid2.Row(0).Height = 35
            Grid2.NullText = ""
            Grid2.Cell(0, 2).Text = "套餐编号"
            Grid2.Cell(0, 3).Text = "套餐"

            Grid2.Cell(0, 4).Text = "所属系列"
            Grid2.Cell(0, 5).Text = "复式"
            Grid2.Cell(0, 6).Text = "党派"
            Grid2.Cell(0, 7).Text = "分析模型"
            Grid2.Cell(0, 8).Text = "中奖范围"
            Grid2.Cell(0, 9).Text = "分析方向"
            Grid2.Cell(0, 10).Text = "中选方向"
            Grid2.Cell(0, 10).WrapText = True


            Grid2.Column(5).CellType = CellTypeEnum.ComboBox
            Grid2.ComboBox(5).Locked = True
            Grid2.ComboBox(5).AutoComplete = True
            Grid2.ComboBox(5).Items.Clear()
            With Grid2.ComboBox(5).Items
                .Add("理复")
                .Add("约定")
            End With
            Grid2.Column(6).CellType = CellTypeEnum.ComboBox
            Grid2.ComboBox(6).AutoComplete = True
            Grid2.ComboBox(6).Locked = True
            Grid2.ComboBox(6).Items.Clear()
            With Grid2.ComboBox(6).Items
                .Add("民主进步党")
                .Add("富功党")
            End With
            Grid2.Column(8).CellType = CellTypeEnum.ComboBox
            Grid2.ComboBox(8).AutoComplete = True
            Grid2.ComboBox(8).Locked = True
            Grid2.ComboBox(8).Items.Clear()
            With Grid2.ComboBox(8).Items
                .Add("全部范围")
                .Add("形态范围")
                .Add("出局方向")
                .Add("固定范围")
            End With
            Grid2.Column(9).CellType = CellTypeEnum.ComboBox
            Grid2.ComboBox(9).AutoComplete = True
            Grid2.ComboBox(9).Locked = True
            Grid2.ComboBox(9).Items.Clear()
            With Grid2.ComboBox(9).Items
                .Clear()
                ' Column 9's choices come from All_CJGS split on '|', skipping empty pieces such
                ' as one left by a trailing separator.
                Dim as_All_CJGS() As String = All_CJGS.Split("|"c)
                Dim i As Integer
                For i = 0 To UBound(as_All_CJGS)
                    If as_All_CJGS(i) <> "" Then .Add(as_All_CJGS(i))
                Next
            End With
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Rebinds Grid1 to a freshly read data set, so any unsaved Grid1 edits disappear.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        AllSyaitemlist()
    End Sub

    Private Sub Grid1_CellChange(ByVal Sender As Object, ByVal e As FlexCell.Grid.CellChangeEventArgs) Handles Grid1.CellChange

        ' Pairing rule: 固定注数 in column 4 goes with 非封闭 in column 5, and 非固定 goes with any other
        ' column 5 value, defaulting to the first feizhistr entry.
        If grid_ok Then
            Dim row As Integer = e.Row
            Dim col As Integer = e.Col
            If col = 4 Then
                If Grid1.Cell(row, 4).Text = "固定注数" Then
                    Grid1.Cell(row, 5).Text = "非封闭"
                ElseIf Grid1.Cell(row, 4).Text = "非固定" Then
                    ' When no choice list has been built, column 5 is left unchanged.
                    If Not IsNothing(feizhistr) Then
                        Grid1.Cell(row, 5).Text = feizhistr(0)
                    End If


                End If

            ElseIf col = 5 Then

                ' Any value other than 非封闭, including an empty cell, marks the row as 非固定.
                If Grid1.Cell(row, 5).Text = "非封闭" Then
                    Grid1.Cell(row, 4).Text = "固定注数"
                Else
                    Grid1.Cell(row, 4).Text = "非固定"
                End If

            End If
        End If
    End Sub


    Private Sub Grid1_Click(ByVal Sender As Object, ByVal e As System.EventArgs) Handles Grid1.Click
        Dim row As Integer = Grid1.Selection.FirstRow
        ' Reacts only when the selected row differs from the last one handled, so repeated clicks
        ' within one row do not reload Grid2.
        If Not Old_row = row Then
            Label3.Text = Grid1.Cell(row, 3).Text
            Dim dbPath As String = Application.StartupPath & "\ItemBase.mdb"
            If Grid1.Cell(row, 3).Text <> "" Then
                Dim chk_b As Boolean = False
                ' Same exact-match package check as in OK, run on the table that is about to be
                ' left.
                For row1 = 1 To Grid2.Rows - 1
                    Dim chk_item1 As String = Grid2.Cell(row1, 3).Text
                    If chk_item1 <> "" Then
                        For row2 = row1 + 1 To Grid2.Rows - 1
                            Dim chk_item2 As String = Grid2.Cell(row2, 3).Text
                            If chk_item2 = chk_item1 Then
                                chk_b = True
                                MsgBox("与" & chk_item1 & "有重复的系列套餐" & chk_item2 & "!", MsgBoxStyle.Exclamation, "提示！")
                                Exit For
                            End If

                        Next
                    End If
                    If chk_b = True Then
                        Exit For
                    End If
                Next
                ' A duplicate package name, or a save that fails, blocks the switch, so Grid2 keeps
                ' the previous series' table and its edits.
                If chk_b = False AndAlso saveGrid2() Then
                    Dim myConnection As System.Data.OleDb.OleDbConnection = New System.Data.OleDb.OleDbConnection
                    Dim constr As String = "provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & dbPath
                    myConnection.ConnectionString = constr
                    myConnection.Open()
                    myDataSetF = New System.Data.DataSet
                    ' The series name in column 3 becomes the table name. It is wrapped in
                    ' brackets with any ']' removed, so a name containing spaces or symbols still
                    ' forms one identifier.
                    myDataAdapterF = New System.Data.OleDb.OleDbDataAdapter("SELECT * FROM [" & Grid1.Cell(row, 3).Text.Replace("]", "") & "] ORDER BY ID asc", myConnection)
                    myDataAdapterF.Fill(myDataSetF, "ZIJI")
                    myConnection.Close()
                    Grid2.AllowUserSort = True
                    Grid2.DisplayFocusRect = False
                    Grid2.DisplayRowArrow = True
                    Grid2.BoldFixedCell = False
                    ' Binding to the new data set replaces Grid2's columns, so the headers and
                    ' combo lists below are applied again.
                    Grid2.SetDataBinding(myDataSetF, "ZIJI")
                End If
            Else
                ' An empty series name returns Grid2 to the unbound two-row, 11-column layout.
                Grid2.DataSource = Nothing
                Grid2.Rows = 2
                Grid2.Cols = 11
            End If
            Grid2.Column(1).Width = 0
            Grid2.Column(0).Width = 15
            Grid2.Row(0).Height = 35
            Grid2.Cell(0, 2).Text = "套餐编号"
            Grid2.Cell(0, 3).Text = "套餐"
            Grid2.Cell(0, 4).Text = "所属系列"
            Grid2.Cell(0, 5).Text = "复式"

            Grid2.Cell(0, 6).Text = "党派"
            Grid2.Cell(0, 7).Text = "分析模型"

            Grid2.Cell(0, 8).Text = "中奖范围"
            Grid2.Cell(0, 9).Text = "分析方向"
            Grid2.Cell(0, 10).Text = "中选方向"
            Grid2.Cell(0, 10).WrapText = True
            Grid2.Column(4).CellType = CellTypeEnum.ComboBox
            Grid2.ComboBox(4).Locked = True
            Grid2.ComboBox(4).AutoComplete = True
            Grid2.ComboBox(4).Items.Clear()
            With Grid2.ComboBox(4).Items
                ' The only choice offered for the owning series is the series just clicked.
                .Add(Grid1.Cell(row, 3).Text)
            End With
            Grid2.Column(5).CellType = CellTypeEnum.ComboBox
            Grid2.ComboBox(5).Locked = True
            Grid2.ComboBox(5).AutoComplete = True
            Grid2.ComboBox(5).Items.Clear()
            With Grid2.ComboBox(5).Items
                .Add("理复")
                .Add("约定")
            End With
            Grid2.Column(6).CellType = CellTypeEnum.ComboBox
            Grid2.ComboBox(6).AutoComplete = True
            Grid2.ComboBox(6).Locked = True
            Grid2.ComboBox(6).Items.Clear()
            With Grid2.ComboBox(6).Items
                .Add("民主进步党")
                .Add("富功党")

            End With
            Grid2.Column(8).CellType = CellTypeEnum.ComboBox
            Grid2.ComboBox(8).AutoComplete = True
            Grid2.ComboBox(8).Locked = True
            Grid2.ComboBox(8).Items.Clear()
            ' These lists differ from the ones AllSyaitemlist sets: after a row click, column 8
            ' has five entries and column 9 has a fixed list instead of the All_CJGS pieces.
            With Grid2.ComboBox(8).Items
                .Add("全部范围")
                .Add("整后形态")
                .Add("个位范围")
                .Add("出局方向")
                .Add("固定范围")
            End With
            Grid2.Column(9).CellType = CellTypeEnum.ComboBox
            Grid2.ComboBox(9).AutoComplete = True
            Grid2.ComboBox(9).Locked = True
            Grid2.ComboBox(9).Items.Clear()
            With Grid2.ComboBox(9).Items
                .Add("选不中的进入分析")
                .Add("选中的并且中奖进入分析")
                .Add("选中的未中奖进入分析")
                .Add("选中的并且中的数转入分析数")
                .Add("选中1个并且中的数转入分析数")
                .Add("选中2个并且中的数转入分析数")
                .Add("选中3个并且中的数转入分析数")
                .Add("选中4个并且中的数转入分析数")
                .Add("选中5个并且中的数转入分析数")
                .Add("选中6个并且中的数转入分析数")
                .Add("选中7个并且中的数转入分析数")
                .Add("选中8个并且中的数转入分析数")
                .Add("选中9个并且中的数转入分析数")
                .Add("固定")
                .Add("选中的未中奖排除在分析范围")
            End With
            ' Recorded even when the load above was skipped, so clicking the same row again
            ' returns at the first check.
            Old_row = row
        End If
    End Sub
    ''' <summary>
    ''' Writes Grid2's package table back to its series table. False when the update fails.
    ''' </summary>
    Private Function saveGrid2() As Boolean
        Dim a As String
        Try
            ' ToString on a null DataSource throws, and the catch turns that into an empty string,
            ' so an unbound Grid2 is skipped and reported as saved.
            a = Grid2.DataSource.ToString()
        Catch myException As Exception

            a = ""
        End Try
        If a <> "" Then
            Grid2.EndCurrentEdit()
            ' The statements are built from the adapter's SELECT on the series table, so rows are
            ' written back to the table they were read from.
            Dim Cmdbd As New System.Data.OleDb.OleDbCommandBuilder(myDataAdapterF)
            myDataAdapterF.DeleteCommand = Cmdbd.GetDeleteCommand
            myDataAdapterF.UpdateCommand = Cmdbd.GetUpdateCommand
            myDataAdapterF.InsertCommand = Cmdbd.GetInsertCommand

            Try
                myDataAdapterF.Update(myDataSetF.Tables("ZIJI"))

            Catch myException As Exception
                Cmdbd.Dispose()
                MsgBox(myException.Message, MsgBoxStyle.Exclamation)
                Return False
            End Try
            Cmdbd.Dispose()
            ' Disposed after a successful write; Grid1_Click creates new instances for the next
            ' table, and the OK handler unbinds Grid2.
            myDataSetF.Dispose()
            myDataAdapterF.Dispose()
        End If
        Return True
    End Function
End Class
End Namespace
