' Loads the table named by NowTable from the Access file at OpenFileName into myDataSet through
' myDataAdapter, binds it to Grid1, and then sets up Grid1's header texts, widths and drop-down
' lists for that table. The SELECT statement depends on NowTable and on form state (ComboBoxGroup,
' ComboBoxUnit, Can_test), and it takes at most one positional parameter. After binding, each
' per-table branch fills its drop-down lists from All_CJGS, load_fengzhi, allgroupnames,
' RecordType, a fixed database beside the executable, or the 监测计划 table. Any exception ends the
' method with a message box showing Err.Number, leaving the grid as far as it got.
Imports System.Data.OleDb

Namespace drareno
Partial Public Class SpcmsMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Uses the shared fields NowTable, OpenFileName, myDataSet and myDataAdapter, and the form
    ''' controls Grid1, ComboBoxGroup and ComboBoxUnit. cellchangeed is reset only when the method
    ''' runs to its end.
    ''' </summary>
    Private Sub SetDataBinding()
        Try
            Dim sqlcon As OleDbConnection

            sqlcon = New OleDbConnection
            ' The Jet 4.0 OLE DB provider opens the .mdb file named by OpenFileName. If Open
            ' fails, control goes straight to the outer Catch.
            sqlcon.ConnectionString = "provider=microsoft.jet.oledb.4.0;data source=" & OpenFileName
            sqlcon.Open()

            ' A new DataSet is created on each call, so rows from the previous table are not
            ' carried into the new binding.
            myDataSet = New DataSet
            Dim sqlstr As String
            Dim sqlparam As String = Nothing

            If NowTable = "重金属" Then
                If ComboBoxGroup.Text = "全体客户单位" Then
                    sqlstr = ("select * from Sample_testing")
                Else
                    ' OleDb binds "?" placeholders by position, so the single value in sqlparam
                    ' fills this one slot. The group text is passed as typed, without Trim.
                    sqlstr = ("select * from Sample_testing where 用户单位 = ?")
                    sqlparam = ComboBoxGroup.Text
                End If

            ElseIf NowTable = "理化" Then
                ' Can_test adds the 可检测=True filter. The same flag also decides, further down,
                ' whether column 14 gets a 检测费用 header.
                If Can_test Then
                    If ComboBoxUnit.Text = "全部单位" Then
                        sqlstr = ("select * from Sample_testing where 可检测=true")
                    Else
                        sqlstr = ("select * from Sample_testing where 可检测=True and 所属单位=?")
                        ' Trim strips spaces around the unit name picked in ComboBoxUnit before it
                        ' is compared with 所属单位.
                        sqlparam = Trim(ComboBoxUnit.Text)
                    End If
                Else
                    If ComboBoxUnit.Text = "全部单位" Then
                        sqlstr = ("select * from Sample_testing")
                    Else
                        sqlstr = ("select * from Sample_testing where 所属单位=?")
                        sqlparam = Trim(ComboBoxUnit.Text)
                    End If
                End If
            ElseIf NowTable = "黄骅" Then
                If ProUnitItem Then
                    sqlstr = ("select * from Sample_testing")
                Else
                    sqlstr = ("select * from Sample_testing")
                End If
            ElseIf NowTable = "综合项目" Then
                sqlstr = ("select * from 综合项目样品")
            Else
                sqlstr = ("select * from " & NowTable)

            End If
            ' Exactly one command is built, holding at most one parameter taken from sqlparam.
            Dim selectCommand As New OleDbCommand(sqlstr, sqlcon)
            If sqlparam IsNot Nothing Then selectCommand.Parameters.AddWithValue("?", sqlparam)
            ' The adapter is stored in the shared field myDataAdapter, built around the same
            ' select command.
            myDataAdapter = New OleDbDataAdapter(selectCommand)
            ' The Finally block closes the connection even when Fill throws, and the exception
            ' then reaches the outer Catch. The filled DataSet is disconnected, so binding after
            ' Close works.
            Try
                myDataAdapter.Fill(myDataSet, NowTable)
            Finally
                sqlcon.Close()
            End Try
            Grid1.AllowUserSort = True
            Grid1.DisplayFocusRect = True
            Grid1.ExtendLastCol = True
            Grid1.DisplayRowArrow = True
            Grid1.BoldFixedCell = False
            ' The column indices used below assume the grid's column order. Column 0 is the
            ' 30-wide leading column, and column 1 shows the first field of the table.
            Grid1.SetDataBinding(myDataSet, NowTable)
            Grid1.AllowUserPaste = 2
            Grid1.Column(0).Width = 30
            Grid1.Column(1).Width = 0
            Grid1.Column(1).Alignment = 10
            Grid1.Cell(0, 1).Text = "记录状态"

            Grid1.Column(1).Visible = False
            If NowTable = "用户客户" Then
                Grid1.Cell(0, 2).Text = "客户单位名"
                Grid1.Cell(0, 3).Text = "联系人"
                Grid1.Cell(0, 4).Text = "联系电话"
                Grid1.Cell(0, 5).Text = "所属行业"
                Grid1.Cell(0, 6).Text = "单位地址"
                Grid1.Cell(0, 7).Text = "客户单位唯一名称"
                Grid1.Cell(0, 8).Text = "税务登记号"
                Grid1.Cell(0, 9).Text = "所属单位"

                ' CellType 1 is always set together with a ComboBox on the same column. Locked
                ' with AutoComplete keeps entry to the listed items in each of these columns.
                Grid1.Column(4).CellType = 1
                Grid1.ComboBox(4).Locked = True
                Grid1.ComboBox(4).AutoComplete = True
                Grid1.ComboBox(4).Items.Clear()
                With Grid1.ComboBox(4).Items
                    .Add("合同用户")
                    .Add("零散用户")
                End With

                Grid1.Column(5).CellType = 1
                Grid1.ComboBox(5).AutoComplete = True
                Grid1.ComboBox(5).Locked = True
                Grid1.ComboBox(5).Items.Clear()
                With Grid1.ComboBox(5).Items
                    .Add("赛华合同")
                    .Add("自我合同")
                End With

                Grid1.Column(8).CellType = 1
                Grid1.ComboBox(8).AutoComplete = True
                Grid1.ComboBox(8).Locked = True
                Grid1.ComboBox(8).Items.Clear()
                With Grid1.ComboBox(8).Items
                    .Add("客户单位")
                    .Add("系统内部")
                    .Add("系统外部")
                    .Add("合作伙伴")
                    .Add("其他方")
                End With
                Grid1.Column(9).CellType = 1
                Grid1.ComboBox(9).AutoComplete = True
                Grid1.ComboBox(9).Locked = True
                Grid1.ComboBox(9).Items.Clear()

                With Grid1.ComboBox(9).Items
                    .Clear()
                    ' All_CJGS is a "|"-separated list, and empty pieces are skipped. For example,
                    ' "A|B|" adds A and B only.
                    For Each i As String In All_CJGS.Split("|")
                        If i <> "" Then .Add(i)
                    Next
                End With

            ElseIf NowTable = "重金属" Then
                Grid1.Column(0).Width = 30
                Grid1.Column(1).Alignment = 10
                Grid1.Cell(0, 2).Text = "归属组"
                ' In this layout the 归属组 column is kept but given width 0.
                Grid1.Column(2).Width = 0
                Grid1.Cell(0, 3).Text = "客户单位名"
                Grid1.Cell(0, 4).Text = "联系人"
                Grid1.Column(4).CellType = 4
                Grid1.Cell(0, 5).Text = "联系电话"
                Grid1.Cell(0, 6).Text = "所属行业"
                Grid1.Cell(0, 7).Text = "单位地址"
                Grid1.Cell(0, 8).Text = "客户单位唯一名称"
                Grid1.Cell(0, 9).Text = "税务登记号"
                Grid1.Cell(0, 10).Text = "所属单位"
                Grid1.Cell(0, 11).Text = "检测单位"
                Grid1.Cell(0, 12).Text = "接样人"
                Grid1.Cell(0, 13).Text = "是否通知"
                Grid1.Cell(0, 14).Text = "检测费用"

                ' In this table the lists sit one column to the right of the 用户客户 layout (5, 6, 9,
                ' 10 instead of 4, 5, 8, 9), because 归属组 comes first.
                Grid1.Column(5).CellType = 1
                Grid1.ComboBox(5).Locked = True
                Grid1.ComboBox(5).AutoComplete = True
                Grid1.ComboBox(5).Items.Clear()
                With Grid1.ComboBox(5).Items
                    .Add("合同用户")
                    .Add("零散用户")
                    .Add("废水系统")
                    .Add("废液系统")
                    .Add("废物处理处置系统")
                    .Add("尾矿库")
                    .Add("外委测试系统")
                End With

                Grid1.Column(6).CellType = 1
                Grid1.ComboBox(6).AutoComplete = True
                Grid1.ComboBox(6).Locked = True
                Grid1.ComboBox(6).Items.Clear()
                With Grid1.ComboBox(6).Items
                    .Add("赛华合同")
                    .Add("自我合同")
                End With

                Grid1.Column(9).CellType = 1
                Grid1.ComboBox(9).AutoComplete = True
                Grid1.ComboBox(9).Locked = True
                Grid1.ComboBox(9).Items.Clear()
                With Grid1.ComboBox(9).Items
                    .Add("客户单位")
                    .Add("系统内部")
                    .Add("系统外部")
                    .Add("合作伙伴")
                    .Add("其他方")
                End With

                Grid1.Column(10).CellType = 1
                Grid1.ComboBox(10).AutoComplete = True
                Grid1.ComboBox(10).Locked = True
                Grid1.ComboBox(10).Items.Clear()

                With Grid1.ComboBox(10).Items
                    .Clear()
                    For Each i As String In All_CJGS.Split("|")
                        If i <> "" Then .Add(i)
                    Next
                End With

                ' Column 12 (接样人) is filled from load_fengzhi below.
                Grid1.Column(12).CellType = 1
                Grid1.ComboBox(12).AutoComplete = True
                Grid1.ComboBox(12).Locked = True
                Grid1.ComboBox(12).Items.Clear()

                Dim ss As String
                Dim sL() As String
                Dim n As Integer
                ss = load_fengzhi()
                ' load_fengzhi returns a "#" list. Empty entries, including the one before the
                ' leading "#", are not added.
                sL = Split(ss, "#")
                n = 0
                With Grid1.ComboBox(12).Items
                    For n = 0 To UBound(sL)
                        If sL(n) <> "" Then .Add(sL(n))
                    Next
                End With
            ElseIf NowTable = "综合项目" Then
                Grid1.Cell(0, 2).Text = "客户单位名"
                Grid1.Cell(0, 3).Text = "客户单位"
                Grid1.Cell(0, 4).Text = "样品名称"
                Grid1.Cell(0, 5).Text = "检测参数"
                Grid1.Cell(0, 6).Text = "接样日期"
                Grid1.Cell(0, 7).Text = "所属单位"
                Grid1.Column(7).Width = 120
                Grid1.Cell(0, 8).Text = "客户样表编号"

                Grid1.Column(7).CellType = 4
                Grid1.Column(8).CellType = 4
                Grid1.Cell(0, 9).Text = "备注"

            ElseIf NowTable = "赛华客户" Then
                Grid1.Cell(0, 2).Text = "联系人"
                '添加用户客户时，必须选择赛华用户中的公司单位用户
                Dim strExepath As String
                ' The fixed database is located relative to the executable's folder, not to
                ' OpenFileName.
                strExepath = Application.StartupPath + "\固定数据库\固定数据库.mdb"
                Dim ConnectionBasic As New OleDbConnection("Provider=Microsoft.Jet.OleDb.4.0;Data Source=" & strExepath)
                Dim DataSetBasic As New DataSet
                Dim DataAdapterBasic As OleDbDataAdapter
                ' If the file is missing, only a warning is shown. Column 2 then gets no list, and
                ' the remaining setup for this table still runs.
                If System.IO.File.Exists(strExepath) = False Then
                    MsgBox("固定参数文件丢失，请查看！", MsgBoxStyle.Critical, "提示")
                Else
                    ConnectionBasic.Open()
                    ' Each row of 赛华用户 adds its first field (index 0) as an item of column 2.
                    DataAdapterBasic = New OleDbDataAdapter("select * from 赛华用户", ConnectionBasic)
                    Try
                        DataAdapterBasic.Fill(DataSetBasic, "赛华用户")
                    Finally
                        ConnectionBasic.Close()
                    End Try
                    ConnectionBasic = Nothing

                    ' ComboBoxGroup, the form list whose text filters the 重金属 query, is emptied
                    ' here.
                    ComboBoxGroup.Items.Clear()
                    Grid1.Column(2).CellType = 1
                    Grid1.ComboBox(2).Items.Clear()
                    With Grid1.ComboBox(2).Items
                        For i As Integer = 0 To DataSetBasic.Tables("赛华用户").Rows.Count - 1
                            .Add(DataSetBasic.Tables("赛华用户").Rows(i)(0))
                        Next
                    End With
                End If

                Grid1.Cell(0, 3).Text = "客户样表编号"

                Grid1.Column(3).CellType = 1

                Grid1.ComboBox(3).Items.Clear()

                ' When RecordWay is "输入", column 3 offers only the two fixed choices. Otherwise it
                ' lists the names from allgroupnames.
                If RecordWay = "输入" Then
                    With Grid1.ComboBox(3).Items
                        .Add("重金属")
                        .Add("理化")
                    End With
                Else
                    Dim groupNames() As String
                    ' allgroupnames is a "#" list, and empty names are skipped.
                    groupNames = Split(allgroupnames(), "#")
                    Grid1.ComboBox(3).Items.Clear()
                    For Each i In groupNames
                        If i <> "" Then Grid1.ComboBox(3).Items.Add(i)
                    Next
                End If

                Grid1.Cell(0, 4).Text = "样品名称"

                Grid1.Column(4).CellType = 1

                Grid1.ComboBox(4).Items.Clear()
                ' This assignment changes the shared RecordType. An empty value, or a lone ",",
                ' becomes 样品分类 before the list is built.
                If RecordType = "" Or RecordType = "," Then RecordType = "样品分类"
                ' For example, "土壤,水," contains a comma, so it splits into 土壤, 水 and an empty
                ' piece, and only the first two are added. "土壤" has no comma and is added whole.
                If InStr(RecordType, ",") > 0 Then
                    For Each i In RecordType.Split(",")
                        If i <> "" Then Grid1.ComboBox(4).Items.Add(i)
                    Next
                Else
                    Grid1.ComboBox(4).Items.Add(RecordType) '记录赛华客户单位中关于样品的类型，方便提取
                End If

                Grid1.Cell(0, 5).Text = "检测费用"
                Grid1.Cell(0, 6).Text = "折扣"
                Grid1.Cell(0, 7).Text = "实际金额"
                Grid1.Cell(0, 8).Text = "备注"

                Grid1.Column(8).CellType = 3
                Grid1.Cell(0, 9).Text = "任务下达人"
                Grid1.Cell(0, 10).Text = "任务产生时间"
            ElseIf NowTable = "黄骅" Then
                '添加数据库中的默认的信息**************
                Grid1.Row(0).Height = 50
                Grid1.Cell(0, 2).Text = "客户单位名"
                Grid1.Cell(0, 2).WrapText = True
                Grid1.Column(2).Width = 30
                Grid1.Cell(0, 3).Text = "样品类别"
                '样品名称
                Grid1.Cell(0, 4).Text = "样品名称"
                Grid1.Cell(0, 4).WrapText = True
                Grid1.Column(4).Width = 50
                '点位名称
                Grid1.Cell(0, 5).Text = "点位名称"
                '编号
                Grid1.Cell(0, 6).Text = "编号"
                '检测周期
                If ProUnitItem Then
                    ' ProUnitItem inserts a 检测周期 column at 7. This shifts every later header one
                    ' column right compared with the Else layout, where 总含量 is at 7 and 备注 at 15
                    ' rather than 16.
                    Grid1.Cell(0, 7).Text = "检测周期"
                    Grid1.Column(7).CellType = 1


                    Grid1.ComboBox(7).Locked = True
                    Grid1.ComboBox(7).AutoComplete = True
                    Grid1.ComboBox(7).Items.Clear()
                    With Grid1.ComboBox(7).Items
                        ' A second connection to the same OpenFileName database reads the
                        ' monitoring plan.
                        Dim Connectionperiod As New OleDbConnection("Provider=Microsoft.Jet.OleDb.4.0;Data Source=" & OpenFileName)
                        Dim DataSetperiod As New DataSet
                        Connectionperiod.Open()
                        Dim DataAdapterperiod As New OleDbDataAdapter("select * from 监测计划", Connectionperiod)
                        Try
                            DataAdapterperiod.Fill(DataSetperiod, "监测计划")
                        Catch
                            Connectionperiod.Close()
                            Throw
                        End Try

                        ' An empty plan table shows a message, closes the connection, calls Rwin
                        ' and SUBFZGL, and leaves the method. That skips the rest of the setup and
                        ' leaves cellchangeed as it was.
                        If DataSetperiod.Tables("监测计划").Rows.Count < 1 Then
                            MsgBox("请向监测计划表中添加监测点位的监测周期信息！", MsgBoxStyle.Critical, "提示")
                            Connectionperiod.Close()
                            Rwin()
                            SUBFZGL()
                            Exit Sub
                        Else
                            For i = 0 To DataSetperiod.Tables("监测计划").Rows.Count - 1
                                ' The third field (index 2) of each 监测计划 row becomes a choice for
                                ' 检测周期.
                                .Add(DataSetperiod.Tables("监测计划").Rows(i)(2))
                            Next
                        End If
                        Connectionperiod.Close()
                        Connectionperiod = Nothing
                    End With
                    '含量
                    Grid1.Cell(0, 8).Text = "总含量/t(p)/t"
                    Grid1.Cell(0, 8).WrapText = True
                    Grid1.Column(8).Width = 60
                    Grid1.Cell(0, 9).Text = "流量"
                    Grid1.Cell(0, 9).WrapText = True
                    Grid1.Column(9).Width = 60
                    '频率
                    Grid1.Cell(0, 10).Text = "频率"
                    Grid1.Cell(0, 10).WrapText = True
                    Grid1.Column(10).Width = 60
                    '程度
                    Grid1.Cell(0, 11).Text = "程度"
                    Grid1.Cell(0, 11).WrapText = True
                    Grid1.Column(11).Width = 60
                    'KPH
                    Grid1.Cell(0, 12).Text = "KPH"
                    Grid1.Cell(0, 12).WrapText = True
                    Grid1.Column(12).Width = 60
                    '风险分级
                    Grid1.Cell(0, 13).Text = "风险分级"
                    '施行现状
                    Grid1.Cell(0, 14).Text = "施行现状"
                    '不符合要求项
                    Grid1.Cell(0, 15).Text = "不符合要求项"
                    '备注
                    Grid1.Cell(0, 16).Text = "备注"

                Else
                    '现状污染情况
                    Grid1.Cell(0, 7).Text = "总含量/t(p)/t"
                    Grid1.Cell(0, 7).WrapText = True
                    Grid1.Column(7).Width = 60
                    Grid1.Cell(0, 8).Text = "流量"
                    Grid1.Cell(0, 8).WrapText = True
                    Grid1.Column(8).Width = 60
                    '频率
                    Grid1.Cell(0, 9).Text = "频率"
                    Grid1.Cell(0, 9).WrapText = True
                    Grid1.Column(9).Width = 60
                    '程度
                    Grid1.Cell(0, 10).Text = "程度"
                    Grid1.Cell(0, 10).WrapText = True
                    Grid1.Column(10).Width = 60
                    'KPH
                    Grid1.Cell(0, 11).Text = "KPH"
                    Grid1.Cell(0, 11).WrapText = True
                    Grid1.Column(11).Width = 60
                    '风险分级
                    Grid1.Cell(0, 12).Text = "风险分级"
                    '施行现状
                    Grid1.Cell(0, 13).Text = "施行现状"
                    '不符合要求项
                    Grid1.Cell(0, 14).Text = "不符合要求项"
                    '备注
                    Grid1.Cell(0, 15).Text = "备注"
                End If
                '**************************************
            ElseIf NowTable = "理化" Then
                ' The 理化 layout sets its own headers. The headers of columns 11 to 13 are blanked,
                ' and widths are set explicitly from column 2 to column 13.
                Grid1.Cell(0, 2).Text = "检测费用"

                Grid1.Column(2).CellType = 4

                Grid1.Cell(0, 3).Text = "客户样表编号"
                Grid1.Cell(0, 4).Text = "样品来源"
                Grid1.Cell(0, 5).Text = "客户样表编号"
                Grid1.Cell(0, 6).Text = "接样方式"

                Grid1.Cell(0, 7).Text = "样品状态"

                Grid1.Cell(0, 8).Text = "联系电话"
                Grid1.Cell(0, 9).Text = "检测单位"

                Grid1.Cell(0, 10).Text = "归属组"
                Grid1.Cell(0, 11).Text = ""
                Grid1.Cell(0, 12).Text = ""
                Grid1.Cell(0, 13).Text = ""

                If Can_test Then
                    '加入检测费用
                    Grid1.Cell(0, 14).Text = "检测费用"
                End If

                Grid1.Column(2).Width = 80
                Grid1.Column(3).Width = 70
                Grid1.Column(4).Width = 35
                Grid1.Column(5).Width = 80
                Grid1.Column(6).Width = 120
                '样品状态与备注连在一起
                Grid1.Column(7).Width = 160
                Grid1.Column(8).Width = 80
                Grid1.Column(9).Width = 140
                Grid1.Column(10).Width = 80
                Grid1.Column(11).Width = 80
                Grid1.Column(12).Width = 80
                Grid1.Column(13).Width = 80
            End If


            ' These two header alignments run after every branch, whatever NowTable is.
            Grid1.Cell(0, 4).Alignment = 8
            Grid1.Cell(0, 2).Alignment = 10
            ' This is the last step of a complete run, so only a run that reaches here clears the
            ' flag. The Catch and the empty-plan exit both leave it unchanged.
            cellchangeed = False
        Catch ex As Exception
            ' The message reports Err.Number, which in a Catch reflects the caught exception. The
            ' grid keeps whatever binding and setup happened before the failure.
            MsgBox("出现错误！请查看错误代码：" & Err.Number & "", MsgBoxStyle.Critical, "提示")
            Exit Sub
        End Try
    End Sub
End Class
End Namespace
