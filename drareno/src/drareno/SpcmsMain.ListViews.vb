' Builds the data views that the main form shows in Grid1, a FlexCell grid, plus one export flow
' and one modal form. Each view reads tables from the Access file at OpenFileName through the Jet
' OLE DB provider and fills Grid1 or a combo box. It also sets the title label, the status strip
' text and the helpme text, and shows, hides or enables the toolbar buttons and panels that fit
' that view. The athlete and record views store a table name in NowTable before calling
' SetDataBinding. Each method opens and closes its own connection.
Imports System.Data.OleDb
Imports FlexCell

Namespace drareno
Partial Public Class SpcmsMain
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Table names stored in NowTable by the athlete view and the record view; vbMainC is also the
    ''' table that the athlete view queries directly.
    ''' </summary>
    Private Const vbMainC As String = "运动员一览表"
    Private Const vbMainD As String = "记录"

    ''' <summary>
    ''' Counts the rows of the table named Iname &amp; "_" &amp; Gname by loading its 成绩 column into
    ''' a DataSet. For example, Iname "100米" and Gname "男子" query table 100米_男子. Both parameters are
    ''' untyped and are joined with &amp;.
    ''' </summary>
    Public Function getallcjnum(ByVal Gname, ByVal Iname) As Integer
        Dim DS As DataSet
        Dim DA As OleDbDataAdapter
        Dim DC As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & OpenFileName)
        DS = New DataSet
        Dim strunthis = "SELECT 成绩 FROM " & Iname & "_" & Gname & ""
        ' Open is outside the Try, so a failure to open the connection throws before any DataSet
        ' is filled.
        DC.Open()
        Try
            DA = New OleDbDataAdapter(strunthis, DC)
            DA.Fill(DS, "t")
        Finally
            ' The connection closes even if Fill throws; in that case the exception leaves the
            ' function and the count below is never reached.
            DC.Close()
        End Try
        ' Assigning to the function name sets the return value; the DataSet and adapter are
        ' disposed after the count is read.
        getallcjnum = DS.Tables("t").Rows.Count '总记录数
        DS.Dispose()
        DA.Dispose()

    End Function

    ''' <summary>
    ''' Clears Grid1 and rebuilds its layout, either vertical or horizontal according to
    ''' table_vertical. The rows themselves are filled by Nreportlist2 or Nreportlist.
    ''' </summary>
    Private Sub ReportDBlist1()
        Dim i As Integer
        ' The NumericUpDown value (a Decimal) is converted to Integer and sets the width of the
        ' horizontal layout.
        Dim nr As Integer = NumericUpDown1.Value
        Grid1.DataSource = Nothing
        Grid1.Locked = False
        Dim strName = ComboBox2.Text
        If table_vertical.Checked = True Then
            Grid1.Rows = 1
            Grid1.Cols = 8
            ' Text in ComboBox2 restricts the report to that one entry, starting at row 0. Empty
            ' text walks every non-empty list item, and each one is passed Grid1.Rows - 1, the
            ' current last row.
            If Not strName = "" Then
                Nreportlist2(strName, 0)
            Else
                For i = 0 To ComboBox2.Items.Count - 1
                    strName = ComboBox2.Items(i)
                    If Not strName = "" Then
                        Nreportlist2(strName, Grid1.Rows - 1)
                    End If
                Next
            End If

        Else
            ' Each unit of nr adds 4 columns, plus 3 more; for example, nr = 2 gives 11 columns,
            ' indices 0 to 10.
            Grid1.Cols = nr * 4 + 3
            ' The header row labels columns 1 to nr*4+2 with their own index; column 0 is left
            ' alone.
            For i = 1 To nr * 4 + 2
                Grid1.Cell(0, i).Text = i
            Next
            ' Rows is reset after the columns so that only the header row remains before filling.
            Grid1.Rows = 1
            If Not strName = "" Then
                Nreportlist(strName, 0)
            Else
                For i = 0 To ComboBox2.Items.Count - 1
                    strName = ComboBox2.Items(i)
                    If Not strName = "" Then
                        Nreportlist(strName, Grid1.Rows - 1)
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the ItemList table read-only. Rows are grouped by merging grid column 1 over runs of
    ''' equal category (field 4) and grid column 2 over runs of equal sex (field 6).
    ''' </summary>
    Private Sub ItemList()
        Try
            LabelDQWZ.Text = "数据库中的所有系列表"

            Rwin()
            MyMsz.Visible = True
            MyMxd.Visible = False
            Grid1.Cols = 1
            Grid1.Rows = 1
            Grid1.AllowUserSort = False
            ToolStripButtonsave.Visible = False
            changeed = False

            SaveToolStripMenuItem.Enabled = False
            ButtonSave.Enabled = False
            ToolStripButtonDel.Enabled = False
            ToolStripButtonToExcel.Enabled = True
            StatusStrip.Items(0).Text = "数据库中的所有系列表"

            With Grid1
                .Locked = False
                .DataSource = Nothing
                .Cols = 10
                .Rows = 1
                .Column(0).Width = 30
                .Column(1).Width = 80
                .Column(2).Width = 60
                .Column(3).Width = 80
                .Column(4).Width = 60
                .Column(5).Width = 50
                .Column(6).Width = 60
                .Column(7).Width = 80
                .Column(8).Width = 80
                .Column(9).Width = 60

                ' Data fields map to grid columns as follows: field 4 goes to column 1, field 6 to
                ' column 2, field 5 to column 3, fields 0 to 3 to columns 4 to 7, and field 7 to
                ' column 8.
                .Cell(0, 1).Text = "团队名称"
                .Cell(0, 2).Text = "团队负责人"
                .Cell(0, 3).Text = "累加单位"
                .Cell(0, 4).Text = "项目类别"
                .Cell(0, 5).Text = "单位"
                .Cell(0, 6).Text = "性别"
                .Cell(0, 7).Text = "有效期自"
                .Cell(0, 8).Text = "有效期至"

                Dim preCategory, curCategory As String
                Dim preSex, curSex As String
                Dim currow As Integer

                ' curCategory and curSex start as a single space, so with a single data row they
                ' differ from the pre values and that row's block is closed inside the loop.
                preCategory = ""
                curCategory = " "
                preSex = ""
                curSex = " "
                ' Grid row r holds data row r-1 because row 0 is the header. Each start/stop pair
                ' marks the grid rows of the block that is still open.
                Dim catStartRows As Integer = 1
                Dim catStopRows As Integer = 0
                Dim startrows As Integer = 1 '保存个人起始的行号和结束的行号 
                Dim stoprows As Integer = 0

                Dim DC As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & OpenFileName)
                Dim DS As New DataSet
                DC.Open()
                Dim DA As New OleDbDataAdapter("SELECT * FROM ItemList", DC)
                DA.Fill(DS, "ItemList")
                DC.Close()
                For i = 0 To DS.Tables("ItemList").Rows.Count - 1
                    ' A DBNull category is read as "", and in that case preSex is also set to ""
                    ' without reading field 6.
                    If IsDBNull(DS.Tables("ItemList").Rows(i)(4)) Then
                        preCategory = ""
                        preSex = ""
                    Else
                        preCategory = DS.Tables("ItemList").Rows(i)(4)
                        preSex = ""
                        If Not IsDBNull(DS.Tables("ItemList").Rows(i)(6)) Then
                            preSex = DS.Tables("ItemList").Rows(i)(6)
                        End If
                    End If
                    ' A null sex field leaves grid column 2 blank for that row.
                    If IsDBNull(DS.Tables("ItemList").Rows(i)(6)) Then
                        .AddItem(DS.Tables("ItemList").Rows(i)(4) & Chr(9) & "" & Chr(9) & DS.Tables("ItemList").Rows(i)(5) & Chr(9) & DS.Tables("ItemList").Rows(i)(0) & Chr(9) & DS.Tables("ItemList").Rows(i)(1) & Chr(9) & DS.Tables("ItemList").Rows(i)(2) & Chr(9) & DS.Tables("ItemList").Rows(i)(3) & Chr(9) & DS.Tables("ItemList").Rows(i)(7), True)
                    Else
                        .AddItem(DS.Tables("ItemList").Rows(i)(4) & Chr(9) & DS.Tables("ItemList").Rows(i)(6) & Chr(9) & DS.Tables("ItemList").Rows(i)(5) & Chr(9) & DS.Tables("ItemList").Rows(i)(0) & Chr(9) & DS.Tables("ItemList").Rows(i)(1) & Chr(9) & DS.Tables("ItemList").Rows(i)(2) & Chr(9) & DS.Tables("ItemList").Rows(i)(3) & Chr(9) & DS.Tables("ItemList").Rows(i)(7), True)
                    End If

                    catStopRows = catStopRows + 1
                    stoprows = stoprows + 1
                    ' Looks ahead at the next row. On the last row nothing is read, so cur keeps
                    ' the values read one iteration earlier, which are this row's own values.
                    If (i + 1 < DS.Tables("ItemList").Rows.Count) Then  '找下一记录的分组条件
                        If IsDBNull(DS.Tables("ItemList").Rows(i + 1)(4)) Then
                            curCategory = ""
                        Else
                            curCategory = DS.Tables("ItemList").Rows(i + 1)(4)

                        End If

                        If IsDBNull(DS.Tables("ItemList").Rows(i + 1)(6)) Then
                            curSex = ""

                        Else
                            curSex = DS.Tables("ItemList").Rows(i + 1)(6)
                        End If

                    End If

                    ' A sex change closes the sex block. For example, if rows 1 to 3 are 男 and row
                    ' 4 is 女, then at i = 2 the cells at rows 1 to 3 are merged and startrows
                    ' becomes 4. Sex blocks are compared only on sex, not on category.
                    If preSex <> curSex Then
                        .Cell(startrows, 2).Alignment = CType(8, AlignmentEnum)
                        If Not (startrows = stoprows) Then
                            Grid1.Range(startrows, 2, stoprows, 2).Merge()

                        End If

                        startrows = stoprows + 1
                    End If


                    ' The same close-and-merge step as for sex, applied to the category column.
                    If preCategory <> curCategory Then
                        .Cell(catStartRows, 1).Alignment = CType(8, AlignmentEnum)
                        If Not (catStartRows = catStopRows) Then
                            Grid1.Range(catStartRows, 1, catStopRows, 1).Merge()

                        End If

                        catStartRows = catStopRows + 1

                    End If

                Next
                ' The last block is normally still open after the loop, because the lookahead
                ' never changes on the final row; it is merged here only if it spans more than one
                ' row.
                If stoprows > startrows Then
                    Grid1.Range(startrows, 2, stoprows, 2).Merge()
                End If
                If catStopRows > catStartRows Then
                    Grid1.Range(catStartRows, 1, catStopRows, 1).Merge()
                    .Cell(catStartRows, 1).WrapText = True
                End If

            End With
            ' Locking after the grid is built makes the list read-only to the user.
            Grid1.Locked = True
            helpme("数据库中的所有系列表", "本表内记录不正常删除或者直接对mdb库更改可能会使表内外不一致。出现不一致可直接做记录来维护。", "")

        Catch excp As Exception
            MsgBox("系统异常!出现(" & Err.Number & ")代码的错误。请联系开发人员!", MsgBoxStyle.Critical, "注意")
        End Try
    End Sub

    ''' <summary>
    ''' Runs a chain of modal dialogs in which each step goes on only if the one before returned OK:
    ''' SetNumForm (only if check_num is true), then SetItemGroup (only if isnull_Result is true),
    ''' then time_view, and finally an Excel export.
    ''' </summary>
    Private Sub SubSCHM()
        Try
            LabelDQWZ.Text = "插入一份空白赛程表"
            MyMsz.Visible = False
            MyMxd.Visible = True

            MyMxd.Visible = True
            Panel1.Enabled = True
            Panel2.Enabled = True
            Panel3.Enabled = True
            Panel4.Enabled = True
            Panel5.Enabled = True

            ToolStripButtonsave.Visible = False
            changeed = False

            SaveToolStripMenuItem.Enabled = False
            ButtonSave.Enabled = False
            ToolStripButtonDel.Enabled = False
            ToolStripButtonToExcel.Enabled = True
            StatusStrip.Items(0).Text = "插入一份空白赛程表"

            Dim numResult As Windows.Forms.DialogResult = Windows.Forms.DialogResult.None
            If check_num() Then
                numResult = SetNumForm.ShowDialog()
            End If
            If numResult = Windows.Forms.DialogResult.OK Then

                Dim nametest As String = ""
                Dim groupResult As Windows.Forms.DialogResult = Windows.Forms.DialogResult.None
                If isnull_Result(nametest) Then

                    groupResult = SetItemGroup.ShowDialog()
                End If
                If groupResult = Windows.Forms.DialogResult.OK Then
                    time_view.ShowDialog()
                    If time_view.DialogResult = Windows.Forms.DialogResult.OK Then
                        Dim sname As String
                        Dim dlg As New SaveFileDialog()
                        dlg.InitialDirectory = System.IO.Directory.GetCurrentDirectory & "\CurrentDBnum"
                        dlg.Filter = "表格文件(*.xls)|*.xls|All files (*.*)|*.*"
                        ' The save dialog's result is not checked; a cancel leaves FileName empty,
                        ' and the empty name skips the export.
                        dlg.ShowDialog(Me)
                        sname = dlg.FileName
                        If Not sname = "" Then
                            Dim xlsName As String = sname
                            With Me
                                ' Column 0 and header row 0 are collapsed to zero size just before
                                ' ExportToExcel; afterwards the currently selected rows are
                                ' deleted.
                                .Grid1.Column(0).Width = 0
                                .Grid1.Row(0).Height = 0
                                .Grid1.AutoRedraw = False
                                .Grid1.ExportToExcel(xlsName, True, True)
                                .Grid1.Selection.DeleteByRow()
                                .Grid1.AutoRedraw = True
                            End With
                        End If
                    End If

                End If
            End If

            ' Runs on every path, including cancelled dialogs, so the grid is always repainted.
            Grid1.AutoRedraw = False
            Grid1.AutoRedraw = True
            Grid1.Refresh()
        Catch excp As Exception
            MsgBox("系统异常!出现(" & Err.Number & ")代码的错误。请联系开发人员!", MsgBoxStyle.Critical, "注意")
        End Try

    End Sub

    ''' <summary>
    ''' Fills ComboBoxUnit with "所有" followed by field 0 of each row of 运动员一览表, then binds Grid1
    ''' through SetDataBinding. AutoRedraw stays off during loading so the grid repaints only once
    ''' at the end.
    ''' </summary>
    Private Sub SUBAthleTABLE()
        Try
            LabelDQWZ.Text = "所有参赛队员一览表"
            MyMsz.Visible = True
            MyMxd.Visible = False
            ToolStripButtonQN.Visible = False
            ToolStripButton4.Enabled = True
            Button_ADD.Visible = False

            ToolStripButtonsave.Visible = True

            SaveToolStripMenuItem.Enabled = True
            ButtonSave.Enabled = True
            ToolStripButtonDel.Enabled = True
            ToolStripButtonToExcel.Enabled = True
            PanelBJCX.Visible = True
            StatusStrip.Items(0).Text = "所有参赛队员一览表"
            NowTable = vbMainC '加载的默认活动的表
            Grid1.AutoRedraw = False

            Dim DC As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & OpenFileName)
            Dim DS As New DataSet
            DC.Open()
            Dim DA As New OleDbDataAdapter("SELECT * FROM 运动员一览表", DC)
            ' "ItemList" here is only the name of the local DataSet table; the data comes from
            ' 运动员一览表.
            DA.Fill(DS, "ItemList")
            ComboBoxUnit.Items.Clear()    '下拉框的内容卸载窗口右侧
            ComboBoxUnit.Items.Add("所有")
            For i = 0 To DS.Tables("ItemList").Rows.Count - 1
                ComboBoxUnit.Items.Add(DS.Tables("ItemList").Rows(i)(0))

            Next
            ' Items(0) always exists because "所有" was added first, so the default selection is
            ' "所有".
            ComboBoxUnit.Text = ComboBoxUnit.Items(0)
            helpme("所有参赛队员一览表", "在这里可以增加所有运动员的电子档名册.同时在意对参赛的选手信息编辑.", "")
            DS = Nothing
            DA = Nothing
            DC.Close()
            SetDataBinding()

            Grid1.AutoRedraw = True
            Grid1.DisplayRowNumber = True
            Grid1.Refresh()
        Catch excp As Exception
            MsgBox("系统异常!出现(" & Err.Number & ")代码的错误。请联系开发人员!", MsgBoxStyle.Critical, "注意")
        End Try
    End Sub

    ''' <summary>
    ''' Record management view: it sets NowTable to vbMainD and rebinds Grid1. This method has no
    ''' Try block, so an exception from SetDataBinding reaches the caller.
    ''' </summary>
    Private Sub SUBJLGL()
        LabelDQWZ.Text = "记录信息管理"

        MyMsz.Visible = True
        MyMxd.Visible = False
        ToolStripButtonsave.Visible = True

        SaveToolStripMenuItem.Enabled = True
        ButtonSave.Enabled = True
        ToolStripButtonDel.Enabled = True
        ToolStripButtonToExcel.Enabled = True
        ToolStripButton4.Enabled = True
        StatusStrip.Items(0).Text = "系列竞赛条目列表"

        helpme("这里是系列比赛设置页面。", "在这里可以增加或者编辑已有的比赛系列，比赛系列的信息。包括具体的比赛设置信息。同时可以把这些信息导出至表格。", "双击其中之一的选项可以编辑。")

        NowTable = vbMainD
        Grid1.AutoRedraw = False
        SetDataBinding()
        Grid1.AutoRedraw = True
        Grid1.DisplayRowNumber = True
        Grid1.Refresh()

    End Sub

    ''' <summary>
    ''' Shows AllItemForm modally and returns when it closes; the dialog result is not used.
    ''' </summary>
    Private Sub SUBQLXMGL()

        AllItemForm.ShowDialog()
    End Sub
End Class
End Namespace
