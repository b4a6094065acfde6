Imports System.Data.OleDb
Namespace drareno
''' <summary>
''' Dialog that assigns 参赛号码 to rows of 报名表 through an OleDb connection to the Jet database at
''' OpenFileName. Without CheckBox1, SetE_Num assigns the numbers in one pass. With CheckBox1,
''' Unit_List first fills Grid1 with one row per item and unit, the user or ButtonAuto fills in
''' start and end sequence numbers, and SetE_Num2 writes numbers from those ranges.
''' </summary>
Public Class SetNumForm
    ''' <summary>
    ''' Wizard step. It is 0 while Panel6 is shown and 1 after ButtonStep1 has switched to the
    ''' Panel7 grid. ButtonStep1_Click reads it to choose the next action, and SetNumForm_Load and
    ''' Buttonlast_Click reset it to 0.
    ''' </summary>
    Public Step_n As Integer
    ''' <summary>
    ''' The prefix text box and its label are usable only while RadioButtonZM is checked. Unit_List
    ''' and SetE_Num read TextBoxZM as the number prefix.
    ''' </summary>
    Private Sub RadioButtonZM_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonZM.CheckedChanged
        If RadioButtonZM.Checked Then
            TextBoxZM.Enabled = True
            Label7.Enabled = True
        Else
            TextBoxZM.Enabled = False
            Label7.Enabled = False
        End If
    End Sub
    Private Sub Cancel_Button_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' Writes numbers from the ranges typed into Grid1, so it needs Unit_List to have filled the
    ''' grid first. It sorts by column 5 so rows are in start order. Any data row with an empty
    ''' start (column 5) or end (column 6) stops the run before the database is touched, with focus
    ''' placed on that cell.
    ''' </summary>
    Private Sub SetE_Num2()
        Grid1.Column(5).Sort(0)
        Dim i As Integer = 0
        ' Row 0 holds the headers, so data rows run from 1 to Rows - 1. With only the header row
        ' the loop does nothing.
        For i = 1 To Grid1.Rows - 1
            If Grid1.Cell(i, 5).Text = "" Then
                Grid1.Cell(i, 5).SetFocus()
                MsgBox("请先排序.", MsgBoxStyle.Information, "提示")
                Exit Sub
            End If
            If Grid1.Cell(i, 6).Text = "" Then
                Grid1.Cell(i, 6).SetFocus()
                MsgBox("请先排序.", MsgBoxStyle.Information, "提示")
                Exit Sub
            End If
        Next
        Dim numlong As Integer
        ' Total length of each number, prefix included, as passed to StrNumber.
        numlong = Convert.ToInt32(Int(Me.NumericUpDownLong.Value))
        Dim EnID_1, EnID_2, Sexname, Sport_id, sqlnum As String
        Dim ItemNum As Long
        Dim js_ As Integer
        '-------------
        Dim conA As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & OpenFileName)
        Dim da As OleDbDataAdapter
        Dim com As OleDbCommand
        Dim ds, ds2, ds3 As New DataSet
        EnID_1 = ""
        EnID_2 = ""
        Dim UnitImage As String
        '-----从数据库中
        If Me.RadioButtonSZ.Checked = True Then
            Sport_id = ""
        Else
            Sport_id = Trim(Me.TextBoxZM.Text)
        End If
        If Me.RadioButtonS.Checked = True Then
            UnitImage = "女"
        Else
            UnitImage = "男"
        End If
        If Me.RadioButtonSex1.Checked = True Then
            Sexname = "男"
        Else
            Sexname = "女"
        End If
        conA.Open()
        '-----
        Dim Item_count, str1 As String
        ' For each grid row, column 1 is the item, column 2 the unit, column 4 the prefix and
        ' column 5 the first sequence number. Sport_id is overwritten with the row's prefix, so
        ' the value set from the radio buttons above is not what reaches StrNumber.
        For j = 1 To Grid1.Rows - 1
            EnID_1 = Grid1.Cell(j, 5).Text
            EnID_2 = Grid1.Cell(j, 6).Text
            Sport_id = Grid1.Cell(j, 4).Text
            Grid1.Cell(j, 5).SetFocus()
            '判断运动员的是那些参加这个项目,
            str1 = "SELECT 报名表.报名编号,报名表.项目编号,报名表.单位编号 FROM 报名表,单位报名表 WHERE (报名表.项目编号=?) and (报名表.单位编号=?) and (单位报名表.性别=?) ORDER BY  报名表.报名编号;"
            ' ds is reused across rows, so it is cleared before each Fill. Otherwise the previous
            ' row's entries would remain in table "ds" and be numbered again.
            ds.Clear()
            da = NewAdapter(str1, conA, Trim(Grid1.Cell(j, 1).Text), Trim(Grid1.Cell(j, 2).Text), Sexname)
            da.Fill(ds, "ds")
            '------
            Item_count = ds.Tables("ds").Rows.Count - 1
            js_ = 0
            ' Entries are numbered consecutively from the start number, in entry order. Only the
            ' entry count decides how many numbers are used; column 6 is only checked for being
            ' non-empty. Example: start 5, three entries, prefix "A" and length 4 give "A005",
            ' "A006" and "A007".
            For i = Int(EnID_1) To Item_count + Int(EnID_1)
                ItemNum = CLng(ds.Tables("ds").Rows(js_)(0))
                sqlnum = StrNumber(i, numlong, Sport_id)
                ' ItemNum comes from CLng, so concatenating it into the SQL adds only digits; the
                ' number itself is passed as a parameter.
                str1 = "update 报名表 set 参赛号码=? where 报名编号=" + CStr(ItemNum)
                com = NewCommand(str1, conA, sqlnum)
                Call com.ExecuteNonQuery()
                js_ = js_ + 1
            Next
        Next

        com = Nothing
        conA.Close()
        ds = Nothing
        da = Nothing
        MsgBox("设置完毕!", MsgBoxStyle.Information, "提示")
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    ''' <summary>
    ''' Three paths. On step 0 with CheckBox1 checked, the grid panel is shown and filled and the
    ''' step advances. On any later click, SetE_Num2 applies the grid ranges. Otherwise SetE_Num
    ''' numbers everything at once and the dialog closes with OK.
    ''' </summary>
    Private Sub ButtonStep1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonStep1.Click
        If Step_n = 0 And CheckBox1.Checked = True Then       '检查单位是否有号码
            Buttonlast.Visible = True
            Panel6.Visible = False
            Panel7.Visible = True
            Unit_List()
            ' Once Step_n is 1, every further click goes to SetE_Num2 until Buttonlast_Click
            ' resets it.
            Step_n = Step_n + 1
            ButtonAuto.Visible = True
        ElseIf Step_n > 0 Then
            SetE_Num2()
        Else
            SetE_Num()
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Reports whether the database has a user table named 单位ID编号表 by reading the OleDb table
    ''' schema. It opens and closes its own connection, so callers need no open connection.
    ''' </summary>
    Private Function hasUnitNum() As Boolean
        Dim conA As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & OpenFileName)
        Dim bRet As Boolean
        conA.Open()
        ' The restriction array matches catalog, schema, table name and table type. Only the type
        ' is filtered, so views and system tables are left out of the scan.
        Dim schemaTable As System.Data.DataTable = conA.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})
        bRet = False
        For Each row As DataRow In schemaTable.Rows
            If row("TABLE_NAME") = "单位ID编号表" Then
                bRet = True
                Exit For
            End If
        Next
        conA.Close()
        Return bRet
    End Function

    ''' <summary>
    ''' Rebuilds Grid1 with one row per item and unit: item in column 1, unit in column 2, entry
    ''' count for the chosen sex in column 3 and prefix in column 4. When hasUnitNum finds 单位ID编号表,
    ''' the values looked up there go into columns 5 and 6. ProUnitItem and RadioButtonItem choose
    ''' which of three ways the item and unit pairs are listed.
    ''' </summary>
    Private Sub Unit_List()
        Dim EnID_1, UnitNum, Sexname, Sport_id As String
        Dim has As Boolean = hasUnitNum()
        ' Setting Rows to 1 drops all data rows but keeps the header row built in SetNumForm_Load.
        Me.Grid1.Rows = 1
        Dim numlong As Integer
        numlong = Convert.ToInt32(Int(Me.NumericUpDownLong.Value))
        '-------------
        Dim str1, Item_countS As String
        EnID_1 = ""
        Dim conA As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & OpenFileName)
        Dim da As OleDbDataAdapter
        Dim ds1, ds2, ds3 As New DataSet
        Dim UnitID, UnitImage, UnitName As String
        If Me.RadioButtonSZ.Checked = True Then
            Sport_id = ""
        Else
            Sport_id = Trim(Me.TextBoxZM.Text)
        End If
        If Me.RadioButtonS.Checked = True Then
            UnitImage = "女"
        Else
            UnitImage = "男"
        End If
        If Me.RadioButtonSex1.Checked = True Then
            Sexname = "男"
        Else
            Sexname = "女"
        End If

        ' With a prefix chosen, every row gets the TextBoxZM text as its prefix. Otherwise column
        ' 4 is left empty and its input length is capped at the number length.
        If Me.RadioButtonZM.Checked = True Then
            EnID_1 = Me.TextBoxZM.Text
            Me.Grid1.Column(4).Mask = 3
        Else
            Me.Grid1.Column(4).Mask = 2
            Me.Grid1.Column(4).MaxLength = Convert.ToInt32(Me.NumericUpDownLong.Value)
        End If
        conA.Open()
        If ProUnitItem = True Then
            ' Lists items from 单位项目编号表 and, for each item, the units listed against it in numeric
            ' order of 单位ID编号, so the grid is grouped by item.
            If Me.RadioButtonItem.Checked = True Then
                '-----从结构库中
                str1 = "Select 项目编号 from 单位项目编号表"
                da = New OleDbDataAdapter(str1, conA)
                ds2.Clear()
                da.Fill(ds2, "ds")
                Dim EM = ds2.Tables("ds").Rows.Count - 1
                For j = 0 To EM
                    str1 = "Select 单位ID编号 from 单位项目编号表 WHERE 项目编号=? ORDER BY CInt(单位ID编号)"
                    da = NewAdapter(str1, conA, CStr(ds2.Tables("ds").Rows(j)(0)))
                    ds3.Clear()
                    da.Fill(ds3, "ds")

                    Dim num1 = ds3.Tables("ds").Rows.Count - 1
                    For i = 0 To num1
                        '2011年6月3日 - 未增加单位简称, 2011年6月13日 - 增加
                        str1 = "SELECT 报名表.报名编号 FROM 报名表,单位报名表 WHERE (报名表.项目编号=? and 报名表.单位编号=?) and (单位报名表.性别=?)ORDER BY  报名表.报名编号;"
                        ' ds1 is cleared before each Fill because it is reused for both the count
                        ' query and the 单位ID编号表 lookup.
                        ds1.Clear()
                        da = NewAdapter(str1, conA, CStr(ds2.Tables("ds").Rows(j)(0)), CStr(ds3.Tables("ds").Rows(i)(0)), Sexname)
                        da.Fill(ds1, "ds")
                        Item_countS = CStr(ds1.Tables("ds").Rows.Count)
                        UnitID = ""
                        UnitName = ""
                        '-----20110413
                        If has Then
                            str1 = "select 单位简称 from 单位ID编号表 where 单位ID编号=? and 项目编号=?"
                            da = NewAdapter(str1, conA, CStr(ds3.Tables("ds").Rows(i)(0)), CStr(ds2.Tables("ds").Rows(j)(0)))
                            ds1.Clear()
                            da.Fill(ds1, "ds")
                            ' With no matching row, UnitID and UnitName stay empty, and IsDBNull
                            ' turns null fields into empty strings, so the grid row always
                            ' receives text.
                            If ds1.Tables("ds").Rows.Count > 0 Then
                                UnitID = IIf(IsDBNull(ds1.Tables("ds").Rows(0)(0)), "", ds1.Tables("ds").Rows(0)(0))
                                UnitName = IIf(IsDBNull(ds1.Tables("ds").Rows(0)(1)), "", ds1.Tables("ds").Rows(0)(1))
                            End If
                        End If
                        '-----
                        Grid1.AddItem(ds3.Tables("ds").Rows(i)(0) + Chr(9) + _
                                       ds2.Tables("ds").Rows(j)(0) + Chr(9) + _
                                       Item_countS + Chr(9) + _
                                       EnID_1 + Chr(9) + UnitID + Chr(9) + UnitName, True)

                    Next
                Next
            Else
                '-----从结构库中
                str1 = "Select 项目编号 from 单位项目编号表 ORDER BY CInt(项目编号);"
                ' Single pass over 单位项目编号表 in numeric item order, giving one grid row per table
                ' row.
                da = New OleDbDataAdapter(str1, conA)
                ds3.Clear()
                da.Fill(ds3, "ds")
                Dim num1 = ds3.Tables("ds").Rows.Count - 1
                For j = 0 To num1
                    str1 = "SELECT 报名表.报名编号 FROM 报名表,单位报名表 WHERE (报名表.项目编号=? and 报名表.单位编号=?) and (单位报名表.性别=?)ORDER BY  报名表.报名编号;"
                    ds1.Clear()
                    da = NewAdapter(str1, conA, CStr(ds3.Tables("ds").Rows(j)(1)), CStr(ds3.Tables("ds").Rows(j)(0)), Sexname)
                    da.Fill(ds1, "ds")
                    Item_countS = CStr(ds1.Tables("ds").Rows.Count)
                    '-----20110413
                    UnitID = ""
                    UnitName = ""
                    If has Then
                        str1 = "select 单位简称 from 单位ID编号表 where 单位ID编号=? and 项目编号=?"
                        da = NewAdapter(str1, conA, CStr(ds3.Tables("ds").Rows(j)(0)), CStr(ds3.Tables("ds").Rows(j)(1)))
                        ds1.Clear()
                        da.Fill(ds1, "ds")
                        If ds1.Tables("ds").Rows.Count > 0 Then
                            UnitID = IIf(IsDBNull(ds1.Tables("ds").Rows(0)(0)), "", ds1.Tables("ds").Rows(0)(0))
                            UnitName = IIf(IsDBNull(ds1.Tables("ds").Rows(0)(1)), "", ds1.Tables("ds").Rows(0)(1))
                        End If
                    End If
                    '-----
                    Grid1.AddItem(ds3.Tables("ds").Rows(j)(0) + Chr(9) + _
                               ds3.Tables("ds").Rows(j)(1) + Chr(9) + _
                               Item_countS + Chr(9) + _
                               EnID_1 + Chr(9) + UnitID + Chr(9) + UnitName, True)
                    '-----
                Next

            End If
        Else
            ' Without ProUnitItem, the grid is the cross product of every row of 项目编号表 with every
            ' row of 单位项目编号表. If 项目编号表 is empty, no rows are added.
            Dim dspup As New DataSet
            da = New OleDbDataAdapter("Select * from 项目编号表", conA)
            da.Fill(dspup, "ds")
            Dim i_s, itemcs As Integer
            itemcs = dspup.Tables("ds").Rows.Count
            If itemcs > 0 Then
                str1 = "Select 项目编号 from 单位项目编号表 ORDER BY CInt(项目编号);"
                da = New OleDbDataAdapter(str1, conA)
                ds3.Clear()
                da.Fill(ds3, "ds")
                Dim num1 = ds3.Tables("ds").Rows.Count - 1
                For j = 0 To num1
                    ' Example: 3 rows in 项目编号表 and 4 in 单位项目编号表 give 12 grid rows.
                    For i_s = 0 To itemcs - 1
                        UnitNum = CStr(dspup.Tables("ds").Rows(i_s)(0))
                        str1 = "SELECT 报名表.报名编号,报名表.单位编号 FROM 报名表,单位报名表 WHERE (报名表.项目编号=? and 报名表.单位编号=?) and (单位报名表.性别=?) ORDER BY  报名表.报名编号;"
                        ds1.Clear()
                        da = NewAdapter(str1, conA, UnitNum, CStr(ds3.Tables("ds").Rows(j)(0)), Sexname)
                        da.Fill(ds1, "ds")
                        Item_countS = CStr(ds1.Tables("ds").Rows.Count)
                        UnitID = ""
                        UnitName = ""
                        If has Then
                            str1 = "select 单位简称 from 单位ID编号表 where 单位ID编号=? and 单位编号=?"
                            da = NewAdapter(str1, conA, CStr(ds3.Tables("ds").Rows(j)(0)), UnitNum)
                            ds1.Clear()
                            da.Fill(ds1, "ds")
                            If ds1.Tables("ds").Rows.Count > 0 Then
                                UnitID = IIf(IsDBNull(ds1.Tables("ds").Rows(0)(0)), "", ds1.Tables("ds").Rows(0)(0))
                                UnitName = IIf(IsDBNull(ds1.Tables("ds").Rows(0)(1)), "", ds1.Tables("ds").Rows(0)(1))
                            End If
                        End If
                        '-----
                        Grid1.AddItem(ds3.Tables("ds").Rows(j)(0) + Chr(9) + UnitNum + Chr(9) + Item_countS + Chr(9) + EnID_1 + Chr(9) + UnitID + Chr(9) + UnitName, True)
                    Next

                Next
            End If
        End If

        Me.ProgressBar1.Visible = False
        conA.Close()
        ds1 = Nothing
        da = Nothing
    End Sub
    '
    Private Sub SetE_Num()
        Try
            '-----分配缺省的参赛号码,由于要体现单位的所属性,因而在完成编号的同时,要将其所属单位排序,否则只能体现在单位项目编号表的排序上
            Dim Reid As Boolean = isnull_Result_table()
            Dim Itemcount As Long
            Dim ItemNum As Long
            Dim Sexname, sqlnum As String
            '-------------
            Dim Step_n As String = ""
            Dim numlong As Integer
            numlong = Convert.ToInt32(Int(Me.NumericUpDownLong.Value))
            Dim conA As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & OpenFileName)
            Dim da As OleDbDataAdapter
            Dim com As OleDbCommand
            Dim ds1, ds2, ds3 As New DataSet
            Dim str1, Num_2 As String
            Dim UnitImage As String
            ' Num_2 is the number prefix: empty when RadioButtonSZ is checked, otherwise the
            ' trimmed TextBoxZM text.
            If Me.RadioButtonSZ.Checked = True Then
                Num_2 = ""
            Else
                Num_2 = Trim(Me.TextBoxZM.Text)
            End If
            If Me.RadioButtonS.Checked = True Then
                UnitImage = "女"
            Else
                UnitImage = "男"
            End If
            If Me.RadioButtonSex1.Checked = True Then
                Sexname = "男"
            Else
                Sexname = "女"
            End If
            conA.Open()
            If ProUnitItem = True Then
                If Me.RadioButtonItem.Checked = True Then
                    '-----从结构库中
                    str1 = "Select 项目编号 from 单位项目编号表"
                    da = New OleDbDataAdapter(str1, conA)
                    ds2.Clear()
                    da.Fill(ds2, "ds")
                    Dim EM = ds2.Tables("ds").Rows.Count - 1
                    ' With no items there is nothing to number, so control jumps straight to the
                    ' cleanup at err10 and shows a message.
                    If EM < 0 Then
                        Step_n = "项目数为0"
                        GoTo err10
                    End If
                    For j = 0 To EM
                        str1 = "Select 单位ID编号 from 单位项目编号表 WHERE 项目编号=? ORDER BY CInt(单位ID编号)"
                        da = NewAdapter(str1, conA, CStr(ds2.Tables("ds").Rows(j)(0)))
                        ds3.Clear()
                        da.Fill(ds3, "ds")
                        Dim num1 = ds3.Tables("ds").Rows.Count() - 1
                        For i = 0 To num1
                            str1 = "SELECT 报名表.报名编号 FROM 报名表,单位报名表 WHERE (报名表.项目编号=? and 报名表.单位编号=?) and (单位报名表.性别=?)ORDER BY  报名表.报名编号;"
                            da = NewAdapter(str1, conA, CStr(ds2.Tables("ds").Rows(j)(0)), CStr(ds3.Tables("ds").Rows(i)(0)), Sexname)
                            da.Fill(ds1, "ds")
                            Itemcount = ds1.Tables("ds").Rows.Count()
                        Next
                    Next
                Else
                    '-----从结构库中1

                    str1 = "Select 项目编号 from 单位项目编号表 ORDER BY CInt(项目编号);"
                    da = New OleDbDataAdapter(str1, conA)
                    ds3.Clear()
                    da.Fill(ds3, "ds")
                    Dim num3 = ds3.Tables("ds").Rows.Count - 1
                    For j = 0 To num3
                        str1 = "SELECT 报名表.报名编号 FROM 报名表,单位报名表 WHERE (报名表.项目编号=? and 报名表.单位编号=?) and (单位报名表.性别=?)ORDER BY  报名表.报名编号;"
                        da = NewAdapter(str1, conA, CStr(ds3.Tables("ds").Rows(j)(1)), CStr(ds3.Tables("ds").Rows(j)(0)), Sexname)
                        da.Fill(ds1, "ds")
                        Itemcount = ds1.Tables("ds").Rows.Count()
                    Next
                End If
                ' Itemcount stays 0 when no query ran or every query returned nothing. In that
                ' case no updates are made and only a notice is shown.
                If Itemcount < 1 Then
                    Step_n = "经过检查,没有缺省的参赛号码"
                Else
                    ' The highest number is Itemcount itself, so the prefix plus its digits must
                    ' fit the length. Example: prefix "A", 150 entries and length 3 give "A150",
                    ' which is 4 characters, so nothing is written and the user is asked to
                    ' lengthen the number.
                    If (Num_2 & CStr(Itemcount)).Length > numlong Then
                        MsgBox("号码超过长度限制,请加长号码长度!", MsgBoxStyle.Critical, "提示")
                    Else
                        Dim num_4 As Integer
                        num_4 = 0
                        ProgressBar1.Value = 0
                        ProgressBar1.Visible = True
                        ProgressBar1.Maximum = Itemcount
                        ' Entry k of ds1, in query order, gets number k. The progress bar's
                        ' Maximum equals Itemcount, so each Value stays in range.
                        For num_4 = 1 To Itemcount
                            ProgressBar1.Value = num_4
                            ItemNum = CLng(ds1.Tables("ds").Rows(num_4 - 1)(0))
                            sqlnum = StrNumber(num_4, numlong, Num_2)
                            str1 = "update 报名表 set 参赛号码=? where 报名编号=" + CStr(ItemNum)
                            com = NewCommand(str1, conA, sqlnum)
                            Call com.ExecuteNonQuery()
                            ''2011年6月13日 增加
                            If Reid = False Then
                                str1 = "update 单位项目编号表 set 报名编号=? where 报名编号='" + CStr(ItemNum) + "'"
                                com = NewCommand(str1, conA, "商赛" & sqlnum)
                                Call com.ExecuteNonQuery()
                                If Reid = False Then
                                    str1 = "update 单位项目编号表 set 报名编号=? where 报名编号='" + CStr(ItemNum) + "'"
                                    com = NewCommand(str1, conA, "商赛" & sqlnum)
                                    Call com.ExecuteNonQuery()
                                End If
                            End If
                        Next
                    End If
                    ' Clearing ds1 after the writes leaves no rows behind for a later run.
                    ds1.Clear()
                End If

            Else        '''不按项目单位号码的安排
                ' Without ProUnitItem, entries are gathered per item only, ignoring units, and
                ' again accumulate in ds1 in item order.
                str1 = "Select 项目编号 from 单位项目编号表 ORDER BY CInt(项目编号);"
                da = New OleDbDataAdapter(str1, conA)
                ds3.Clear()
                da.Fill(ds3, "ds")
                Dim num1 = ds3.Tables("ds").Rows.Count - 1
                For j = 0 To num1
                    str1 = "SELECT 报名表.报名编号,报名表.项目编号,报名表.单位编号 FROM 报名表,单位报名表 WHERE (报名表.项目编号=?) and (单位报名表.性别=?)ORDER BY  报名表.报名编号;"
                    da = NewAdapter(str1, conA, CStr(ds3.Tables("ds").Rows(j)(0)), Sexname)
                    da.Fill(ds1, "ds")
                    Itemcount = ds1.Tables("ds").Rows.Count()
                Next
                If Itemcount < 1 Then
                    Step_n = "经过检查,没有缺省的参赛号码"
                Else
                    If (Num_2 & CStr(Itemcount)).Length > numlong Then
                        MsgBox("号码超过长度限制,请加长号码长度!", MsgBoxStyle.Critical, "提示")
                    Else
                        Dim num_5 As Integer
                        num_5 = 0
                        ProgressBar1.Value = 0
                        ProgressBar1.Visible = True
                        ProgressBar1.Maximum = Itemcount
                        For num_5 = 1 To Itemcount
                            ProgressBar1.Value = num_5

                            ItemNum = CLng(ds1.Tables("ds").Rows(num_5 - 1)(0))
                            sqlnum = StrNumber(num_5, numlong, Num_2)
                            str1 = "update 报名表 set 参赛号码=? where 报名编号=" + CStr(ItemNum)
                            com = NewCommand(str1, conA, sqlnum)
                            Call com.ExecuteNonQuery()
                            ''2011年6月17日增加
                            If Reid = False Then
                                str1 = "update 单位项目编号表 set 报名编号=? where 报名编号='" + CStr(ItemNum) + "'"
                                com = NewCommand(str1, conA, "商赛" & sqlnum)
                                Call com.ExecuteNonQuery()
                            End If
                        Next
                    End If
                    ds1.Clear()
                End If
            End If


' Both the normal end and the empty-item jump arrive here to hide the progress bar, close the
' connection and show any collected message.
err10:
            Me.ProgressBar1.Visible = False
            conA.Close()
            ds1 = Nothing
            da = Nothing
            If Step_n <> "" Then
                MsgBox(Step_n, MsgBoxStyle.Information, "警告")
            End If
        Catch ex As Exception
            ' Any exception during numbering is shown in a message box and not rethrown.
            MsgBox("出现异常错误:" & ex.Message, MsgBoxStyle.Information, "警告")
        End Try
    End Sub

    ''' <summary>
    ''' Builds a select adapter and adds its parameters in argument order. OleDb binds "?"
    ''' placeholders by position, not by name, so values must be passed in the same order as the
    ''' placeholders in sql. Every value is sent as a string.
    ''' </summary>
    Private Function NewAdapter(ByVal sql As String, ByVal con As OleDbConnection, ByVal ParamArray values() As String) As OleDbDataAdapter
        Dim adapter As New OleDbDataAdapter(sql, con)
        For Each v As String In values
            adapter.SelectCommand.Parameters.AddWithValue("?", v)
        Next
        Return adapter
    End Function

    ''' <summary>
    ''' Works like NewAdapter but for a non-query command. Callers run it with ExecuteNonQuery on an
    ''' already open connection.
    ''' </summary>
    Private Function NewCommand(ByVal sql As String, ByVal con As OleDbConnection, ByVal ParamArray values() As String) As OleDbCommand
        Dim command As New OleDbCommand(sql, con)
        For Each v As String In values
            command.Parameters.AddWithValue("?", v)
        Next
        Return command
    End Function

    ''' <summary>
    ''' Left-pads NumIn with zeros until Headstr plus the digits reaches Numlong, then puts Headstr
    ''' in front. Example: NumIn 5, Numlong 4 and Headstr "A" give "A5", 2 long, so two zeros are
    ''' added for "A005". If Headstr plus the digits already reaches Numlong, l_ is zero or
    ''' negative, the loop does not run, and the result can be longer than Numlong.
    ''' </summary>
    Private Function StrNumber(ByVal NumIn As Integer, ByVal Numlong As Integer, ByVal Headstr As String) As String
        Dim num_1 As Integer
        num_1 = 0
        StrNumber = CStr(NumIn)
        Dim l_ As Integer = Numlong - (Headstr + StrNumber).Length
        For num_1 = 0 To l_ - 1
            StrNumber = "0" + StrNumber
        Next
        StrNumber = Headstr + StrNumber
    End Function
    ''' <summary>
    ''' Restores the help text saved by SetNumForm_Load, so Load must have run first.
    ''' </summary>
    Private Sub SetNumForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        SpcmsMain.textboxhelp.Text = oldhelp
    End Sub

    Private Sub SetNumForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.ButtonAuto.Visible = False
        ' CheckBox1, which enables the grid step, is usable only when RegUserCode equals the code
        ' from MD5.GetCode (with NT888 set) or from MD5.GetCode32 for RegUnit and RegUsername. It
        ' then starts checked only if 单位ID编号表 exists.
        If (NT888 = True And RegUserCode = MD5.GetCode(RegUnit, RegUsername)) Or (RegUserCode = MD5.GetCode32(RegUnit, RegUsername)) Then
            If hasUnitNum() Then
                CheckBox1.Checked = True
            Else
                CheckBox1.Checked = False
            End If
            CheckBox1.Enabled = True
        Else
            CheckBox1.Checked = False
            CheckBox1.Enabled = False
        End If
        Step_n = 0
        Me.Grid1.Rows = 1
        Me.Grid1.Row(0).Height = 40
        ' Column 0 has width 0, so it is hidden. Data columns 1 to 6 are item, unit, entry count,
        ' prefix, start and end sequence number, the layout that Unit_List, SetE_Num2 and
        ' Grid1_LeaveCell rely on.
        Me.Grid1.Column(0).Width = 0
        Me.Grid1.Cols = 7
        Me.Grid1.Cell(0, 1).Text = "项目编号"
        Me.Grid1.Cell(0, 2).Text = "单位编号"
        Me.Grid1.Cell(0, 3).WrapText = True
        Me.Grid1.Cell(0, 3).Text = "需设号数"
        Me.Grid1.Column(3).Width = 40
        Me.Grid1.Cell(0, 4).WrapText = True
        Me.Grid1.Cell(0, 4).Text = "编号字符"
        Me.Grid1.Column(4).Width = 40
        Me.Grid1.Cell(0, 5).Text = "开始序号"
        Me.Grid1.Cell(0, 6).Text = "尾序号"
        ' User sorting is allowed because rows must be in start-number order for the checks in
        ' Grid1_LeaveCell; SetE_Num2 also sorts column 5 itself.
        Me.Grid1.AllowUserSort = True
        Me.Panel6.Visible = True
        Me.Panel7.Visible = False
        Me.Buttonlast.Visible = False
        ' Saves the main window's help text so SetNumForm_FormClosed can restore it.
        oldhelp = SpcmsMain.textboxhelp.Text
        SpcmsMain.textboxhelp.Text = "一步一步地完成:参赛号码的自动编排.编排可按先后排序.亦可按项目与单位分组排序."
    End Sub

    ''' <summary>
    ''' Returns to the first step. The grid contents stay, but the next ButtonStep1 click rebuilds
    ''' them through Unit_List if CheckBox1 is still checked.
    ''' </summary>
    Private Sub Buttonlast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonlast.Click
        Me.Panel6.Visible = True
        Me.Panel7.Visible = False
        Me.Buttonlast.Visible = False
        Me.ButtonAuto.Visible = False
        Me.Step_n = 0
    End Sub

    ''' <summary>
    ''' Validates start and end numbers when the user leaves a cell in column 5 or 6 of a data row.
    ''' The entered value is first rewritten as a zero-padded number without prefix, using the set
    ''' length.
    ''' </summary>
    Private Sub Grid1_LeaveCell(ByVal Sender As Object, ByVal e As FlexCell.Grid.LeaveCellEventArgs) Handles Grid1.LeaveCell
        Dim Val_I As String = Me.Grid1.Cell(e.Row, e.Col).Text
        If (e.Col >= 5) And (e.Row >= 1) And Not (Val_I = "") Then
            Me.Grid1.Cell(e.Row, e.Col).Text = StrNumber(Int(Val_I), Convert.ToInt32(Int(Me.NumericUpDownLong.Value)), "")
            ' A start number is cleared when the row above has the same prefix, this row's count
            ' is positive, and the new start lies inside the previous row's start-to-end range.
            ' Example: above 1 to 5, new start 3, same prefix, so it is cleared. If the row above
            ' lacks a start or end, only a warning is shown.
            If ((e.Col = 5) And (e.Row >= 2)) Then
                If (Me.Grid1.Cell(e.Row, 5).Text <> "") And (Me.Grid1.Cell(e.Row - 1, 6).Text <> "") And (Me.Grid1.Cell(e.Row - 1, 5).Text <> "") Then
                    If Me.Grid1.Cell(e.Row, 4).Text = Me.Grid1.Cell(e.Row - 1, 4).Text Then
                        If Int(Me.Grid1.Cell(e.Row, 5).Text) <= Int(Me.Grid1.Cell(e.Row - 1, 6).Text) And Int(Me.Grid1.Cell(e.Row, 5).Text) >= Int(Me.Grid1.Cell(e.Row - 1, 5).Text) And Int(Me.Grid1.Cell(e.Row, 3).Text) > 0 Then
                            MsgBox("起始序号与之前的冲突,请排序!", MsgBoxStyle.Critical, "提示")
                            Me.Grid1.Cell(e.Row, e.Col).Text = ""
                        End If
                    End If
                Else
                    MsgBox("起始序号与之前的冲突,请排序!", MsgBoxStyle.Critical, "提示")
                End If
            End If
            ' For an end number, an empty start or end only triggers a warning. An end not above
            ' the start, with a positive count, is cleared. A range smaller than the count is also
            ' cleared. Example: start 5, end 7 and count 4 give only 3 numbers, so the end is
            ' cleared.
            If ((e.Col = 6) And (e.Row >= 1)) Then
                If ((Me.Grid1.Cell(e.Row, 5).Text = "") Or (Me.Grid1.Cell(e.Row, 6).Text = "")) Then
                    MsgBox("起始序号与之前的冲突,请排序!", MsgBoxStyle.Critical, "提示")
                ElseIf (Int(Me.Grid1.Cell(e.Row, 6).Text) <= Int(Me.Grid1.Cell(e.Row, 5).Text)) And Int(Me.Grid1.Cell(e.Row, 3).Text) > 0 Then
                    MsgBox("起始序号与之前的冲突,请排序!", MsgBoxStyle.Critical, "提示")
                    Me.Grid1.Cell(e.Row, e.Col).Text = ""
                    Exit Sub
                ElseIf Int(Me.Grid1.Cell(e.Row, 6).Text) - Int(Me.Grid1.Cell(e.Row, 5).Text) + 1 < Int(Me.Grid1.Cell(e.Row, 3).Text) Then
                    MsgBox("序号范围不够,请重新填入尾序号!", MsgBoxStyle.Critical, "提示")
                    Me.Grid1.Cell(e.Row, e.Col).Text = ""
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' ButtonAuto fills start and end numbers using a separate running counter for each distinct
    ''' prefix in column 4, each starting at 1, so rows sharing a prefix get consecutive ranges that
    ''' do not overlap.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAuto.Click
        Dim i_low As Integer
        Dim i_ As Integer
        i_ = 0
        Dim str1, str2 As String
        str1 = ","
        i_ = 1
        str2 = ","
        Dim i As Integer
        ' str1 collects each prefix once, in first-seen order, between commas, and str2 gains a
        ' "1," for each new prefix. After Split, index k of ay_2 and of ary refer to the same
        ' prefix; both arrays start with an empty element from the leading comma.
        For i = 1 To Grid1.Rows - 1
            If InStr(str1, "," & Grid1.Cell(i, 4).Text & ",") < 1 Then
                str1 = str1 & Grid1.Cell(i, 4).Text & ","
                str2 = str2 & "1,"
            End If
        Next
        Dim ary As String() = Split(str2, ",")
        Dim ay_2 As String() = Split(str1, ",")
        Dim i_s As Integer
        i_s = 0
        For i = 1 To Grid1.Rows - 1
            '赋值后,要决定中赋值多少,除非指定多少,否则不要轻易的赋值多少,
            If Grid1.Cell(i, 4).Text = "" Then
                Grid1.Cell(i, 5).SetFocus()
                Grid1.Cell(i, 5).Text = CStr(i_)
                Grid1.Cell(i, 6).SetFocus()
                ' The end is the start plus the count minus one, and the counter then moves past
                ' it.
                Grid1.Cell(i, 6).Text = Int(Grid1.Cell(i, 5).Text) + Int(Grid1.Cell(i, 3).Text) - 1
                '----
                i_ = i_ + Int(Grid1.Cell(i, 3).Text)
            Else
                ' Example: rows with prefixes A (3 entries), B (2) and A (4) give str1 ",A,B," and
                ' str2 ",1,1,", so the ranges become 1 to 3, 1 to 2 and 4 to 7.
                For i_s = 0 To UBound(ay_2)
                    If Grid1.Cell(i, 4).Text = ay_2(i_s) Then
                        i_low = i_s
                        Exit For
                    End If
                Next
                If (i_low >= 0) And (i_low < ary.Length) Then
                    Grid1.Cell(i, 5).SetFocus()
                    Grid1.Cell(i, 5).Text = ary(i_low)
                    Grid1.Cell(i, 6).SetFocus()
                    Grid1.Cell(i, 6).Text = Int(Grid1.Cell(i, 5).Text) + Int(Grid1.Cell(i, 3).Text) - 1
                    ' The counter for this prefix advances by the row's count, so the next row
                    ' with the same prefix starts right after this range.
                    ary(i_low) = Int(ary(i_low)) + Int(Grid1.Cell(i, 3).Text)
                End If

            End If
        Next
    End Sub
End Class
End Namespace
