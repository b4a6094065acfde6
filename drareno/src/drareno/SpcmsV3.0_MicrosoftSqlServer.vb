' Handles the button clicks in Grid1 and two toolbar or label clicks on the SpcmsMain form. What a
' grid click does depends on both the clicked column and the current text of LabelDQWZ. Most paths
' copy the clicked row's first three cells into shared fields such as GroupName, ItemName and
' ItemSequence before opening a modal dialog, so those fields must be set before the dialog is
' shown. Other paths read a dialog's values back into the clicked cell. Two helpers count matching
' rows in itemset_cj through OleDb on the open database file, and their counts rewrite columns 4
' and 5 on one page.
Imports drareno.ModuleMain
Imports drareno.yzf

Imports Aspose.Words
Imports Aspose.Words.Themes
Imports Aspose.Words.Drawing
Imports Aspose.Words.Tables


Namespace drareno
Partial Public Class SpcmsMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens a fresh connection to the currently open database file on each call and returns how
    ''' many itemset_cj rows match all three values, or 0 when none do. OleDb binds the "?"
    ''' placeholders by position, not by name, so the AddWithValue calls must stay in groupname,
    ''' itemname, itemsequence order. Nothing arguments are sent as empty strings, so they match
    ''' rows holding an empty string rather than being passed as null.
    ''' </summary>
    Private Function get_CJ_TJ(ByVal CJ_Gnamme As String, ByVal CJ_tem As String, ByVal CJ_sc As String) As Integer
        Dim CJ_conn As OleDb.OleDbConnection
        Dim CJ_dadpter As OleDb.OleDbDataAdapter
        Dim CJ_dataset As New DataSet
        Dim CJ_i As Integer
        Dim CJ_sql As String
        CJ_conn = New OleDb.OleDbConnection(OLEDB & ModuleMain.OpenFileName)
        CJ_conn.Open()
        CJ_sql = "Select * From itemset_cj Where groupname=? and itemname=? and itemsequence=?"
        CJ_dataset.Clear()
        CJ_dadpter = New OleDb.OleDbDataAdapter(CJ_sql, CJ_conn)
        CJ_dadpter.SelectCommand.Parameters.AddWithValue("@groupname", If(CJ_Gnamme, ""))
        CJ_dadpter.SelectCommand.Parameters.AddWithValue("@itemname", If(CJ_tem, ""))
        CJ_dadpter.SelectCommand.Parameters.AddWithValue("@itemsequence", If(CJ_sc, ""))
        CJ_dadpter.Fill(CJ_dataset, "itemset_cj")
        CJ_i = CJ_dataset.Tables("itemset_cj").Rows.Count
        CJ_conn.Close()
        Return CJ_i
    End Function

    ''' <summary>
    ''' Runs the same parameterised count on itemset_cj with the same positional binding and
    ''' empty-string substitution. The grid handler uses its result as the second count when it
    ''' builds the column 5 text.
    ''' </summary>
    Private Function get_JF_num(ByVal JF_Gnamme As String, ByVal JF_tem As String, ByVal JF_sc As String) As Integer
        Dim JF_conn As OleDb.OleDbConnection
        Dim JF_dadpter As OleDb.OleDbDataAdapter
        Dim JF_dataset As New DataSet
        Dim JF_i As Integer
        Dim JF_sql As String
        JF_conn = New OleDb.OleDbConnection(OLEDB & ModuleMain.OpenFileName)
        JF_conn.Open()
        JF_sql = "Select * From itemset_cj Where groupname=? and itemname=? and itemsequence=?"
        JF_dataset.Clear()
        JF_dadpter = New OleDb.OleDbDataAdapter(JF_sql, JF_conn)
        JF_dadpter.SelectCommand.Parameters.AddWithValue("@groupname", If(JF_Gnamme, ""))
        JF_dadpter.SelectCommand.Parameters.AddWithValue("@itemname", If(JF_tem, ""))
        JF_dadpter.SelectCommand.Parameters.AddWithValue("@itemsequence", If(JF_sc, ""))
        JF_dadpter.Fill(JF_dataset, "itemset_cj")
        JF_i = JF_dataset.Tables("itemset_cj").Rows.Count
        JF_conn.Close()
        Return JF_i
    End Function

    ''' <summary>
    ''' Uses Grid1.ActiveCell rather than the event arguments to find the row and column. Columns 1,
    ''' 2 and 3 of that row supply the group, item and sequence values used by every branch below.
    ''' </summary>
    Private Sub Grid1_ButtonClick(ByVal Sender As Object, ByVal e As FlexCell.Grid.ButtonClickEventArgs) Handles Grid1.ButtonClick
        Dim rowclick As Integer
        Dim coloumclick As Integer
        rowclick = Grid1.ActiveCell.Row
        coloumclick = Grid1.ActiveCell.Col
        Dim xmdm As String
        Dim xmmc As String
        Dim xmxh As String
        xmdm = Grid1.Cell(rowclick, 1).Text
        xmmc = Grid1.Cell(rowclick, 2).Text
        xmxh = Grid1.Cell(rowclick, 3).Text
        ' On the unit totals page no button in the grid does anything, so the handler returns before any
        ' dialog opens or any query runs.
        If LabelDQWZ.Text = "往来客户分类列表" Then
            Return
        End If
        '----------------------------------------------------------------
        '维护项目成绩
        If coloumclick = 5 Then
            ' Rows whose third cell holds one of these three marker texts are refused, and nothing
            ' is changed for them.
            If xmxh = "编码输入" Or xmxh = "总成绩" Or xmxh = "平均值" Then
                MsgBox("这一行不能进行该项设置。", MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, "系统提示")
            Else
                '将选中的项目内容写入公共变量
                GroupName = xmdm
                ' isAllItem and AllItem_Name are reset here so that the combined-name state from
                ' an earlier click does not carry over when this item is found directly.
                ItemName = xmmc
                ItemSequence = xmxh
                isAllItem = False
                AllItem_Name = ""
                Dim item_name As String
                Dim allitem_nm As String
                item_name = ""
                allitem_nm = ""

                '先通过旧项目名称查询项目名称

                Dim itembase_conn As OleDb.OleDbConnection
                Dim ItemSQL As String
                Dim xmdm_conn As OleDb.OleDbConnection
                Dim xmdm_sql As String
                Dim ItemDA As OleDb.OleDbDataAdapter
                Dim ItemDS As DataSet
                Dim itemfmt As String
                Dim i As Integer
                ' Two databases are used: the file currently open through ModuleMain.OpenFileName,
                ' and fmt.mdb in the datafmt folder under the application's startup path.
                itembase_conn = New OleDb.OleDbConnection(OLEDB & ModuleMain.OpenFileName)
                itemfmt = Application.StartupPath & "\datafmt\fmt.mdb"
                xmdm_conn = New OleDb.OleDbConnection(OLEDB & itemfmt)
                '=========================================================
                '先从基础项目中查询项目代码
                ItemDS = New DataSet
                itembase_conn.Open()
                ' The column order in this select fixes the indexes read below: 0 is itemcode, 2
                ' is itemname and 5 is itemvariable. ItemType therefore receives the item code,
                ' not the itemtype column.
                ItemSQL = "select itemcode,itemtype,itemname,itemaverage,itemweight,itemvariable from uniqueitem where itemname=? and groupname=?"
                ItemDA = New OleDb.OleDbDataAdapter(ItemSQL, itembase_conn)
                ItemDA.SelectCommand.Parameters.AddWithValue("@itemname", If(ItemName, ""))
                ItemDA.SelectCommand.Parameters.AddWithValue("@groupname", If(GroupName, ""))
                ItemDA.Fill(ItemDS, "uniqueitem")
                i = ItemDS.Tables("uniqueitem").Rows.Count
                If i > 0 Then
                    ItemType = ItemDS.Tables("uniqueitem").Rows(0).Item(0)
                    ItemLQMC = ItemDS.Tables("uniqueitem").Rows(0).Item(2)
                    ItemFenZ = ItemDS.Tables("uniqueitem").Rows(0).Item(5)
                    ItemDS.Clear()
                Else
                    ' When there is no direct match, a name containing "加" is split at its first
                    ' occurrence, and the "加" itself is dropped. For "A加B", InStr gives 2, Left
                    ' takes 1 character ("A") and Right takes 3 − 2 = 1 character ("B"). Any later
                    ' "加" stays in allitem_nm.
                    If InStr(ItemName, "加") > 0 Then
                        item_name = Strings.Left(ItemName, InStr(ItemName, "加") - 1)
                        allitem_nm = Strings.Right(ItemName, Len(ItemName) - InStr(ItemName, "加"))
                        '再从基础项目中查询项目代码
                        ItemSQL = "select itemcode,itemtype,itemname,itemaverage,itemweight,itemvariable from uniqueitem where itemname=? and groupname=?"
                        ItemDA = New OleDb.OleDbDataAdapter(ItemSQL, itembase_conn)
                        ItemDA.SelectCommand.Parameters.AddWithValue("@itemname", If(item_name, ""))
                        ItemDA.SelectCommand.Parameters.AddWithValue("@groupname", If(GroupName, ""))
                        ' The earlier fill returned no rows, so this second fill goes into the
                        ' same, still empty, uniqueitem table.
                        ItemDA.Fill(ItemDS, "uniqueitem")
                        i = ItemDS.Tables("uniqueitem").Rows.Count
                        If i > 0 Then
                            ItemLQMC = ItemDS.Tables("uniqueitem").Rows(0).Item(2)
                            ItemFenZ = ItemDS.Tables("uniqueitem").Rows(0).Item(5)
                        Else
                            ' Here the error is only reported. The code still goes on to the
                            ' fmt.mdb lookup and opens ItemClass.
                            MsgBox("没有该项目基础代码，请进行项目名称代码对照表维护。", MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, "系统提示")
                        End If
                        ' The dataset is cleared before the allitem fill so that only the new
                        ' table's rows are read next.
                        ItemDS.Clear()
                        '再从码表中查询项目代码
                        xmdm_conn.Open()
                        xmdm_sql = "select dmbm,dmnr from allitem where xmmc=? and xmlx=?"
                        ItemDA = New OleDb.OleDbDataAdapter(xmdm_sql, xmdm_conn)
                        ItemDA.SelectCommand.Parameters.AddWithValue("@xmmc", If(item_name, ""))
                        ItemDA.SelectCommand.Parameters.AddWithValue("@xmlx", If(allitem_nm, ""))
                        ItemDA.Fill(ItemDS, "allitem")
                        i = ItemDS.Tables("allitem").Rows.Count
                        xmdm_conn.Close()
                        If i > 0 Then
                            ' In this combined-name path ItemType comes only from allitem's dmbm.
                            ' When fmt.mdb has no row, ItemType keeps whatever value it already
                            ' had.
                            ItemType = ItemDS.Tables("allitem").Rows(0).Item(0)
                        End If
                        isAllItem = True
                        AllItem_Name = item_name
                        ItemDS.Clear()
                    Else
                        ' A name with no direct match and no "加" closes the connection and
                        ' returns, so ItemClass is not opened.
                        MsgBox("没有该项目基础代码，请进行项目名称代码对照表维护。", MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, "系统提示")
                        itembase_conn.Close()
                        Return
                    End If
                End If
                itembase_conn.Close()

                ' autocourse is cleared before ItemClass is shown, alongside the item fields set
                ' above.
                autocourse = False
                '各项目进行设置
                ItemClass.ShowDialog()
            End If
            '------------------------------------------------------------------
            '过程录入项目
        ElseIf coloumclick = 4 Then
            ' On the group results page column 4 opens Item_AuNum_set. On other pages it opens
            ' Itemprocess with ProessMode 0 and the clicked row's values.
            If LabelDQWZ.Text = "君志所向，一往无前；我为祖国，打印成果～" Then
                Item_AuNum_set.ShowDialog()
            Else
                ' ProessMode and the three row values are set before Itemprocess opens, because
                ' the dialog is shown modally straight after.
                ProessMode = 0
                GroupName = xmdm
                ItemName = xmmc
                ItemSequence = xmxh
                Itemprocess.ShowDialog()
            End If
        ElseIf coloumclick = 7 And LabelDQWZ.Text = "µ±Ç°Î»ÖÃ£º¸±³ÌÐòÖ´ÐÐ¸¡¶¯Òµ£®Í¨ÓÃÏî¹ÜÀí¡£" Then
            ' Column 7 on the groups view stores 15 numbers joined by commas with no trailing comma: J1 to
            ' J12, then QN1 to QN3. The existing text goes to num_str only when it is not empty,
            ' so an empty cell keeps whatever setItem_Num already holds.
            Dim item_nums As String
            item_nums = Grid1.Cell(rowclick, coloumclick).Text
            If item_nums <> "" Then setItem_Num.num_str = item_nums
            setItem_Num.ShowDialog()
            ' The cell is rewritten only when the dialog closes with OK. For example, J1 to J12
            ' all at 0 and QN1 to QN3 all at 2 give twelve "0," pieces followed by "2,2,2".
            If setItem_Num.DialogResult = DialogResult.OK Then
                item_nums = ""
                With setItem_Num
                    item_nums = item_nums & CStr(.Num_J1.Value) & ","
                    item_nums = item_nums & CStr(.Num_J2.Value) & ","
                    item_nums = item_nums & CStr(.Num_J3.Value) & ","
                    item_nums = item_nums & CStr(.Num_J4.Value) & ","
                    item_nums = item_nums & CStr(.Num_J5.Value) & ","
                    item_nums = item_nums & CStr(.Num_J6.Value) & ","
                    item_nums = item_nums & CStr(.Num_J7.Value) & ","
                    item_nums = item_nums & CStr(.Num_J8.Value) & ","
                    item_nums = item_nums & CStr(.Num_J9.Value) & ","
                    item_nums = item_nums & CStr(.Num_J10.Value) & ","
                    item_nums = item_nums & CStr(.Num_J11.Value) & ","
                    item_nums = item_nums & CStr(.Num_J12.Value) & ","
                    item_nums = item_nums & CStr(.Num_QN1.Value) & ","
                    item_nums = item_nums & CStr(.Num_QN2.Value) & ","
                    item_nums &= CStr(.Num_QN3.Value)
                End With
                Grid1.Cell(rowclick, coloumclick).Text = item_nums
            End If
        ElseIf coloumclick = 8 And LabelDQWZ.Text = "µ±Ç°Î»ÖÃ£º¸±³ÌÐòÖ´ÐÐ¸¡¶¯Òµ£®Í¨ÓÃÏî¹ÜÀí¡£" Then
            ' A new ageset instance is created for each click, so no values are left over from an
            ' earlier row. Cell text without a comma is not parsed, and the form opens with its
            ' own defaults.
            Dim age_form As New ageset
            If Grid1.Cell(rowclick, coloumclick).Text <> "" Then
                Dim age_str As String
                age_str = Grid1.Cell(rowclick, coloumclick).Text
                If InStr(age_str, ",") > 0 Then
                    Dim age_arr() As String
                    age_arr = age_str.Split(","c)
                    If age_arr.Length > 1 Then
                        Dim first_str As String
                        first_str = age_arr(0)
                        ' A date in the second part selects date mode on tab 1. With four or more
                        ' parts, the men's and women's ranges come from separate parts. With two
                        ' or three parts, parts 0 and 1 serve both ranges. Formatting to
                        ' "yyyy-MM-dd" and converting back drops any time of day.
                        If IsDate(age_arr(1)) Then
                            age_form.TabControl1.SelectedIndex = 1
                            If age_arr.Length > 3 Then
                                age_form.DateTimeM1.Value = CDate(Format(CDate(age_arr(0)), "yyyy-MM-dd"))
                                age_form.DateTimeM2.Value = CDate(Format(CDate(age_arr(1)), "yyyy-MM-dd"))
                                age_form.DateTimeW1.Value = CDate(Format(CDate(age_arr(2)), "yyyy-MM-dd"))
                                age_form.DateTimeW2.Value = CDate(Format(CDate(age_arr(3)), "yyyy-MM-dd"))
                            Else
                                age_form.DateTimeM1.Value = CDate(Format(CDate(age_arr(0)), "yyyy-MM-dd"))
                                age_form.DateTimeM2.Value = CDate(Format(CDate(age_arr(1)), "yyyy-MM-dd"))
                                age_form.DateTimeW1.Value = CDate(Format(CDate(age_arr(0)), "yyyy-MM-dd"))
                                age_form.DateTimeW2.Value = CDate(Format(CDate(age_arr(1)), "yyyy-MM-dd"))
                            End If
                        Else
                            ' When the second part is not a date, tab 0 is used. The first part
                            ' sets dates only when it is a valid date, otherwise the picker keeps
                            ' its default.
                            age_form.TabControl1.SelectedIndex = 0
                            If IsDate(first_str) Then age_form.dates.Value = CDate(first_str)
                            If age_arr.Length > 2 Then
                                If InStr(age_arr(1), "加") > 0 And InStr(age_arr(2), "加") > 0 Then
                                    Dim ages_m() As String
                                    Dim ages_w() As String
                                    Dim age_m1 As Integer
                                    Dim age_m2 As Integer
                                    Dim age_w1 As Integer
                                    Dim age_w2 As Integer
                                    ' Each field contains "加", so Split returns at least two parts
                                    ' and index 1 always exists. Text that is not a number falls
                                    ' back to 10 for a minimum or 16 for a maximum.
                                    ages_m = Split(age_arr(1), "加")
                                    ages_w = Split(age_arr(2), "加")
                                    If IsNumeric(ages_m(0)) Then
                                        age_m1 = CInt(ages_m(0))
                                    Else
                                        age_m1 = 10
                                    End If
                                    If IsNumeric(ages_m(1)) Then
                                        age_m2 = CInt(ages_m(1))
                                    Else
                                        age_m2 = 16
                                    End If
                                    If IsNumeric(ages_w(0)) Then
                                        age_w1 = CInt(ages_w(0))
                                    Else
                                        age_w1 = 10
                                    End If
                                    If IsNumeric(ages_w(1)) Then
                                        age_w2 = CInt(ages_w(1))
                                    Else
                                        age_w2 = 16
                                    End If
                                    age_form.Num1.Value = age_m1
                                    age_form.Num2.Value = age_m2
                                    age_form.Num3.Value = age_w1
                                    age_form.Num4.Value = age_w2
                                End If
                            ElseIf age_arr.Length > 1 Then
                                ' With exactly two parts, one "min加max" range fills both pairs.
                                ' For example, "X,12加15" leaves dates unchanged and sets Num1 and
                                ' Num3 to 12, and Num2 and Num4 to 15.
                                If InStr(age_arr(1), "加") > 0 Then
                                    Dim ages() As String
                                    Dim age_min As Integer
                                    Dim age_max As Integer
                                    ages = Split(age_arr(1), "加")
                                    If IsNumeric(ages(0)) Then
                                        age_min = CInt(ages(0))
                                    Else
                                        age_min = 10
                                    End If
                                    If IsNumeric(ages(1)) Then
                                        age_max = CInt(ages(1))
                                    Else
                                        age_max = 16
                                    End If
                                    age_form.Num1.Value = age_min
                                    age_form.Num2.Value = age_max
                                    age_form.Num3.Value = age_min
                                    age_form.Num4.Value = age_max
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            age_form.ShowDialog()
            ' Label8.Text is written back to the cell only when the dialog returns OK. Cancelling
            ' leaves the cell as it was.
            If age_form.DialogResult = DialogResult.OK Then Grid1.Cell(rowclick, coloumclick).Text = age_form.Label8.Text
        End If
        ' This If is separate from the chain above, so on the events view a click in column 4 or 5
        ' first opens that column's dialog and then refreshes the counts. For example, tmp1 = 4
        ' and tmp2 = 2 show "团体项目4人" and "( 计分方式：接力2组 )".
        If (coloumclick = 4 Or coloumclick = 5) And LabelDQWZ.Text = "µ±Ç°Î»ÖÃ£º¸±³ÌÐòÖ´ÐÐ¸¡¶¯Òµ£®Ä¿Â¼·ÖÀà¡£" Then
            Dim tmp1 As Integer
            Dim tmp2 As Integer
            tmp1 = get_CJ_TJ(xmdm, xmmc, xmxh)
            tmp2 = get_JF_num(xmdm, xmmc, xmxh)
            ' Both counts below 1 mark the row in red as not a team item and clear column 5.
            If tmp2 < 1 And tmp1 < 1 Then
                Grid1.Cell(rowclick, 4).Text = "非团体项目"
                Grid1.Cell(rowclick, 5).Text = ""
                Grid1.Cell(rowclick, 4).ForeColor = Color.Red
            Else
                ' A positive first count with a second count of 0 marks the row as a team item.
                ' Column 5 then gets red team text only for the two listed sequence values and is
                ' cleared for all others.
                If tmp1 > 0 And tmp2 = 0 Then
                    Grid1.Cell(rowclick, 4).Text = "团体项目" & tmp1 & "人"
                    Grid1.Cell(rowclick, 4).ForeColor = Color.Black
                    If xmxh = "跳远" Or xmxh = "三级跳远" Then
                        Grid1.Cell(rowclick, 5).Text = "团体项目"
                        Grid1.Cell(rowclick, 5).ForeColor = Color.Red
                    Else
                        Grid1.Cell(rowclick, 5).Text = ""
                        Grid1.Cell(rowclick, 5).ForeColor = Color.Black
                    End If
                Else
                    Grid1.Cell(rowclick, 4).Text = "团体项目" & tmp1 & "人"
                    Grid1.Cell(rowclick, 4).ForeColor = Color.Black
                    Grid1.Cell(rowclick, 5).Text = "( 计分方式：接力" & tmp2 & "组 )"
                    Grid1.Cell(rowclick, 5).ForeColor = Color.Black
                End If
            End If
        ElseIf coloumclick = 2 Then
            ' The photo dialog opens only when column 8 reads "上传". Its four code fields are
            ' filled from columns 4, 5, 6 and 2 before it is shown.
            If Grid1.Cell(rowclick, 8).Text = "上传" Then
                Photo.sexcode = Grid1.Cell(rowclick, 4).Text
                Photo.groupcade = Grid1.Cell(rowclick, 5).Text
                Photo.unitcode = Grid1.Cell(rowclick, 6).Text
                Photo.namecode = Grid1.Cell(rowclick, 2).Text
                Photo.ShowDialog()
            End If
        Else
        End If

    End Sub

    ''' <summary>
    ''' Clicking Label_34 runs JCTJ, whatever the name of this handler suggests.
    ''' </summary>
    Private Sub Label37_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label_34.Click
        JCTJ()
    End Sub

    Private Sub ItemDCEdieTool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItemDCEdieTool.Click
        ' Opens ItemDcEdit as a modal dialog and does nothing with its result.
        ItemDcEdit.ShowDialog()
    End Sub
End Class
End Namespace
