' Manages referees stored in the Jet .mdb database at OpenFileName, using a role grid, a
' name/place/assignment view and a close check. Every method opens its own OleDbConnection, fills
' a DataSet table called "表", reads it and then closes the connection, so no connection or DataSet
' is kept between calls. Load seeds default rows, then fills Grid1 before the name list. This
' order matters because selecting the first name ticks Grid1 rows. On the first tab, ticks in
' Grid1 for the chosen name are written to 【参赛裁判】 when the grid loses focus. On the second tab, a
' name leads to its places, and a place leads to the 【比赛通知】 rows that Grid2 lists for checking and
' deleting.
Namespace drareno
Public Class referee_Dialog
    ''' <summary>
    ''' Allows the dialog to close only when the second query finds no rows; otherwise it shows a
    ''' message and switches to the second tab.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim strsql, records, sql As String
        Dim i As Integer
        Dim sqllist As System.Data.OleDb.OleDbConnection
        Dim tableadapter As System.Data.OleDb.OleDbDataAdapter
        Dim ds As System.Data.DataSet
        Dim objcommand As System.Data.OleDb.OleDbCommand


        ' The list starts as "," so the Replace below can strip the leading separator that the
        ' loop adds before the first id.
        strsql = ","
        sqllist = New System.Data.OleDb.OleDbConnection
        sqllist.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Persist Security Info=False;Jet OLEDB:Database Password=;Data Source=" & OpenFileName
        sqllist.Open()
        tableadapter = New System.Data.OleDb.OleDbDataAdapter("Select * from 【裁判设置】 where bl_havengotgroups=TRUE", sqllist)
        ds = New System.Data.DataSet
        tableadapter.Fill(ds, "表")
        records = ds.Tables("表").Rows.Count
        For i = 0 To records - 1
            strsql = strsql & "," & ds.Tables("表").Rows(i).Item(0)
        Next
        ' For ids 3 and 7 the text is ",,3,7", which becomes "3,7". With no rows it stays ",", and
        ' the guard below then treats it as empty.
        strsql = Replace(strsql, ",,", "")
        ds.Clear()
        ' An empty list would make "in ()" invalid SQL, so the query falls back to every row of
        ' 【裁判名称】. Any row in that table then also blocks closing.
        If strsql <> "" And strsql <> "," Then
            sql = "select * from 【裁判名称】 where id in (" & strsql & ")"
        Else
            sql = "select * from 【裁判名称】"
        End If

        tableadapter = New System.Data.OleDb.OleDbDataAdapter(sql, sqllist)
        ds = New System.Data.DataSet
        tableadapter.Fill(ds, "表")
        records = ds.Tables("表").Rows.Count
        ds = Nothing
        tableadapter = Nothing
        sqllist.Close()
        ' A non-zero count keeps the dialog open. Selecting tab 1 raises
        ' TabControl1_SelectedIndexChanged, which reloads ListBox_name.
        If records > 0 Then
            MsgBox("有这些裁判仍然设置到裁判类别里，请到裁判员员设置窗体里面删除裁判，再进行其他修改。", MsgBoxStyle.Information, "提示")
            TabControl1.SelectTab(1)
            Exit Sub
        Else
            ' The backup name is built from the MD5.MD5CODE value of the database path with ".mdb"
            ' removed, using the argument 16. That name is placed in the 备份 folder under the
            ' startup path with a "_del.mdb" suffix. This file is removed only on the success
            ' path.
            Dim filename As String = MD5.MD5CODE(Replace(OpenFileName, ".mdb", ""), 16)
            filename = Application.StartupPath & "\备份\" & filename & "_del.mdb"
            If System.IO.File.Exists(filename) Then Kill(filename)
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
            Exit Sub
        End If

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Seeds default rows into empty tables. The grids and lists are filled only after both tables
    ''' are known to hold data.
    ''' </summary>
    Private Sub referee_Dialog_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim strsql, psql As String
        Dim sqllist As System.Data.OleDb.OleDbConnection
        Dim tableadapter As System.Data.OleDb.OleDbDataAdapter
        Dim ds As System.Data.DataSet
        Dim objcommand As System.Data.OleDb.OleDbCommand
        Dim records As Integer



        Me.Height = 458
        sqllist = New System.Data.OleDb.OleDbConnection
        sqllist.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Persist Security Info=False;Jet OLEDB:Database Password=;Data Source=" & OpenFileName
        sqllist.Open()
        tableadapter = New System.Data.OleDb.OleDbDataAdapter("Select * from 【裁判名称】", sqllist)
        ds = New System.Data.DataSet
        tableadapter.Fill(ds, "表")
        records = ds.Tables("表").Rows.Count
        ' Four default names are inserted only when 【裁判名称】 is completely empty, so existing data
        ' is never overwritten.
        If records < 1 Then
            psql = "insert into 【裁判名称】 ([name]) values ('皮卡')"
            objcommand = New System.Data.OleDb.OleDbCommand(psql, sqllist)
            objcommand.ExecuteNonQuery()
            psql = "insert into 【裁判名称】 ([name]) values ('璐璐')"
            objcommand = New System.Data.OleDb.OleDbCommand(psql, sqllist)
            objcommand.ExecuteNonQuery()
            psql = "insert into 【裁判名称】 ([name]) values ('柯南')"
            objcommand = New System.Data.OleDb.OleDbCommand(psql, sqllist)
            objcommand.ExecuteNonQuery()
            psql = "insert into 【裁判名称】 ([name]) values ('弗莱德')"
            objcommand = New System.Data.OleDb.OleDbCommand(psql, sqllist)
            objcommand.ExecuteNonQuery()
        End If
        tableadapter = New System.Data.OleDb.OleDbDataAdapter("Select * from 【裁判设置】", sqllist)
        ds = New System.Data.DataSet
        ds.Clear()
        tableadapter.Fill(ds, "表")
        records = ds.Tables("表").Rows.Count
        ' The six default 【裁判设置】 rows are inserted only when the table is empty. Only ids 1 and 2
        ' set bl_havengotgroups to TRUE, so only those take part in the OK check unless edited
        ' later.
        If records < 1 Then
            psql = "insert into 【裁判设置】 ([id],[name],[description],[name_index],[description_index],[bl_havengotgroups]) values (1,'男子组',false,0,0,TRUE)"
            objcommand = New System.Data.OleDb.OleDbCommand(psql, sqllist)
            objcommand.ExecuteNonQuery()
            psql = "insert into 【裁判设置】 ([id],[name],[description],[name_index],[description_index],[bl_havengotgroups]) values (2,'女子组',false,0,0,TRUE)"
            objcommand = New System.Data.OleDb.OleDbCommand(psql, sqllist)
            objcommand.ExecuteNonQuery()
            psql = "insert into 【裁判设置】 ([id],[name],[description],[name_index],[description_index]) values (3,'16岁以上组',false,0,0)"
            objcommand = New System.Data.OleDb.OleDbCommand(psql, sqllist)
            objcommand.ExecuteNonQuery()
            psql = "insert into 【裁判设置】 ([id],[name],[description],[name_index],[description_index]) values (4,'业余组',false,0,0)"
            objcommand = New System.Data.OleDb.OleDbCommand(psql, sqllist)
            objcommand.ExecuteNonQuery()
            psql = "insert into 【裁判设置】 ([id],[name],[description],[name_index],[description_index]) values (5,'个人赛',false,0,0)"
            objcommand = New System.Data.OleDb.OleDbCommand(psql, sqllist)
            objcommand.ExecuteNonQuery()
            psql = "insert into 【裁判设置】 ([id],[name],[description],[name_index],[description_index]) values (6,'团体赛',false,0,0)"
            objcommand = New System.Data.OleDb.OleDbCommand(psql, sqllist)
            objcommand.ExecuteNonQuery()
        End If
        sqllist.Close()
        ds = Nothing
        tableadapter = Nothing
        objcommand = Nothing
        ' place_list must run before referee_list. Selecting the first name raises
        ' ComboBox_name_SelectedIndexChanged, which ticks rows that already exist in Grid1.
        Me.Show()
        place_list()
        referee_list()
        Grid2.SelectionMode = FlexCell.SelectionModeEnum.ByRow

    End Sub
    ''' <summary>
    ''' Reloads ComboBox_name from column 1 of every 【裁判名称】 row, in the order the query returns
    ''' them, and selects the first entry when there is one.
    ''' </summary>
    Private Sub referee_list()
        Dim records, i As Integer
        Dim sqllist As System.Data.OleDb.OleDbConnection
        Dim tableadapter As System.Data.OleDb.OleDbDataAdapter
        Dim ds As System.Data.DataSet
        sqllist = New System.Data.OleDb.OleDbConnection
        sqllist.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Persist Security Info=False;Jet OLEDB:Database Password=;Data Source=" & OpenFileName
        sqllist.Open()
        tableadapter = New System.Data.OleDb.OleDbDataAdapter("Select * from 【裁判名称】", sqllist)
        ds = New System.Data.DataSet
        tableadapter.Fill(ds, "表")
        records = ds.Tables("表").Rows.Count


        ComboBox_name.Items.Clear()
        For i = 0 To records - 1
            ComboBox_name.Items.Add(ds.Tables("表").Rows(i).Item(1))
        Next

        ' Selecting index 0 raises ComboBox_name_SelectedIndexChanged, which refreshes the Grid1
        ' ticks for that name.
        If ComboBox_name.Items.Count > 0 Then ComboBox_name.SetSelected(0, True)

        sqllist.Close()
        ds = Nothing
        tableadapter = Nothing

    End Sub
    ''' <summary>
    ''' Does the same as referee_list but fills ListBox_name for the second tab. Its selection then
    ''' drives place_list2 through ListBox_name_SelectedIndexChanged.
    ''' </summary>
    Private Sub referee_list2()
        Dim records, i As Integer
        Dim sqllist As System.Data.OleDb.OleDbConnection
        Dim tableadapter As System.Data.OleDb.OleDbDataAdapter
        Dim ds As System.Data.DataSet
        sqllist = New System.Data.OleDb.OleDbConnection
        sqllist.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Persist Security Info=False;Jet OLEDB:Database Password=;Data Source=" & OpenFileName
        sqllist.Open()
        tableadapter = New System.Data.OleDb.OleDbDataAdapter("Select * from 【裁判名称】", sqllist)
        ds = New System.Data.DataSet
        tableadapter.Fill(ds, "表")
        records = ds.Tables("表").Rows.Count


        ListBox_name.Items.Clear()
        For i = 0 To records - 1
            ListBox_name.Items.Add(ds.Tables("表").Rows(i).Item(1))
        Next

        If ListBox_name.Items.Count > 0 Then ListBox_name.SetSelected(0, True)

        sqllist.Close()
        ds = Nothing
        tableadapter = Nothing

    End Sub
    ''' <summary>
    ''' Lists column 0 of every 【参赛裁判】 row whose 【裁判名称】 column equals the selected name. Null values
    ''' are skipped. Nothing happens when no name is selected.
    ''' </summary>
    Private Sub place_list2()
        Dim records, i As Integer
        Dim sqllist As System.Data.OleDb.OleDbConnection
        Dim tableadapter As System.Data.OleDb.OleDbDataAdapter
        Dim ds As System.Data.DataSet
        Dim referee_name As String
        If ListBox_name.SelectedIndex > -1 Then
            ' Apostrophes are doubled so a name such as O'Neil stays inside the quoted SQL
            ' literal.
            referee_name = Replace(ListBox_name.Items(ListBox_name.SelectedIndex), "'", "''")
            sqllist = New System.Data.OleDb.OleDbConnection
            sqllist.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Persist Security Info=False;Jet OLEDB:Database Password=;Data Source=" & OpenFileName
            sqllist.Open()
            tableadapter = New System.Data.OleDb.OleDbDataAdapter("Select * from 【参赛裁判】 where 【裁判名称】='" & referee_name & "'", sqllist)
            ds = New System.Data.DataSet
            tableadapter.Fill(ds, "表")
            records = ds.Tables("表").Rows.Count

            ListBox_place.Items.Clear()
            For i = 0 To records - 1
                If Not IsDBNull(ds.Tables("表").Rows(i).Item(0)) Then ListBox_place.Items.Add(ds.Tables("表").Rows(i).Item(0))
            Next
            sqllist.Close()

            ' Selecting the first place raises ListBox_place_SelectedIndexChanged, which rebuilds
            ' Grid2 for that name and place.
            If ListBox_place.Items.Count > 0 Then ListBox_place.SetSelected(0, True)

        End If

    End Sub
    ''' <summary>
    ''' Rebuilds Grid1 with one row per 【裁判设置】 row. Setting Rows to 1 keeps only the header, which
    ''' drops any earlier rows and their ticks.
    ''' </summary>
    Private Sub place_list()
        Dim records, i As Integer
        Dim sqllist As System.Data.OleDb.OleDbConnection
        Dim tableadapter As System.Data.OleDb.OleDbDataAdapter
        Dim ds As System.Data.DataSet
        Dim referee_name As String
        sqllist = New System.Data.OleDb.OleDbConnection
        sqllist.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Persist Security Info=False;Jet OLEDB:Database Password=;Data Source=" & OpenFileName
        sqllist.Open()
        tableadapter = New System.Data.OleDb.OleDbDataAdapter("Select * from 【裁判设置】", sqllist)
        ds = New System.Data.DataSet
        tableadapter.Fill(ds, "表")
        records = ds.Tables("表").Rows.Count

        Grid1.Rows = 1
        Grid1.Cols = 3
        ' Column 0 has zero width so it is hidden. Column 1 holds the checkbox and column 2 holds
        ' the text that other methods read as Cell(i, 2).
        Grid1.Column(0).Width = 0
        Grid1.Column(1).Width = 40
        Grid1.Column(2).Width = 100
        Grid1.ExtendLastCol = True
        Grid1.Cell(0, 1).Text = "参加"
        Grid1.Cell(0, 2).Text = "裁判身份"
        Grid1.Column(1).CellType = FlexCell.CellTypeEnum.CheckBox
        For i = 0 To records - 1
            ' Chr(9) separates fields in AddItem. The leading tab leaves the checkbox field empty
            ' and puts column 1 of the row into the text column.
            Grid1.AddItem(Chr(9) & ds.Tables("表").Rows(i).Item(1), True)
        Next

        sqllist.Close()
        ds = Nothing
        tableadapter = Nothing
    End Sub

    ''' <summary>
    ''' Opens data_Dialog to edit 【裁判名称】. On OK it reloads the names and removes 【裁判设置】 and 【参赛裁判】
    ''' rows whose ids are no longer among the current name ids.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Dim records, psql, strsql, sql As String
        Dim i As Integer
        Dim sqllist As System.Data.OleDb.OleDbConnection
        Dim tableadapter As System.Data.OleDb.OleDbDataAdapter
        Dim ds As System.Data.DataSet
        Dim objcommand As System.Data.OleDb.OleDbCommand

        data_Dialog.table_name = "【裁判名称】"
        data_Dialog.Text = "设置裁判员名单"
        data_Dialog.ShowDialog()
        If data_Dialog.DialogResult = Windows.Forms.DialogResult.OK Then
            referee_list()
            ' Builds a quoted, comma-separated name list. Names A and O'K give ",,'A','O''K'",
            ' which the Replace turns into "'A','O''K'".
            strsql = ","
            For i = 0 To ComboBox_name.Items.Count - 1
                strsql = strsql & "," & "'" & Replace(ComboBox_name.Items(i), "'", "''") & "'"
            Next
            strsql = Replace(strsql, ",,", "")


            If strsql <> "," And strsql <> "" Then
                sqllist = New System.Data.OleDb.OleDbConnection
                sqllist.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Persist Security Info=False;Jet OLEDB:Database Password=;Data Source=" & OpenFileName
                sqllist.Open()
                sql = ","
                ' The names are mapped back to their ids, because the deletes below compare
                ' against id values and not names.
                tableadapter = New System.Data.OleDb.OleDbDataAdapter("Select id from 【裁判名称】 where name in (" & strsql & ")", sqllist)
                ds = New System.Data.DataSet
                tableadapter.Fill(ds, "表")
                records = ds.Tables("表").Rows.Count
                If records > 0 Then
                    For i = 0 To records - 1
                        sql = sql & "," & ds.Tables("表").Rows(i).Item(0)
                    Next
                    sql = Replace(sql, ",,", "")
                    ' Every 【裁判设置】 row whose id is outside the id list is deleted. This runs only
                    ' when at least one id was found, so an empty list never reaches "not in ()".
                    psql = "delete * from 【裁判设置】 where id not in (" & sql & ")"
                    objcommand = New System.Data.OleDb.OleDbCommand(psql, sqllist)
                    objcommand.ExecuteNonQuery()
                    If sql <> "," And sql <> "" Then
                        ' Only 【参赛裁判】 rows whose 【裁判名称】 value is above 151 and not in the id list
                        ' are removed. Rows at or below 151 are kept.
                        psql = "delete * from 【参赛裁判】 where 【裁判名称】>151 and 【裁判名称】 not in (" & sql & ")"
                        objcommand = New System.Data.OleDb.OleDbCommand(psql, sqllist)
                        objcommand.ExecuteNonQuery()
                    End If
                    objcommand = Nothing
                End If

                sqllist.Close()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Opens data_Dialog to edit 【场地名称】. On OK it rebuilds Grid1, runs deletes based on the grid's
    ''' text, and refreshes the ticks for the selected name.
    ''' </summary>
    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        Dim records, psql, strsql, sql As String
        Dim i As Integer
        Dim sqllist As System.Data.OleDb.OleDbConnection
        Dim tableadapter As System.Data.OleDb.OleDbDataAdapter
        Dim ds As System.Data.DataSet
        Dim objcommand As System.Data.OleDb.OleDbCommand

        data_Dialog.table_name = "【场地名称】"
        data_Dialog.Text = "设置场地名称"
        data_Dialog.ShowDialog()
        If data_Dialog.DialogResult = Windows.Forms.DialogResult.OK Then
            place_list()
            strsql = ","
            ' The loop starts at row 0, so the header text of column 2 is also added to the quoted
            ' list together with every data row.
            For i = 0 To Grid1.Rows - 1
                strsql = strsql & "," & "'" & Replace(Grid1.Cell(i, 2).Text, "'", "''") & "'"
            Next
            strsql = Replace(strsql, ",,", "")


            If strsql <> "," And strsql <> "" Then
                sqllist = New System.Data.OleDb.OleDbConnection
                sqllist.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Persist Security Info=False;Jet OLEDB:Database Password=;Data Source=" & OpenFileName
                sqllist.Open()
                sql = ","
                ' The quoted texts are matched against the 【场地名称】 column. The ids found fill sql,
                ' which is used in the 【参赛裁判】 delete below.
                tableadapter = New System.Data.OleDb.OleDbDataAdapter("Select id from 【场地名称】 where 【场地名称】 in (" & strsql & ")", sqllist)
                ds = New System.Data.DataSet
                tableadapter.Fill(ds, "表")
                records = ds.Tables("表").Rows.Count
                If records > 0 Then
                    For i = 0 To records - 1
                        sql = sql & "," & ds.Tables("表").Rows(i).Item(0)
                    Next
                    sql = Replace(sql, ",,", "")
                    ' This delete compares id against strsql, the quoted text list, and not
                    ' against the id list in sql.
                    psql = "delete * from 【场地名称】 where id not in (" & strsql & ")"
                    objcommand = New System.Data.OleDb.OleDbCommand(psql, sqllist)
                    objcommand.ExecuteNonQuery()
                    If sql <> "," And sql <> "" Then
                        psql = "delete * from 【参赛裁判】 where 【裁判名称】>151 and 【裁判名称】 not in (" & sql & ")"
                        objcommand = New System.Data.OleDb.OleDbCommand(psql, sqllist)
                        objcommand.ExecuteNonQuery()
                    End If
                    objcommand = Nothing
                End If

                sqllist.Close()
            End If
            ' Grid1 was rebuilt with every box cleared, so the handler is called directly to tick
            ' the current name's rows again.
            ComboBox_name_SelectedIndexChanged(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Syncs Grid1 ticks to the selected name. It first clears every data row, then ticks each row
    ''' whose column 2 text equals column 0 of any 【参赛裁判】 row for that name.
    ''' </summary>
    Private Sub ComboBox_name_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_name.SelectedIndexChanged
        Dim records, rrec, i, j As Integer
        Dim sqllist As System.Data.OleDb.OleDbConnection
        Dim tableadapter As System.Data.OleDb.OleDbDataAdapter
        Dim ds As System.Data.DataSet
        Dim referee_name As String
        If ComboBox_name.SelectedIndex > -1 Then
            referee_name = Replace(ComboBox_name.Items(ComboBox_name.SelectedIndex), "'", "''")
            sqllist = New System.Data.OleDb.OleDbConnection
            sqllist.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Persist Security Info=False;Jet OLEDB:Database Password=;Data Source=" & OpenFileName
            sqllist.Open()
            tableadapter = New System.Data.OleDb.OleDbDataAdapter("Select * from 【参赛裁判】 where 【裁判名称】='" & referee_name & "'", sqllist)
            ds = New System.Data.DataSet
            tableadapter.Fill(ds, "表")
            records = ds.Tables("表").Rows.Count
            ' The connection can close before the loops, because the filled DataSet holds every
            ' row they compare.
            sqllist.Close()

            ' Row 0 is the header, so clearing and matching start at row 1.
            For i = 1 To Grid1.Rows - 1
                Grid1.Cell(i, 1).Text = False
            Next
            ' Each fetched row is compared with every grid row. Several matches tick several rows,
            ' and a row that matches nothing stays unticked.
            For j = 0 To records - 1
                For i = 1 To Grid1.Rows - 1
                    If ds.Tables("表").Rows(j).Item(0) = Grid1.Cell(i, 2).Text Then Grid1.Cell(i, 1).Text = True
                Next
            Next
        End If
    End Sub

    Private Sub ComboBox_place_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Grid1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub SplitContainer1_Panel2_Paint(sender As Object, e As PaintEventArgs) Handles SplitContainer1.Panel2.Paint

    End Sub
    ''' <summary>
    ''' Writes Grid1's ticks for the selected name into 【参赛裁判】. A ticked row with no record is
    ''' inserted, an unticked row with a record is deleted, and other rows are left as they are. It
    ''' reads the current selection, so an item must be selected.
    ''' </summary>
    Private Sub saveselect()
        Dim records, rrec, i As Integer
        Dim sqllist As System.Data.OleDb.OleDbConnection
        Dim tableadapter As System.Data.OleDb.OleDbDataAdapter
        Dim ds As System.Data.DataSet
        Dim referee_id As String
        Dim referee_name As String
        Dim sql As String
        Dim objcommand As System.Data.OleDb.OleDbCommand


        If ComboBox_name.Items.Count > 0 Then
            referee_name = ComboBox_name.Items(ComboBox_name.SelectedIndex)
            ds = New System.Data.DataSet
            sqllist = New System.Data.OleDb.OleDbConnection
            sqllist.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Persist Security Info=False;Jet OLEDB:Database Password=;Data Source=" & OpenFileName
            sqllist.Open()
            For i = 1 To Grid1.Rows - 1
                referee_id = Grid1.Cell(i, 2).Text
                ' OleDb binds "?" placeholders by position. The name must be added before the role
                ' value, matching their order in the SQL.
                tableadapter = New System.Data.OleDb.OleDbDataAdapter("Select * from 【参赛裁判】 where 【裁判名称】=? and 【裁判身份】=?", sqllist)
                tableadapter.SelectCommand.Parameters.AddWithValue("?", referee_name)
                tableadapter.SelectCommand.Parameters.AddWithValue("?", referee_id)

                ' The same DataSet is reused for every row. Clearing it first makes sure the count
                ' reflects only this row's query and not earlier fills.
                ds.Clear()
                tableadapter.Fill(ds, "表")
                records = ds.Tables("表").Rows.Count
                If records < 1 Then
                    ' Only the checkbox text is compared. A tick on a row that already has a
                    ' record, or a missing tick on a row without one, causes no change.
                    If Grid1.Cell(i, 1).Text = True Then
                        sql = "insert into 【参赛裁判】 (【裁判名称】,【裁判身份】) values (?,?)"
                        objcommand = New System.Data.OleDb.OleDbCommand(sql, sqllist)
                        objcommand.Parameters.AddWithValue("?", referee_name)
                        objcommand.Parameters.AddWithValue("?", referee_id)
                        objcommand.ExecuteNonQuery()
                    End If
                Else
                    If Grid1.Cell(i, 1).Text = False Then
                        sql = "delete * from 【参赛裁判】 where 【裁判名称】=? and 【裁判身份】=?"
                        objcommand = New System.Data.OleDb.OleDbCommand(sql, sqllist)
                        objcommand.Parameters.AddWithValue("?", referee_name)
                        objcommand.Parameters.AddWithValue("?", referee_id)
                        objcommand.ExecuteNonQuery()
                    End If
                End If
            Next
            sqllist.Close()
            objcommand = Nothing
        End If

    End Sub

    Private Sub ListBox_name_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox_name.SelectedIndexChanged
        place_list2()
    End Sub

    ''' <summary>
    ''' Rebuilds Grid2 for the selected name and place. Each row holds a hidden 【比赛通知】 id, an empty
    ''' checkbox and the values from ItemIDto_group, ItemIDto_name and ItemIDto_sc.
    ''' </summary>
    Private Sub ListBox_place_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox_place.SelectedIndexChanged
        Dim records, rrec, i, j As Integer
        Dim sqllist As System.Data.OleDb.OleDbConnection
        Dim tableadapter As System.Data.OleDb.OleDbDataAdapter
        Dim ds, ds2 As System.Data.DataSet
        Dim referee_name, place_name As String
        If ListBox_place.SelectedIndex > -1 Then
            Grid2.Rows = 1
            Grid2.Cols = 6
            Grid2.ExtendLastCol = True
            Grid2.AllowUserResizing = FlexCell.ResizeEnum.Columns
            Grid2.Cell(0, 1).Text = "场次/项目"
            ' Column 1 has zero width but holds the id that Button4_Click reads to delete rows.
            Grid2.Column(1).Width = 0
            Grid2.Column(2).Width = 30
            Grid2.Column(3).Width = 100
            Grid2.Column(4).Width = 100
            Grid2.Column(5).Width = 100
            Grid2.Cell(0, 2).Text = "参加"
            Grid2.Column(2).CellType = FlexCell.CellTypeEnum.CheckBox
            Grid2.Cell(0, 3).Text = "组别"
            Grid2.Cell(0, 4).Text = "项目"
            Grid2.Cell(0, 5).Text = "场次"
            referee_name = Replace(ListBox_name.Items(ListBox_name.SelectedIndex), "'", "''")
            place_name = Replace(ListBox_place.Items(ListBox_place.SelectedIndex), "'", "''")
            sqllist = New System.Data.OleDb.OleDbConnection
            sqllist.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Persist Security Info=False;Jet OLEDB:Database Password=;Data Source=" & OpenFileName
            sqllist.Open()
            ' Both the name and the place filter 【裁判名称】. Each matching id then brings in its own
            ' 【比赛通知】 rows, and those rows are listed one after another.
            tableadapter = New System.Data.OleDb.OleDbDataAdapter("Select [id] from 【裁判名称】 where [name]='" & referee_name & "' and [场地名称]='" & place_name & "'", sqllist)
            ds = New System.Data.DataSet
            tableadapter.Fill(ds, "表")
            rrec = ds.Tables("表").Rows.Count
            If rrec > 0 Then
                For j = 0 To rrec - 1
                    ' Only rows with EnableArrangeReferee set to TRUE and referee equal to this id
                    ' are listed. The id is joined into the SQL as a plain number.
                    tableadapter = New System.Data.OleDb.OleDbDataAdapter("Select id, item_01id from 【比赛通知】 where EnableArrangeReferee=TRUE and referee = " & ds.Tables("表").Rows(j).Item(0) & "", sqllist)
                    ds2 = New System.Data.DataSet
                    tableadapter.Fill(ds2, "表2")
                    records = ds2.Tables("表2").Rows.Count
                    For i = 0 To records - 1
                        ' Fields are separated by tabs. The double tab leaves the checkbox column
                        ' empty between the id and the group.
                        Grid2.AddItem(ds2.Tables("表2").Rows(i).Item(0) & Chr(9) & Chr(9) & ItemIDto_group(ds2.Tables("表2").Rows(i).Item(1)) & Chr(9) & ItemIDto_name(ds2.Tables("表2").Rows(i).Item(1)) & Chr(9) & ItemIDto_sc(ds2.Tables("表2").Rows(i).Item(1)), True)
                    Next
                Next
            End If
            sqllist.Close()
        End If
    End Sub

    ''' <summary>
    ''' Opens Item_Dialog only when both a name and a place are listed. On OK it rebuilds Grid2 so
    ''' new rows appear.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If ListBox_name.Items.Count < 1 Then
            MsgBox("请先设置裁判员，并做好裁判设置", MsgBoxStyle.Critical, "提示")
            Exit Sub
        End If
        If ListBox_place.Items.Count < 1 Then
            MsgBox("请先设置场地名称", MsgBoxStyle.Critical, "提示")
            Exit Sub
        End If
        Item_Dialog.ShowDialog()
        If Item_Dialog.DialogResult = Windows.Forms.DialogResult.OK Then ListBox_place_SelectedIndexChanged(sender, e)
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim i, j, records As Integer
        Dim sqllist As System.Data.OleDb.OleDbConnection
        Dim tableadapter As System.Data.OleDb.OleDbDataAdapter
        Dim ds As System.Data.DataSet
        Dim sql As String
        Dim objcommand As System.Data.OleDb.OleDbCommand
        i = MsgBox("这样操作以后，会删除这些裁判员的所有安排信息，你要继续吗？", MsgBoxStyle.YesNo, "提示")
        ' MsgBox returns 6 for Yes. Any other answer leaves the data untouched.
        If i = 6 Then
            sqllist = New System.Data.OleDb.OleDbConnection
            sqllist.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Persist Security Info=False;Jet OLEDB:Database Password=;Data Source=" & OpenFileName
            sqllist.Open()
            For i = 1 To Grid2.Rows - 1
                ' A row is deleted only when its checkbox cell text equals ChrW(&H2612). The id
                ' comes from the hidden column 1.
                If Grid2.Cell(i, 2).Text = ChrW(&H2612) Then
                    sql = "delete * from 【比赛通知】 where [id]=" & Grid2.Cell(i, 1).Text
                    objcommand = New System.Data.OleDb.OleDbCommand(sql, sqllist)
                    objcommand.ExecuteNonQuery()
                End If
            Next
            sqllist.Close()
            objcommand = Nothing
            MsgBox("操作成功", MsgBoxStyle.Information, "提示")
            ' Rebuilds Grid2 so deleted rows disappear and the remaining boxes start unticked.
            ListBox_place_SelectedIndexChanged(sender, e)
        End If

    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ' Selecting the second tab reloads ListBox_name. Selecting its first entry then cascades
        ' into the place list and Grid2.
        If TabControl1.SelectedIndex = 1 Then referee_list2()
    End Sub

    ''' <summary>
    ''' Saves the ticks whenever focus leaves Grid1, so choosing another name afterwards does not
    ''' lose the edits.
    ''' </summary>
    Private Sub Grid1_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Grid1.LostFocus

        If ComboBox_name.Items.Count > 0 Then
            saveselect()
        Else
            MsgBox("没有裁判员设置信息，无法保存。", MsgBoxStyle.Information, "提示")
        End If

    End Sub
End Class
End Namespace
