Imports System.Data.OleDb
Namespace drareno
''' <summary>
''' Form with two tabs for one item and one group. Grid1 lists each athlete's result, rank, record
''' label and bonus for ModuleMain.ItemName. Grid2 lays out every sub-item of
''' ModuleMain.AllItem_Name side by side, sums the scores per athlete, and ranks them. Load fills
''' both grids. Button1 computes bonuses into Grid1. Button_save writes them to the database and
''' rebuilds Grid2. ButtonMc ranks Grid2 and stores the ranks. ButtonBL reopens a dialog and reruns
''' the ranking.
''' </summary>
Public Class AllItemFS
    ''' <summary>
    ''' Holds a fixed character-code string that BzList may replace with the database value. BzList,
    ''' Grid2Add, Button1 and ComboBoxBz_SelectedIndexChanged all compare against the same code
    ''' sequence to choose between the two scoring branches, so those literals must stay identical
    ''' to each other.
    ''' </summary>
    Private Scoring_formula As String = ChrW(22) & ChrW(46) & ChrW(22) & ChrW(46) & ChrW(20116) & ChrW(30474) & ChrW(20998) & ChrW(25968) '計分公式
    ''' <summary>
    ''' Replaced by BzList from the database when the field is not null. It is only used in the
    ''' non-formula branch to preselect the matching ComboBoxBz entry.
    ''' </summary>
    Private Scoring_standard As String = "加分标准" '加分標準

    ''' <summary>
    ''' Sets the Cancel result before closing, so a caller using ShowDialog sees Cancel.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Order matters. BzList must set Scoring_formula and ComboBoxBz before any bonus work.
    ''' Grid2listAdd must add the athlete rows before Grid2Add, because Grid2Add fills from row 2 to
    ''' Grid2.Rows - 1 and would find no rows otherwise.
    ''' </summary>
    Private Sub AllItemFS_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        TabControl1.TabPages(0).Text = ModuleMain.ItemName
        TabControl1.TabPages(1).Text = ModuleMain.AllItem_Name & "名次"
        '--------------------Grid1─────────────────────
        Grid1.Cols = 9
        ' Width 0 hides column 0, so visible data starts at column 1.
        Grid1.Column(0).Width = 0
        ' Kept narrow because the rank column (6) only holds short numbers.
        Grid1.Column(6).Width = 25
        Grid1.Cell(0, 1).Text = "運動員編號"
        Grid1.Cell(0, 2).Text = "姓名"
        Grid1.Cell(0, 3).Text = "团体"
        Grid1.Cell(0, 4).Text = "性别"
        Grid1.Cell(0, 5).Text = "成绩"
        Grid1.Cell(0, 6).Text = "名次"
        ' Column 7 receives one of two fixed labels written by Grid1Add, and Button1 compares
        ' against one of them, so this header and those literals describe the same column.
        Grid1.Cell(0, 7).Text = ChrW(30772) & ChrW(37304) & ChrW(25216) & ChrW(25968)
        Grid1.Cell(0, 8).Text = "加分"
        ' Starts disabled; ButtonMc_Click enables it only when two adjacent totals tie.
        ButtonBL.Enabled = False
        BzList()
        Grid1Add()
        '按GRID1分組標準，建GRID2列標題和輸入分組
        Grid2listAdd()
        '建GRID2，
        Grid2Add()


    End Sub

    ''' <summary>
    ''' Reads the first matching record for AllItem_Name from Sys32.mdb to set Scoring_formula and
    ''' Scoring_standard. It then fills ComboBoxBz one of two ways. In the formula branch it queries
    ''' a list and restores the saved INI choice. Otherwise it splits the string from load_fengzhi
    ''' on "#".
    ''' </summary>
    Private Sub BzList()
        Dim row_c As Integer = 0
        Dim Dta_Bg64 As OleDb.OleDbDataAdapter, Cnn_Str64 As OleDb.OleDbConnection, Dts_Bg64 As DataSet, sqlww As String

        Dim Sys64 As String = Application.StartupPath & "\Sys32.mdb"
        Cnn_Str64 = New OleDb.OleDbConnection("Provider=Microsoft.Jet.oledb.4.0;Data Source=" + Sys64)
        Dts_Bg64 = New DataSet
        ' Query text is a fixed character-code prefix followed by AllItem_Name and a closing
        ' quote, so it depends on the item name containing no quote.
        sqlww = ChrW(25972) & ChrW(20307) & ChrW(21152) & ChrW(20998) & ChrW(26642) & ChrW(28310) & ChrW(24744) & ChrW(25991) & ChrW(30340) & ChrW(35760) & ChrW(24405) + ModuleMain.AllItem_Name + "'"
        Cnn_Str64.Open()
        Dta_Bg64 = New OleDb.OleDbDataAdapter(sqlww, Cnn_Str64)
        Dta_Bg64.Fill(Dts_Bg64, "记录")
        Cnn_Str64.Close()
        row_c = Dts_Bg64.Tables("记录").Rows.Count
        ' Only row 0 is read. With no rows, a message is shown and both fields keep their
        ' defaults, which still lets the rest of BzList run.
        If row_c > 0 Then
            If IsDBNull(Dts_Bg64.Tables("记录").Rows(0).Item("计分公式")) = False Then
                Scoring_formula = CType(Dts_Bg64.Tables("记录").Rows(0).Item("计分公式"), String)
            End If
            If IsDBNull(Dts_Bg64.Tables("记录").Rows(0).Item("加分标准")) = False Then
                Scoring_standard = CType(Dts_Bg64.Tables("记录").Rows(0).Item("加分标准"), String)
            End If
        Else
            MsgBox("離項目表中無" & ModuleMain.AllItem_Name & "的记录", MsgBoxStyle.Critical, "信息提示")
        End If
        ' Emptied so the same DataSet can be refilled by the second query below.
        Dts_Bg64.Clear()

        If Scoring_formula = ChrW(22) & ChrW(46) & ChrW(22) & ChrW(46) & ChrW(20116) & ChrW(30474) & ChrW(20998) & ChrW(25968) Then
            Cnn_Str64.Open()
            sqlww = ChrW(20986) & ChrW(26469) & ChrW(25216) & ChrW(25968)
            Dta_Bg64 = New OleDb.OleDbDataAdapter(sqlww, Cnn_Str64)
            Dta_Bg64.Fill(Dts_Bg64, "整体名次")
            Cnn_Str64.Close()

            row_c = Dts_Bg64.Tables("整体名次").Rows.Count
            ' Resets the shared ItemRecord text before the standard list is rebuilt.
            ModuleMain.ItemRecord = ""
            ComboBoxBz.Items.Clear()
            ' Only column 0 of each returned row becomes a combo entry.
            For i As Integer = 0 To row_c - 1
                ComboBoxBz.Items.Add(CType(Dts_Bg64.Tables("整体名次").Rows(i).Item(0), String))
            Next
            If ComboBoxBz.Items.Count > 0 Then
                ComboBoxBz.Text = CType(ComboBoxBz.Items(0), String)
            End If

            Dim Key_Path As String = Application.StartupPath & "\ini\Scoring.Ini"
            ' Overwrites the first-item default set just above with the value saved under
            ' scoring/加分标准, which ComboBoxBz_SelectedIndexChanged writes. The default argument is
            ' "".
            ComboBoxBz.Text = ModuleMain.GetINI("scoring", "加分标准", "", Key_Path)
            Dts_Bg64.Clear()
        Else
            ComboBoxBz.Items.Clear()
            Dim strBzL() As String
            ' Empty pieces are skipped, so "A#B#" yields only the two entries A and B.
            strBzL = Split(ModuleMain.load_fengzhi(), "#")
            Dim iBz As Integer = 0
            For iBz = 0 To UBound(strBzL)
                If strBzL(iBz) <> "" Then
                    ComboBoxBz.Items.Add(strBzL(iBz))
                    ' Preselects the entry equal to Scoring_standard. If several are equal, the
                    ' last one wins.
                    If Scoring_standard = strBzL(iBz) Then ComboBoxBz.Text = strBzL(iBz)
                End If
            Next
        End If
        Dts_Bg64.Dispose()
        Dta_Bg64.Dispose()
    End Sub

    ''' <summary>
    ''' Resets Grid2 to its two header rows, then appends one data row per distinct record of the
    ''' current item and group. Grid2Add later treats column 1 as the athlete key.
    ''' </summary>
    Private Sub Grid2listAdd()
        Grid2.Rows = 2

        '讀當前項目組數，隨之分組
        Dim group_n As Integer, Item_Name As String, groupName As String, IName_cj As String
        Dim row_n As Integer
        Dim Cnn_Str16 As OleDb.OleDbConnection = New OleDb.OleDbConnection("Provider=Microsoft.Jet.oledb.4.0;Data Source=" + ModuleMain.OpenFileName)
        Dim Dts_Bg16 As DataSet = New DataSet
        Dim Dta_Bg16 As OleDb.OleDbDataAdapter
        Cnn_Str16.Open()
        ' Sorted by groupName then id, which fixes the initial row order before ButtonMc sorts by
        ' total.
        Dta_Bg16 = New OleDb.OleDbDataAdapter("SELECT DISTINCT groupName,id,ItemName FROM '" + ModuleMain.ItemName + "' AND GroupName='" + ModuleMain.GroupName + "' ORDER BY groupName,id ASC", Cnn_Str16)
        Dta_Bg16.Fill(Dts_Bg16, "Item")
        ' group_n is the last row index. With no rows it is -1, so the loop does not run.
        group_n = Dts_Bg16.Tables("Item").Rows.Count - 1
        For row_n = 0 To group_n
            If IsDBNull(Dts_Bg16.Tables("Item").Rows(row_n).Item(0)) Then
                Item_Name = ""
            Else
                Item_Name = CType(Dts_Bg16.Tables("Item").Rows(row_n).Item(0), String)
            End If

            If IsDBNull(Dts_Bg16.Tables("Item").Rows(row_n).Item(1)) Then
                groupName = ""
            Else
                ' The id is converted through IdToName before display; null stays blank.
                groupName = ModuleMain.IdToName(CType(Dts_Bg16.Tables("Item").Rows(row_n).Item(1), String))
            End If
            If IsDBNull(Dts_Bg16.Tables("Item").Rows(row_n).Item(2)) Then
                IName_cj = ""
            Else
                IName_cj = CType(Dts_Bg16.Tables("Item").Rows(row_n).Item(2), String)
            End If

            ' The three values joined with "、" form one Grid2 row: column 0 from groupName, column
            ' 1 from IdToName, column 2 from ItemName.
            Grid2.AddItem(Item_Name + "、" + groupName + "、" + IName_cj, True)
        Next
        Cnn_Str16.Close()
    End Sub

    ''' <summary>
    ''' Builds Grid2's sub-item columns, fills each athlete's value per sub-item, and computes a
    ''' total per row. It needs the rows added by Grid2listAdd and is rerun after saving.
    ''' </summary>
    Private Sub Grid2Add()


        Dim sss As String, n_ccj As String, s_cj As String, Dta_Bg16 As OleDb.OleDbDataAdapter


        Dim Cnn_Str16 As OleDb.OleDbConnection = New OleDb.OleDbConnection("Provider=Microsoft.Jet.oledb.4.0;Data Source=" + ModuleMain.OpenFileName)
        Dim Dts_Bg16 As DataSet = New DataSet
        Dim Dts_Bg17 As DataSet = New DataSet
        Dim Key_Path As String = Application.StartupPath & "\Sys32.mdb"
        Dim cj_n As String
        Dim x_row As Integer
        ' If Sys32.mdb is absent, only a message is shown and Grid2 keeps its previous columns.
        If Not System.IO.File.Exists(Key_Path) Then
            MsgBox(ChrW(31995) & ChrW(22270) & ChrW(19981) & ChrW(23384) & ChrW(22312) & "!" & ChrW(34), MsgBoxStyle.Critical, "信息提示")
        Else
            Dim Cnn_Str65 As OleDb.OleDbConnection = New OleDb.OleDbConnection("Provider=Microsoft.Jet.oledb.4.0;Data Source=" + Key_Path)
            Dim Dta_Bg65 As OleDb.OleDbDataAdapter
            Dim Dts_Bg65 As DataSet = New DataSet
            Cnn_Str65.Open()
            ' Each distinct Id becomes one sub-item pair of columns.
            Dta_Bg65 = New OleDb.OleDbDataAdapter("SELECT distinct Id FROM '" + ModuleMain.AllItem_Name + "'", Cnn_Str65)
            Dta_Bg65.Fill(Dts_Bg65, "整体" & ChrW(21315) & ChrW(38886))
            '先讀項目表中，項目欄，按項目金數添加欄和欄寬
            Dim column_c As Integer = Dts_Bg65.Tables("整体" & ChrW(21315) & ChrW(38886)).Rows.Count
            Cnn_Str65.Close()
            ' Four leading columns (0 to 3), two per sub-item, then total and rank. For example, 3
            ' sub-items give 6 + 6 = 12 columns: pairs at 4-5, 6-7 and 8-9, the total at 10 and
            ' the rank at 11.
            Grid2.Cols = 6 + 2 * column_c
            Grid2.Column(0).Width = 0
            Grid2.Cell(0, 1).Text = "運動員編號"
            Grid2.Cell(0, 2).Text = "姓名"
            Grid2.Cell(0, 3).Text = ChrW(25152) & ChrW(23648) & ChrW(32452) & ChrW(21035)
            ' Two fixed rows: row 0 holds sub-item names merged across each pair, and row 1 holds
            ' the per-column labels.
            Grid2.FixedRows = 2
            Dim row_col As Integer
            'Grid2列標題
            For row_col = 0 To column_c - 1
                ' The header text written here is read back below to build the sub-item table
                ' name, so it must stay the raw Id.
                Grid2.Cell(0, row_col * 2 + 4).Text = CType(Dts_Bg65.Tables("整体" & ChrW(21315) & ChrW(38886)).Rows(row_col).Item(0), String)
                Grid2.Range(0, row_col * 2 + 4, 0, row_col * 2 + 5).Merge()
                Grid2.Cell(1, row_col * 2 + 4).Text = ChrW(22) & ChrW(46) & ChrW(22) & ChrW(46) & ChrW(20116) & ChrW(30474) & ChrW(20998) & ChrW(25968)
                Grid2.Cell(1, row_col * 2 + 5).Text = "成绩"

                Grid2.Column(row_col * 2 + 4).Width = 80
                Grid2.Column(row_col * 2 + 5).Width = 50
                ' Opened once per sub-item and closed after all rows of that sub-item.
                Cnn_Str16.Open()
                For x_row = 2 To Grid2.Rows - 1
                    ' Cleared for each athlete so Rows(0) below belongs to the current athlete,
                    ' not a previous one.
                    Dts_Bg17.Clear()
                    ' Table name is AllItem_Name, "-", then the sub-item header; for example,
                    ' items "X" and "1" give "X-1".
                    sss = ModuleMain.AllItem_Name + "-" + Grid2.Cell(0, row_col * 2 + 4).Text
                    s_cj = Grid2.Cell(x_row, 1).Text

                    Dta_Bg16 = New OleDb.OleDbDataAdapter("SELECT itemName,ItemCJ FROM '" + sss + "' AND GroupName=? AND ItemMW =?", Cnn_Str16)
                    Dta_Bg16.SelectCommand.Parameters.AddWithValue("@GroupName", ModuleMain.GroupName)
                    Dta_Bg16.SelectCommand.Parameters.AddWithValue("@ItemMW", s_cj)
                    Dim s_item As String
                    ' Format string for this sub-item and group, passed to dec_cj_num to turn the
                    ' stored number into display text.
                    s_item = ModuleMain.Get_ItemCJGS(sss, ModuleMain.GroupName)
                    Dta_Bg16.Fill(Dts_Bg17, "Item")

                    ' With no record, the athlete's pair stays blank, which later forces that
                    ' row's total to 0.
                    If Dts_Bg17.Tables("Item").Rows.Count < 1 Then
                        Continue For
                    Else
                        If IsDBNull(Dts_Bg17.Tables("Item").Rows(0).Item(0)) Then
                            n_ccj = ""
                        Else
                            n_ccj = CStr(ModuleKey_Convert.dec_cj_num(s_item, CDbl(Dts_Bg17.Tables("Item").Rows(0).Item(0)), True))
                        End If

                        If IsDBNull(Dts_Bg17.Tables("Item").Rows(0).Item(1)) Then
                            cj_n = ""
                        Else
                            cj_n = CType(Dts_Bg17.Tables("Item").Rows(0).Item(1), String)
                        End If
                        Grid2.Cell(x_row, row_col * 2 + 4).Text = n_ccj
                        Grid2.Cell(x_row, row_col * 2 + 5).Text = cj_n
                    End If
                Next
                Cnn_Str16.Close()
            Next

            ' Total and rank headers always occupy the last two columns, whatever the sub-item
            ' count.
            Grid2.Cell(0, Grid2.Cols - 2).Text = ChrW(36848) & ChrW(20998) & ChrW(21512) & ChrW(35745)
            Grid2.Cell(0, Grid2.Cols - 1).Text = "名次"
            ' Merges rows 0 and 1 for the fixed columns 1 to 3 and the last two, so single-label
            ' columns span both header rows.
            Grid2.Range(0, 1, 1, 1).Merge()
            Grid2.Range(0, 2, 1, 2).Merge()
            Grid2.Range(0, 3, 1, 3).Merge()
            Grid2.Range(0, Grid2.Cols - 2, 1, Grid2.Cols - 2).Merge()
            Grid2.Range(0, Grid2.Cols - 1, 1, Grid2.Cols - 1).Merge()

            '求評分和
            Grid2.AllowUserSort = True
            Dim pm_he As Long, pm_cj As Long
            ' Adds the second column of each pair per row. One blank value sets the total to 0 and
            ' stops. For example, 3, 5, 2 gives 10, but 3, 5 and blank gives 0. Non-numeric text
            ' makes the Long conversion throw.
            For XX_row As Integer = 2 To Grid2.Rows - 1
                pm_he = 0
                For i_row As Integer = 0 To column_c - 1
                    If Grid2.Cell(XX_row, i_row * 2 + 5).Text = "" Then
                        pm_cj = 0
                        pm_he = 0
                        Exit For
                    Else
                        pm_cj = CType(Grid2.Cell(XX_row, i_row * 2 + 5).Text, Long)
                        pm_he = pm_he + pm_cj
                    End If
                Next
                Grid2.Cell(XX_row, Grid2.Cols - 2).Text = CType(pm_he, String)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Resets Grid1 to its header row, then adds one row per record of ModuleMain.ItemName in the
    ''' current group, ordered by victor.
    ''' </summary>
    Private Sub Grid1Add()

        Grid1.Rows = 1
        Dim group_n As Integer, X_num As String, Name As String, Sex As String, cf As String, cj_n As String, beizhu As String, jlzjr As String, lxdh As String
        Dim row_n As Integer
        Dim Cnn_Str16 As OleDb.OleDbConnection = New OleDb.OleDbConnection("Provider=Microsoft.Jet.oledb.4.0;Data Source=" + ModuleMain.OpenFileName)
        Dim Dts_Bg16 As New DataSet
        Dim sqlwww As String
        Dim Dta_Bg16 As OleDb.OleDbDataAdapter
        Cnn_Str16.Open()
        sqlwww = "SELECT tmcPoint,ItemTMCJ,groupName,id,xm100,xm99,beizhu/xm186,xm187,o2.onef,o1.fenggge,o2.qixing,o3.hujing,o4.guoqing,o5.ejcO,o6.ejc1,victor FROM '" + ModuleMain.ItemName + "' AND GroupName='" + ModuleMain.GroupName + "' ORDER BY victor ASC"
        Dim s_item As String
        ' Looked up once, since every row of this item and group shares the same format.
        s_item = ModuleMain.Get_ItemCJGS(ModuleMain.ItemName, ModuleMain.GroupName)
        Dta_Bg16 = New OleDb.OleDbDataAdapter(sqlwww, Cnn_Str16)
        Dta_Bg16.Fill(Dts_Bg16, "Item")
        group_n = Dts_Bg16.Tables("Item").Rows.Count - 1
        ' Closed before the loop; the rows are already held in the DataSet.
        Cnn_Str16.Close()
        For row_n = 0 To group_n

            If IsDBNull(Dts_Bg16.Tables("Item").Rows(row_n).Item(0)) Then
                X_num = ""
            Else
                X_num = CType(Dts_Bg16.Tables("Item").Rows(row_n).Item(0), String)
            End If

            If IsDBNull(Dts_Bg16.Tables("Item").Rows(row_n).Item(1)) Then
                Name = ""
            Else
                Name = ModuleMain.IdToName(CType(Dts_Bg16.Tables("Item").Rows(row_n).Item(1), String))
            End If
            If IsDBNull(Dts_Bg16.Tables("Item").Rows(row_n).Item(2)) Then
                Sex = ""
            Else
                Sex = CType(Dts_Bg16.Tables("Item").Rows(row_n).Item(2), String)
            End If
            If IsDBNull(Dts_Bg16.Tables("Item").Rows(row_n).Item(3)) Then
                cf = ""
            Else
                cf = CType(Dts_Bg16.Tables("Item").Rows(row_n).Item(3), String)
            End If
            If IsDBNull(Dts_Bg16.Tables("Item").Rows(row_n).Item(4)) Then
                cj_n = ""
            Else
                ' Decoded with the item format into display text for the score column, which
                ' Button1 reads back through get_cj_num.
                cj_n = CStr(ModuleKey_Convert.dec_cj_num(s_item, CType(Dts_Bg16.Tables("Item").Rows(row_n).Item(4), Double), True))
            End If
            If IsDBNull(Dts_Bg16.Tables("Item").Rows(row_n).Item(5)) Then
                beizhu = ""
            Else
                beizhu = CType(Dts_Bg16.Tables("Item").Rows(row_n).Item(5), String)
            End If
            If IsDBNull(Dts_Bg16.Tables("Item").Rows(row_n).Item(6)) Then
                jlzjr = ""
            Else
                ' A non-empty field gives one fixed label and an empty one gives another; Button1
                ' compares column 7 with the second label.
                If Dts_Bg16.Tables("Item").Rows(row_n).Item(6) <> "" Then
                    jlzjr = ChrW(24050) & ChrW(36807) & ChrW(22763)
                Else
                    jlzjr = ChrW(26410) & ChrW(31834) & ChrW(30772)
                End If
            End If
            If IsDBNull(Dts_Bg16.Tables("Item").Rows(row_n).Item(7)) Then
                lxdh = ""
            Else
                lxdh = CType(Dts_Bg16.Tables("Item").Rows(row_n).Item(7), String)
            End If
            ' The eight "、"-joined values fill columns 1 to 8 in order, matching the headers: 5
            ' score, 6 rank, 7 label, 8 bonus. Button_save and Button1 read those positions.
            Grid1.AddItem(X_num + "、" + Name + "、" + Sex + "、" + cf + "、" + cj_n + "、" + beizhu + "、" + jlzjr + "、" + lxdh, True)
        Next

    End Sub

    ''' <summary>
    ''' Writes each Grid1 row's bonus (column 8) and a converted id through one open connection. It
    ''' then rebuilds Grid2 so the sub-item values there are re-read from the database.
    ''' </summary>
    Private Sub Buttonsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_save.Click

        Dim cj_n As Double, X_num As String, group As String, a_number As String, cmd14 As OleDb.OleDbCommand
        Dim Cnn_Str16 As OleDb.OleDbConnection = New OleDb.OleDbConnection("Provider=Microsoft.Jet.oledb.4.0;Data Source=" + ModuleMain.OpenFileName)
        Cnn_Str16.Open()
        Dim sql As String
        Dim i As Integer '行數
        For i = 1 To Grid1.Rows - 1
            group = Grid1.Cell(i, 4).Text
            ' Converts name (column 2), column 4 text and column 1 text to an id via NameToID,
            ' stored with the bonus.
            a_number = ModuleMain.NameToID(Grid1.Cell(i, 2).Text, group, Grid1.Cell(i, 1).Text)
            X_num = Grid1.Cell(i, 3).Text

            ' A blank bonus is saved as 0.0; non-numeric text makes the Double conversion throw
            ' and aborts the remaining rows.
            If Grid1.Cell(i, 8).Text = "" Then
                cj_n = 0.0
            Else
                cj_n = CType(Grid1.Cell(i, 8).Text, Double)
            End If


            sql = "UPDATE tmcPoint SET xm100=?,xm109=? WHERE itemMCJ=? AND GroupName=? AND beizhu=?"
            cmd14 = New OleDb.OleDbCommand(sql, Cnn_Str16)
            cmd14.Parameters.AddWithValue("@xm100", cj_n)
            cmd14.Parameters.AddWithValue("@xm109", a_number)
            cmd14.Parameters.AddWithValue("@itemMCJ", ModuleMain.ItemName)
            cmd14.Parameters.AddWithValue("@GroupName", ModuleMain.GroupName)
            cmd14.Parameters.AddWithValue("@beizhu", group)
            cmd14.ExecuteNonQuery()
            cmd14.Dispose()
        Next

        Cnn_Str16.Close()
        MsgBox("成績數據保存成功。", MsgBoxStyle.Information, "信息提示")

        ' Called after the message, so Grid2 reflects the values just written.
        Grid2Add()

    End Sub

    ''' <summary>
    ''' Extra rank offset for rows sharing a total. It reads records whose stored total matches
    ''' Item_cj, walks them in the returned order, and counts how often column 1 rises above the
    ''' highest value seen so far, stopping at the row whose column 0 equals A_number. Returns 0
    ''' when fewer than two records match.
    ''' </summary>
    Private Function gettmc_n(I_name As String, Item_cj As Integer, A_number As String) As Integer
        Dim Namess_n As Integer, Dta_Bg332 As OleDb.OleDbDataAdapter, Dts_Bg332 As DataSet, Item_cj1, Item_cj11 As Integer, Cnn_Str66 As OleDb.OleDbConnection
        Dim group_n As Integer
        Dim Item_c As String
        ' The total is converted by get_cj_num before being placed in the query text.
        Item_c = "SELECT itemTMCJ,a_number,TMCç(cj) FROM '" + I_name + "' AND GroupName='" + ModuleMain.GroupName + "' AND TMCç(cj)=" + ModuleKey_Convert.get_cj_num(CType(Item_cj, String)) + "% ORDER BY a_number DESC"

        Cnn_Str66 = New OleDb.OleDbConnection("Provider=Microsoft.Jet.oledb.4.0;Data Source=" + ModuleMain.OpenFileName)
        Dts_Bg332 = New DataSet

        Dta_Bg332 = New OleDb.OleDbDataAdapter(Item_c, Cnn_Str66)
        Dts_Bg332.Clear()
        ' Fill opens and closes the connection itself, which is why no explicit Open appears.
        Dta_Bg332.Fill(Dts_Bg332, "整体成绩")
        group_n = Dts_Bg332.Tables("整体成绩").Rows.Count - 1

        ' group_n > 0 needs at least two rows; a single match returns 0.
        If group_n > 0 Then
            Namess_n = 0

            ' The baseline is row 0's column 1, so row 0 itself never adds to the count.
            If IsDBNull(Dts_Bg332.Tables("整体成绩").Rows(0).Item(1)) Then
                Item_cj1 = 0
            Else
                Item_cj1 = CType(Dts_Bg332.Tables("整体成绩").Rows(0).Item(1), Integer)
            End If

            For i As Integer = 0 To group_n

                If IsDBNull(Dts_Bg332.Tables("整体成绩").Rows(i).Item(1)) Then
                    Item_cj11 = 0
                Else
                    Item_cj11 = CType(Dts_Bg332.Tables("整体成绩").Rows(i).Item(1), Integer)
                End If

                ' Stops at the athlete's own row after counting it. For example, values 3, 5, 5, 7
                ' with a match at row 2 give 1: row 1 rises from 3 to 5, and row 2 equals 5.
                If Dts_Bg332.Tables("整体成绩").Rows(i).Item(0) = A_number Then
                    If Item_cj11 > Item_cj1 Then
                        Namess_n = Namess_n + 1
                        Item_cj1 = Item_cj11
                    End If
                    Exit For
                Else
                    If Item_cj11 > Item_cj1 Then
                        Namess_n = Namess_n + 1
                        Item_cj1 = Item_cj11
                    End If
                End If
            Next

            Return Namess_n
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Sorts Grid2's data rows by total from high to low and assigns ranks with ties sharing a
    ''' number. It then reorders by rank and inserts or updates each athlete's total and rank in the
    ''' database.
    ''' </summary>
    Private Sub ButtonMc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonMc.Click
        Dim mc_c As Integer, i_row As Integer, xxx_mc As Integer, ii_mc As Integer, Dta_Bg16 As OleDb.OleDbDataAdapter, sql As String

        ' Selection starts at row 2, so the two header rows are not sorted.
        Grid2.Range(2, 1, Grid2.Rows - 1, Grid2.Cols - 1).SelectCells()
        Grid2.Selection.Sort(Grid2.Cols - 2, FlexCell.SortTypeEnum.flexSortGeneric, FlexCell.SortEnum.flexDescending) '按總分高到底排列成績
        Dim Cnn_Str16 As OleDb.OleDbConnection = New OleDb.OleDbConnection("Provider=Microsoft.Jet.oledb.4.0;Data Source=" + ModuleMain.OpenFileName)
        Dim Dts_Bg16 As DataSet = New DataSet
        Cnn_Str16.Open()

        ' mc_c is the current rank and xxx_mc the number of rows tied at it. For example, totals
        ' 30, 30, 25 give ranks 1, 1, 3: after the tie xxx_mc is 2, so mc_c jumps from 1 to 3.
        mc_c = 1 : xxx_mc = 1
        For i_row = 2 To Grid2.Rows - 1
            ' Adds gettmc_n's offset to the shared rank, so tied totals can still receive
            ' different numbers.
            Grid2.Cell(i_row, Grid2.Cols - 1).Text = CType(mc_c + gettmc_n(ModuleMain.AllItem_Name, CType(Grid2.Cell(i_row, Grid2.Cols - 2).Text, Integer), Grid2.Cell(i_row, 1).Text), String)
            ' The last row has no next row to compare, so it only keeps the rank just written.
            If i_row < Grid2.Rows - 1 Then
                If Not CType(Grid2.Cell(i_row, Grid2.Cols - 2).Text, String) = CType(Grid2.Cell(i_row + 1, Grid2.Cols - 2).Text, String) Then
                    mc_c = mc_c + xxx_mc
                    xxx_mc = 1
                Else
                    ' Any tie enables ButtonBL, which leads back into this handler.
                    ButtonBL.Enabled = True
                    xxx_mc = xxx_mc + 1
                End If
            End If
        Next
        ' Reorders the rows by the new rank, from low to high.
        Grid2.Selection.Sort(Grid2.Cols - 1, FlexCell.SortTypeEnum.flexSortGeneric, FlexCell.SortEnum.flexAscending)
        '把GRID2中最後ROW名次寫到ITEMTMC中
        For i_row = 2 To Grid2.Rows - 1
            sql = "SELECT a_number,itemTMCç(cj) FROM '" + ModuleMain.AllItem_Name + "' AND GroupName=? AND a_number =?"
            Dta_Bg16 = New OleDb.OleDbDataAdapter(sql, Cnn_Str16)
            Dta_Bg16.SelectCommand.Parameters.AddWithValue("@GroupName", ModuleMain.GroupName)
            Dta_Bg16.SelectCommand.Parameters.AddWithValue("@a_number", Grid2.Cell(i_row, 1).Text)
            ' Cleared each time so the row count reflects only this athlete.
            Dts_Bg16.Clear()
            Dta_Bg16.Fill(Dts_Bg16, "Item")
            ii_mc = Dts_Bg16.Tables("Item").Rows.Count
            If ii_mc < 1 Then
                Dim Cmd_B16 As OleDb.OleDbCommand
                sql = "INSERT INTO ItemTMCç(cj)VALUES(?,?,?,?,?,?,?)"
                Cmd_B16 = New OleDb.OleDbCommand(sql, Cnn_Str16)
                Cmd_B16.Parameters.AddWithValue("@p1", Grid2.Cell(i_row, 1).Text)
                Cmd_B16.Parameters.AddWithValue("@p2", ModuleMain.NameToID(Grid2.Cell(i_row, 2).Text, Grid2.Cell(i_row, 3).Text, Grid2.Cell(i_row, 1).Text))
                Cmd_B16.Parameters.AddWithValue("@p3", ModuleMain.AllItem_Name)
                Cmd_B16.Parameters.AddWithValue("@p4", ModuleMain.GroupName)
                Cmd_B16.Parameters.AddWithValue("@p5", Grid2.Cell(i_row, 3).Text)
                ' The total is stored after get_cj_num conversion, and the rank as shown in the
                ' last column.
                Cmd_B16.Parameters.AddWithValue("@p6", ModuleKey_Convert.get_cj_num(Grid2.Cell(i_row, Grid2.Cols - 2).Text))
                Cmd_B16.Parameters.AddWithValue("@p7", Grid2.Cell(i_row, Grid2.Cols - 1).Text)
                Cmd_B16.ExecuteNonQuery()
            Else

                sql = "UPDATE TMCç(cj)=?,Number =? WHERE itemMCJ=? AND GroupName=? AND a_number =?"
                Dim cmd_c As OleDb.OleDbCommand
                cmd_c = New OleDb.OleDbCommand(sql, Cnn_Str16)
                cmd_c.Parameters.AddWithValue("@cj", ModuleKey_Convert.get_cj_num(Grid2.Cell(i_row, Grid2.Cols - 2).Text))
                cmd_c.Parameters.AddWithValue("@Number", Grid2.Cell(i_row, Grid2.Cols - 1).Text)
                cmd_c.Parameters.AddWithValue("@itemMCJ", ModuleMain.AllItem_Name)
                cmd_c.Parameters.AddWithValue("@GroupName", ModuleMain.GroupName)
                cmd_c.Parameters.AddWithValue("@a_number", Grid2.Cell(i_row, 1).Text)
                cmd_c.ExecuteNonQuery()
            End If
        Next

        ' One connection serves every row's lookup and write and is closed only at the end.
        Cnn_Str16.Close()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Opens ItemClass modally; the grids are not refreshed afterwards.
        ItemClass.ShowDialog()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' Set before ShowDialog so the print dialog sees the flag when it opens.
        ItemProPrint.isAll = True
        ItemProPrint.ShowDialog()
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' The message is shown only when ExportToExcel returns True.
        If Grid2.ExportToExcel("", True, True) Then
            MsgBox("穌迉嶽湔", MsgBoxStyle.Exclamation, "信息提示")
        End If
    End Sub

    ''' <summary>
    ''' Fills Grid1's bonus column (8) in one of two ways, chosen by Scoring_formula. One branch
    ''' uses GreadNum over lists queried for the selected standard. The other uses ranks, an
    ''' INI-configured averaging or doubling rule, and the shared record lists.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        '計算加分
        If Scoring_formula = ChrW(22) & ChrW(46) & ChrW(22) & ChrW(46) & ChrW(20116) & ChrW(30474) & ChrW(20998) & ChrW(25968) Then
            Dim jcbz As String = ComboBoxBz.Text, sex_n As String, jmgd As String
            ' getsex maps the current group to the value used as the groupName filter below.
            sex_n = ModuleMain.getsex(ModuleMain.GroupName)

            ' Keeps the text after the first "-". For example, "A-B" gives length 3 - position 2 =
            ' the rightmost 1 character, "B". With no "-", InStr is 0 and the whole name is kept.
            jmgd = Microsoft.VisualBasic.Right(ModuleMain.ItemName, Len(ModuleMain.ItemName) - InStr(ModuleMain.ItemName, "-"))
            Dim row_y As Integer = 0, i_grid As Integer = 0

            Dim Sys64 As String = Application.StartupPath & "\Sys32.mdb"
            Dim Cnn_Str64 As OleDb.OleDbConnection = New OleDb.OleDbConnection("Provider=Microsoft.Jet.oledb.4.0;Data Source=" + Sys64)

            Dim Dts_Bg64 As DataSet = New DataSet
            Dim g_item As String = "", sql_cj5 As String = "", sql_cj4 As String = "", sql_cj6 As String = "", Row_n As Integer = 0
            Dim sql_item As String, Dta_Bg64 As OleDb.OleDbDataAdapter

            Cnn_Str64.Open()
            sql_item = "SELECT ItemGS FROM '" + jmgd + "' AND groupName=? AND ItemBZ=? ORDER BY ItemCJGS ASC"
            Dta_Bg64 = New OleDb.OleDbDataAdapter(sql_item, Cnn_Str64)
            Dta_Bg64.SelectCommand.Parameters.AddWithValue("@groupName", sex_n)
            Dta_Bg64.SelectCommand.Parameters.AddWithValue("@ItemBZ", jcbz)
            Dta_Bg64.Fill(Dts_Bg64, "整体名次")
            Cnn_Str64.Close()
            row_y = Dts_Bg64.Tables("整体名次").Rows.Count
            ' At least two rows are required; otherwise only a message is shown and Grid1 is
            ' unchanged.
            If row_y > 1 Then
                ModuleMain.ItemRecord = ""
                For i As Integer = 0 To row_y - 1
                    ' g_item and sql_cj5 become comma-terminated lists, such as "a,b,", built in
                    ' the query's row order and passed to GreadNum.
                    g_item = g_item & CType(Dts_Bg64.Tables("整体名次").Rows(i).Item(0), String) + ","
                    sql_cj5 = sql_cj5 + ModuleKey_Convert.get_cj_num(ModuleKey_Convert.keyGridpress(CType(Dts_Bg64.Tables("整体名次").Rows(i).Item(1), String), ModuleMain.ItemSJGS, True)) + ","
                Next

                ' Cleared so the repeated query refills the same table name from empty.
                Dts_Bg64.Clear()

                '取項目同組的最高個人成績CJ最高10，和最高距離CJ1最高得分的成績
                sql_item = "SELECT ItemGS FROM '" + jmgd + "' AND groupName=? AND ItemBZ=? ORDER BY ItemCJGS ASC"
                Dta_Bg64 = New OleDb.OleDbDataAdapter(sql_item, Cnn_Str64)
                Dta_Bg64.SelectCommand.Parameters.AddWithValue("@groupName", sex_n)
                Dta_Bg64.SelectCommand.Parameters.AddWithValue("@ItemBZ", jcbz)
                Dta_Bg64.Fill(Dts_Bg64, "整体名次")
                Cnn_Str64.Close()
                Row_n = Dts_Bg64.Tables("整体名次").Rows.Count
                If Row_n > 1 Then
                    For i As Integer = 0 To Row_n - 1
                        sql_cj4 = sql_cj4 & CType(Dts_Bg64.Tables("整体名次").Rows(i).Item(0), String) & ","
                        sql_cj6 = sql_cj6 + ModuleKey_Convert.keyGridpress(CType(Dts_Bg64.Tables("整体名次").Rows(i).Item(1), String), ModuleMain.ItemSJGS, True) + ","
                    Next
                    Dts_Bg64.Clear()
                Else
                    sql_cj4 = ""
                    sql_cj6 = ""
                End If

                ' For each row, the score text (column 5) is converted back to a number and passed
                ' with the lists. The order flag is True only when ItemPXFS is "順".
                For i_grid = 1 To Grid1.Rows - 1
                    Grid1.Cell(i_grid, 8).Text = ModuleMain.GreadNum(CDbl(ModuleKey_Convert.get_cj_num(Grid1.Cell(i_grid, 5).Text)), sql_cj5, g_item, sql_cj6, sql_cj4, CBool(IIf(ModuleMain.ItemPXFS = "順", True, False)), ModuleMain.ItemSJGS)
                Next
            Else
                MsgBox("無" + jmgd + ChrW(24403) & ChrW(21069) & ChrW(20844) & ChrW(24335) & ChrW(26680) & ChrW(26597) & ChrW(35745) & ChrW(20998) & ChrW(36807) & ChrW(31243) & ChrW(21644) & ChrW(35745) & ChrW(20998) & ChrW(24335) & ChrW(23376) & ChrW(20837) & ChrW(65281), MsgBoxStyle.Information, "信息提示")
            End If
        Else
            '加分計算
            Dim Scoring_ini3 As String
            Dim gc2 As Boolean
            Dim Scoring_ini4, save_fz, Scoring_ini5, Scoring_ini6 As String '加分計算標準
            Scoring_ini3 = Application.StartupPath & "\ini\Scoring.Ini"
            ' gc2 selects between averaging by tied rank and a direct lookup by rank.
            gc2 = CBool(ModuleMain.GetINI("scoring", "愭迋怰雄嬻", "棒", Scoring_ini3))
            Scoring_ini4 = ModuleMain.GetINI("scoring", "棒", "棒", Scoring_ini3)
            Scoring_ini5 = ModuleMain.GetINI("scoring", "愭迋怰雄嬻", "棒", Scoring_ini3)
            Scoring_ini6 = ModuleMain.GetINI("scoring", "愭迋怰雄嬻", "棒", Scoring_ini3)
            ' The selected standard's text is split on commas into Mfz, which the code indexes by
            ' rank or row position.
            save_fz = ModuleMain.load_value(ComboBoxBz.Text)
            Dim Mfz() As String = save_fz.Split(CChar(",")), zhm As Integer = 0
            Dim mfz0 As Double = 0, Myz As Double = 0, JM_BMX_beizhu2 As Double = 0, mbz2 As Double = 0
            Dim mc_n As Integer, ii As Integer, iz As Integer
            Dim czb10 As String, İ15fz() As String
            Dim İ15bz() As String
            Dim kmfz As String, jmfz10 As String
            Try

                For zhm = 1 To Grid1.Rows - 1

                    ' A fixed marker in column 1 stops the loop with a message; rows already
                    ' processed keep their new bonus.
                    If Grid1.Cell(zhm, 1).Text = "呪" Then
                        MsgBox("數據不完整，加分計算中止。", MsgBoxStyle.Information, "信息提示")
                        Exit For
                    End If
                    ' Averages the Mfz entries of all rows sharing this rank, with entry ii - 1
                    ' standing for row ii. For example, rows 1 and 2 at rank 1 with Mfz "10,8,6"
                    ' give (10 + 8) / 2 = 9.
                    If gc2 Then
                        mfz0 = 0 : Myz = 0
                        For ii = 1 To Grid1.Rows - 1
                            If Int(Grid1.Cell(zhm, 6).Text) = Int(Grid1.Cell(ii, 6).Text) Then
                                mfz0 = mfz0 + 1
                                Myz = Myz + CType(Mfz(ii - 1), Double)
                            End If
                        Next
                        mbz2 = Myz / mfz0 'SJ為該項目各組平均分
                    Else
                        ' Takes Mfz at rank - 1, so rank 3 reads Mfz(2); a rank beyond the list
                        ' length throws into the Catch below.
                        mc_n = CType(Grid1.Cell(zhm, 6).Text, Integer)
                        mbz2 = CType(Mfz(mc_n - 1), Double) 'SJ各項目單組裁判分
                    End If

                    ' When Scoring_ini4 is true and column 7 is not the second fixed label, the
                    ' base bonus is doubled.
                    If CBool(Scoring_ini4) And (Not Grid1.Cell(zhm, 7).Text = ChrW(26410) & ChrW(31834) & ChrW(30772)) Then
                        mbz2 = mbz2 * 2
                    Else
                        ' Pairs ItemRecord pieces with ItemRecordFS pieces by index after
                        ' splitting both on "-". It keeps the largest paired value whose piece
                        ' passes JLCL for this row's score.
                        If Not Grid1.Cell(zhm, 7).Text = ChrW(26410) & ChrW(31834) & ChrW(30772) Then
                            kmfz = ModuleMain.ItemRecord
                            İ15fz = kmfz.Split("-"c)
                            jmfz10 = ModuleMain.ItemRecordFS
                            İ15bz = jmfz10.Split("-"c)
                            JM_BMX_beizhu2 = 0
                            For iz = 0 To İ15fz.Length - 1
                                czb10 = İ15fz(iz)
                                If czb10 <> "" Then
                                    If ModuleMain.JLCL(CType(ModuleKey_Convert.get_cj_num(Grid1.Cell(zhm, 5).Text), Double), czb10, CBool(IIf(ModuleMain.ItemPXFS = "順", True, False))) Then
                                        If JM_BMX_beizhu2 < CType(İ15bz(iz), Double) Then JM_BMX_beizhu2 = CType(İ15bz(iz), Double)
                                    End If
                                End If
                            Next

                            ' These INI strings are converted to Boolean for the test, so text
                            ' that is not a Boolean throws and is handled by the Catch.
                            If Scoring_ini5 Then
                                mbz2 = JM_BMX_beizhu2
                            ElseIf Scoring_ini6 Then
                                mbz2 = mbz2 + JM_BMX_beizhu2
                            Else
                                mbz2 = mbz2
                            End If
                        Else
                            mbz2 = mbz2
                        End If
                    End If
                    ' Each row is written as soon as it is computed, so an exception leaves the
                    ' earlier rows updated.
                    Grid1.Cell(zhm, 8).Text = CType(mbz2, String)
                Next
            Catch ex As Exception
                MsgBox(ChrW(21517) & ChrW(27425) & ChrW(36947) & ChrW(20844) & ChrW(24335) & ChrW(37325) & ChrW(35745) & ChrW(20998) & ChrW(26009) & ChrW(30340) & ChrW(20184) & ChrW(21015) & ChrW(21516) & ChrW(21517) & ChrW(27425) & ChrW(19981) & ChrW(19968) & ChrW(33268) & ChrW(65281) & ChrW(65281) & ChrW(65281) + Chr(10) + "勀憮揥奀潔絞揰嫻僄梫删剒勀憮啳偔謗呂硉敄鶧" + Chr(10) + "岅絞呴畆拸禇楺嶽傛桳勀憮揥朤甹", MsgBoxStyle.Information, "信息提示")
            End Try
        End If

    End Sub
    ''' <summary>
    ''' Only in the formula branch is the selected standard saved to Scoring.Ini, where BzList reads
    ''' it on the next load.
    ''' </summary>
    Private Sub ComboBoxBz_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBoxBz.SelectedIndexChanged
        If Scoring_formula = ChrW(22) & ChrW(46) & ChrW(22) & ChrW(46) & ChrW(20116) & ChrW(30474) & ChrW(20998) & ChrW(25968) Then
            Dim INI_Path As String = Application.StartupPath & "\ini\Scoring.Ini"
            ModuleMain.WriteINI("scoring", "加分标准", ComboBoxBz.Text, INI_Path)
        End If
    End Sub

    ''' <summary>
    ''' Bound to ButtonBL, which ranking enables on ties. The ranking is rerun only when the dialog
    ''' returns OK.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBL.Click
        ItemProMCJY.isAll = True
        ItemProMCJY.ShowDialog()
        If ItemProMCJY.DialogResult = Windows.Forms.DialogResult.OK Then
            '重新進行名次排列功能
            ButtonMc_Click(sender, e)
        End If
    End Sub
End Class
End Namespace
