' Edits the sc value of one item within a group, using the Jet database named by OpenFileName and,
' for items whose combo text has the form "item\subitem", QN_Sports.mdb in the application's
' startup folder. On load the group list is filled first, then the items of that group, then
' LoadListItemtype reads the stored sc into oldsc and records in is_QN which database held it.
' Changing the group reloads the items, and changing the item reloads the type, so oldsc follows
' the current selection. OK_Button_Click compares the chosen type with oldsc, rewrites the
' matching item rows, then calls addsc and delsc to create or remove the companion rows ("积分输入",
' "排名", "晋级") for the chosen type.
Namespace drareno
Public Class EditSaiCheng
    ''' <summary>
    ''' The sc value last read by LoadListItemtype or last saved by OK_Button_Click; OK compares
    ''' against it and all of its branches select on it. It is public, so a caller may set it, and
    ''' when Tname is preset LoadListItemtype leaves it unchanged.
    ''' </summary>
    Public oldsc As String
    ''' <summary>
    ''' Set to True by LoadListItemtype only when the item was missing from the main database but
    ''' found in QN_Sports.mdb; OK_Button_Click then updates that database in its first pass.
    ''' </summary>
    Dim is_QN As Boolean = False
    ''' <summary>
    ''' Gname, Iname and Tname are preset texts filled in before the form loads; an empty value
    ''' makes the matching combo box load its list from the database instead, and a Tname of "赛程概述"
    ''' counts as not preset for the type.
    ''' </summary>
    Public Gname As String
    Public Iname As String
    Public Tname As String
    ''' <summary>
    ''' Item text captured at the start of OK_Button_Click; LoadListItem reselects it after a reload
    ''' if it is still among the listed entries, otherwise it falls back to the first entry.
    ''' </summary>
    Public Old_itemname As String = ""

    ''' <summary>
    ''' Works in three passes on one open connection: a first update chosen by is_QN, a pass that
    ''' rewrites the sc of rows still holding oldsc, and a pass that adds or removes companion rows
    ''' through addsc and delsc. It relies on LoadListItemtype having set oldsc and is_QN for the
    ''' current selection.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Captured before the unchanged check, so the name is remembered for the next reload even
        ' when nothing is saved.
        Old_itemname = ComboBoxItem.Text
        ' Exact string comparison; an identical type only shows the message and touches no
        ' database.
        If oldsc = ComboBoxItemType.Text Then
            MsgBox("赛程属性没有改变!", MsgBoxStyle.Information, "提示")
            Exit Sub
        End If

        Dim sqlstring, itemname, newitemname As String
        Dim dsg2 As DataSet
        Dim oleamdg As OleDb.OleDbCommand
        Dim oleadag As OleDb.OleDbDataAdapter
        Dim oleconG As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & OpenFileName)
        dsg2 = New DataSet

        ' The connection is opened before the Try, so a failure to open leaves the handler without
        ' reaching the Finally block.
        oleconG.Open()
        Try

        If is_QN = False Then
            sqlstring = "update item set sc='" & SqlQuote(ComboBoxItemType.Text) & "',  item ='" & SqlQuote(ComboBoxItem.Text) & "',itemgroup='" & SqlQuote(Trim(ComboBoxGroup.Text)) & "' where itemgroup='xxxxxxxxxxxxxxxxxxxxx'"
            oleamdg = New OleDb.OleDbCommand(sqlstring, oleconG)
            oleamdg.ExecuteNonQuery()
        Else
            ' The text is split at its first backslash; for "A\B", vIndex is 2, Left gives "A" and
            ' Right takes 3 - 2 = 1 character, giving "B". Later backslashes stay in newitemname.
            ' The update sets item and itemname to the same values it matches on, so only sc
            ' changes. A text with no backslash makes vIndex 0 and Strings.Left raises on a length
            ' of -1; with no Catch here, that exception leaves the handler after Finally closes
            ' oleconG.
            Dim vIndex = InStr(ComboBoxItem.Text, "\")
            Dim PName = System.Windows.Forms.Application.StartupPath & "\QN_Sports.mdb"
            Dim oleconQN As OleDb.OleDbConnection = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & PName)
            itemname = Strings.Left(ComboBoxItem.Text, vIndex - 1)
            newitemname = Strings.Right(ComboBoxItem.Text, ComboBoxItem.Text.Length - vIndex)
            oleconQN.Open()
            sqlstring = "update item set sc='" & SqlQuote(ComboBoxItemType.Text) & "',  item ='" & SqlQuote(itemname) & "',itemname='" & SqlQuote(newitemname) & "' where item='" & SqlQuote(itemname) & "' and itemname='" & SqlQuote(newitemname) & "'"
            Dim oleamdQN = New OleDb.OleDbCommand(sqlstring, oleconQN)
            oleamdQN.ExecuteNonQuery()
            oleamdQN.Dispose()
            oleconQN.Close()
        End If

        ' Second pass: each WHERE includes sc equal to the old value, so only rows still carrying
        ' it change. From "积分" or "积分输入" the rows go straight to the target or to "计分". From "计分",
        ' "排名" or "晋级" they are first set to "积分" and then moved on only for a target of "积分输入".
        ' For example, oldsc "排名" with target "积分输入" turns '排名' rows into '积分', then '积分' rows
        ' into '积分输入'.
        If oldsc = "积分" Then
            If ComboBoxItemType.Text = "积分输入" Then
                sqlstring = "update item set sc='" & "积分输入" & "',  item ='" & SqlQuote(ComboBoxItem.Text) & "',itemgroup='" & SqlQuote(Trim(ComboBoxGroup.Text)) & "' where sc='" & SqlQuote(oldsc) & "' and item='" & SqlQuote(ComboBoxItem.Text) & "' and itemgroup='" & SqlQuote(Trim(ComboBoxGroup.Text)) & "'"
            Else
                sqlstring = "update item set sc='" & "计分" & "',  item ='" & SqlQuote(ComboBoxItem.Text) & "',itemgroup='" & SqlQuote(Trim(ComboBoxGroup.Text)) & "' where sc='" & SqlQuote(oldsc) & "' and item='" & SqlQuote(ComboBoxItem.Text) & "' and itemgroup='" & SqlQuote(Trim(ComboBoxGroup.Text)) & "'"
            End If

            oleamdg = New OleDb.OleDbCommand(sqlstring, oleconG)
            oleamdg.ExecuteNonQuery()
        ElseIf oldsc = "积分输入" Then
            If ComboBoxItemType.Text = "积分" Then
                sqlstring = "update item set sc='" & "积分" & "',  item ='" & SqlQuote(ComboBoxItem.Text) & "',itemgroup='" & SqlQuote(Trim(ComboBoxGroup.Text)) & "' where sc='" & SqlQuote(oldsc) & "' and item='" & SqlQuote(ComboBoxItem.Text) & "' and itemgroup='" & SqlQuote(Trim(ComboBoxGroup.Text)) & "'"
            Else
                sqlstring = "update item set sc='" & "计分" & "',  item ='" & SqlQuote(ComboBoxItem.Text) & "',itemgroup='" & SqlQuote(Trim(ComboBoxGroup.Text)) & "' where sc='" & SqlQuote(oldsc) & "' and item='" & SqlQuote(ComboBoxItem.Text) & "' and itemgroup='" & SqlQuote(Trim(ComboBoxGroup.Text)) & "'"
            End If

            oleamdg = New OleDb.OleDbCommand(sqlstring, oleconG)
            oleamdg.ExecuteNonQuery()
        ElseIf oldsc = "计分" Then
            ' For any target other than "积分输入" or "积分", the rows are left at '积分' after this
            ' statement.
            sqlstring = "update item set sc='" & "积分" & "',  item ='" & SqlQuote(ComboBoxItem.Text) & "',itemgroup='" & SqlQuote(Trim(ComboBoxGroup.Text)) & "' where sc='" & "计分" & "' and item='" & SqlQuote(ComboBoxItem.Text) & "' and itemgroup='" & SqlQuote(Trim(ComboBoxGroup.Text)) & "'"
            oleamdg = New OleDb.OleDbCommand(sqlstring, oleconG)
            oleamdg.ExecuteNonQuery()
            If ComboBoxItemType.Text = "积分输入" Then
                sqlstring = "update item set sc='" & "积分输入" & "',  item ='" & SqlQuote(ComboBoxItem.Text) & "',itemgroup='" & SqlQuote(Trim(ComboBoxGroup.Text)) & "' where sc='" & "积分" & "' and item='" & SqlQuote(ComboBoxItem.Text) & "' and itemgroup='" & SqlQuote(Trim(ComboBoxGroup.Text)) & "'"
                oleamdg = New OleDb.OleDbCommand(sqlstring, oleconG)
                oleamdg.ExecuteNonQuery()
            ElseIf ComboBoxItemType.Text = "积分" Then
                sqlstring = "update item set sc='" & "积分" & "',  item ='" & SqlQuote(ComboBoxItem.Text) & "',itemgroup='" & SqlQuote(Trim(ComboBoxGroup.Text)) & "' where sc='" & "积分" & "' and item='" & SqlQuote(ComboBoxItem.Text) & "' and itemgroup='" & SqlQuote(Trim(ComboBoxGroup.Text)) & "'"
                oleamdg = New OleDb.OleDbCommand(sqlstring, oleconG)
                oleamdg.ExecuteNonQuery()
            End If
        ElseIf oldsc = "排名" Then
            sqlstring = "update item set sc='" & "积分" & "',  item ='" & SqlQuote(ComboBoxItem.Text) & "',itemgroup='" & SqlQuote(Trim(ComboBoxGroup.Text)) & "' where sc='" & "排名" & "' and item='" & SqlQuote(ComboBoxItem.Text) & "' and itemgroup='" & SqlQuote(Trim(ComboBoxGroup.Text)) & "'"
            oleamdg = New OleDb.OleDbCommand(sqlstring, oleconG)
            oleamdg.ExecuteNonQuery()
            If ComboBoxItemType.Text = "积分输入" Then
                sqlstring = "update item set sc='" & "积分输入" & "',  item ='" & SqlQuote(ComboBoxItem.Text) & "',itemgroup='" & SqlQuote(Trim(ComboBoxGroup.Text)) & "' where sc='" & "积分" & "' and item='" & SqlQuote(ComboBoxItem.Text) & "' and itemgroup='" & SqlQuote(Trim(ComboBoxGroup.Text)) & "'"
                oleamdg = New OleDb.OleDbCommand(sqlstring, oleconG)
                oleamdg.ExecuteNonQuery()
            ElseIf ComboBoxItemType.Text = "积分" Then
                sqlstring = "update item set sc='" & "积分" & "',  item ='" & SqlQuote(ComboBoxItem.Text) & "',itemgroup='" & SqlQuote(Trim(ComboBoxGroup.Text)) & "' where sc='" & "积分" & "' and item='" & SqlQuote(ComboBoxItem.Text) & "' and itemgroup='" & SqlQuote(Trim(ComboBoxGroup.Text)) & "'"
                oleamdg = New OleDb.OleDbCommand(sqlstring, oleconG)
                oleamdg.ExecuteNonQuery()
            End If
        ElseIf oldsc = "晋级" Then
            sqlstring = "update item set sc='" & "积分" & "',  item ='" & SqlQuote(ComboBoxItem.Text) & "',itemgroup='" & SqlQuote(Trim(ComboBoxGroup.Text)) & "' where sc='" & "晋级" & "' and item='" & SqlQuote(ComboBoxItem.Text) & "' and itemgroup='" & SqlQuote(Trim(ComboBoxGroup.Text)) & "'"
            oleamdg = New OleDb.OleDbCommand(sqlstring, oleconG)
            oleamdg.ExecuteNonQuery()
            If ComboBoxItemType.Text = "积分输入" Then
                sqlstring = "update item set sc='" & "积分输入" & "',  item ='" & SqlQuote(ComboBoxItem.Text) & "',itemgroup='" & SqlQuote(Trim(ComboBoxGroup.Text)) & "' where sc='" & "积分" & "' and item='" & SqlQuote(ComboBoxItem.Text) & "' and itemgroup='" & SqlQuote(Trim(ComboBoxGroup.Text)) & "'"
                oleamdg = New OleDb.OleDbCommand(sqlstring, oleconG)
                oleamdg.ExecuteNonQuery()
            ElseIf ComboBoxItemType.Text = "积分" Then
                sqlstring = "update item set sc='" & "积分" & "',  item ='" & SqlQuote(ComboBoxItem.Text) & "',itemgroup='" & SqlQuote(Trim(ComboBoxGroup.Text)) & "' where sc='" & "积分" & "' and item='" & SqlQuote(ComboBoxItem.Text) & "' and itemgroup='" & SqlQuote(Trim(ComboBoxGroup.Text)) & "'"
                oleamdg = New OleDb.OleDbCommand(sqlstring, oleconG)
                oleamdg.ExecuteNonQuery()
            End If
        End If

        ' Third pass, chosen again by oldsc, manages companion rows. For oldsc "积分" with target
        ' "晋级", the second pass already turned the '积分' row into '计分', so this update matches
        ' nothing. The select then returns that row, and addsc inserts '晋级', '排名' and '积分输入' rows
        ' that carry its second column and skips any that already exist.
        If oldsc = "积分" Then
            If ComboBoxItemType.Text = "积分输入" Then
                sqlstring = "update item set sc='" & "积分输入" & "' where item='" & SqlQuote(ComboBoxItem.Text) & "' and itemgroup='" & SqlQuote(Trim(ComboBoxGroup.Text)) & "' and sc='" & SqlQuote(oldsc) & "'"
                oleamdg = New OleDb.OleDbCommand(sqlstring, oleconG)
                oleamdg.ExecuteNonQuery()
            Else
                sqlstring = "update item set sc='" & "计分" & "' where item='" & SqlQuote(ComboBoxItem.Text) & "' and itemgroup='" & SqlQuote(Trim(ComboBoxGroup.Text)) & "' and sc='" & SqlQuote(oldsc) & "'"
                oleamdg = New OleDb.OleDbCommand(sqlstring, oleconG)
                oleamdg.ExecuteNonQuery()
                ' No sc filter here, so Rows(0) may be any row of the item and group, including an
                ' earlier companion, because the query sets no order.
                sqlstring = "select * from item where item='" & SqlQuote(ComboBoxItem.Text) & "' and itemgroup='" & SqlQuote(Trim(ComboBoxGroup.Text)) & "'"
                dsg2 = New DataSet
                oleadag = New OleDb.OleDbDataAdapter(sqlstring, oleconG)
                oleadag.Fill(dsg2, "itemdefault")
                If dsg2.Tables("itemdefault").Rows.Count > 0 Then
                    ' A null second column becomes "", which addsc writes as an empty Columnwidth.
                    If IsDBNull(dsg2.Tables("itemdefault").Rows(0).Item(1)) Then
                        itemname = ""
                    Else
                        itemname = dsg2.Tables("itemdefault").Rows(0).Item(1)
                    End If
                    ' The companion set grows with the target: "计分" adds "积分输入"; "排名" adds "排名"
                    ' and "积分输入"; any other target adds "晋级", "排名" and "积分输入".
                    If ComboBoxItemType.Text = "计分" Then
                        addsc(ComboBoxItem.Text, Trim(ComboBoxGroup.Text), "积分输入", itemname)
                    ElseIf ComboBoxItemType.Text = "排名" Then
                        addsc(ComboBoxItem.Text, Trim(ComboBoxGroup.Text), "排名", itemname)
                        addsc(ComboBoxItem.Text, Trim(ComboBoxGroup.Text), "积分输入", itemname)
                    Else
                        addsc(ComboBoxItem.Text, Trim(ComboBoxGroup.Text), "晋级", itemname)
                        addsc(ComboBoxItem.Text, Trim(ComboBoxGroup.Text), "排名", itemname)
                        addsc(ComboBoxItem.Text, Trim(ComboBoxGroup.Text), "积分输入", itemname)
                    End If
                End If
            End If
        ElseIf oldsc = "积分输入" Then
            If ComboBoxItemType.Text = "积分" Then
                sqlstring = "update item set sc='" & "积分" & "' where item='" & SqlQuote(ComboBoxItem.Text) & "' and itemgroup='" & SqlQuote(Trim(ComboBoxGroup.Text)) & "' and sc='" & SqlQuote(oldsc) & "'"
                oleamdg = New OleDb.OleDbCommand(sqlstring, oleconG)
                oleamdg.ExecuteNonQuery()
            Else
                sqlstring = "update item set sc='" & "计分" & "' where item='" & SqlQuote(ComboBoxItem.Text) & "' and itemgroup='" & SqlQuote(Trim(ComboBoxGroup.Text)) & "' and sc='" & SqlQuote(oldsc) & "'"
                oleamdg = New OleDb.OleDbCommand(sqlstring, oleconG)
                oleamdg.ExecuteNonQuery()
                sqlstring = "select * from item where item='" & SqlQuote(ComboBoxItem.Text) & "' and itemgroup='" & SqlQuote(Trim(ComboBoxGroup.Text)) & "'"
                dsg2 = New DataSet
                oleadag = New OleDb.OleDbDataAdapter(sqlstring, oleconG)
                oleadag.Fill(dsg2, "itemdefault")
                If dsg2.Tables("itemdefault").Rows.Count > 0 Then
                    If IsDBNull(dsg2.Tables("itemdefault").Rows(0).Item(1)) Then
                        itemname = ""
                    Else
                        itemname = dsg2.Tables("itemdefault").Rows(0).Item(1)
                    End If
                    If ComboBoxItemType.Text = "计分" Then
                        addsc(ComboBoxItem.Text, Trim(ComboBoxGroup.Text), "积分输入", itemname)
                    ElseIf ComboBoxItemType.Text = "排名" Then
                        addsc(ComboBoxItem.Text, Trim(ComboBoxGroup.Text), "排名", itemname)
                        addsc(ComboBoxItem.Text, Trim(ComboBoxGroup.Text), "积分输入", itemname)
                    Else
                        addsc(ComboBoxItem.Text, Trim(ComboBoxGroup.Text), "晋级", itemname)
                        addsc(ComboBoxItem.Text, Trim(ComboBoxGroup.Text), "排名", itemname)
                        addsc(ComboBoxItem.Text, Trim(ComboBoxGroup.Text), "积分输入", itemname)
                    End If
                End If
            End If
        ElseIf oldsc = "计分" Then
            ' From "计分" the "积分输入" companion is removed first, whatever the target. The updates
            ' for "积分" and "积分输入" have no sc filter, so every remaining row of the item and group
            ' gets the new sc.
            delsc(ComboBoxItem.Text, Trim(ComboBoxGroup.Text), "积分输入")
            If ComboBoxItemType.Text = "积分" Then
                sqlstring = "update item set sc='" & "积分" & "' where item='" & SqlQuote(ComboBoxItem.Text) & "' and itemgroup='" & SqlQuote(Trim(ComboBoxGroup.Text)) & "'"
                oleamdg = New OleDb.OleDbCommand(sqlstring, oleconG)
                oleamdg.ExecuteNonQuery()
            ElseIf ComboBoxItemType.Text = "积分输入" Then
                sqlstring = "update item set sc='" & "积分输入" & "' where item='" & SqlQuote(ComboBoxItem.Text) & "' and itemgroup='" & SqlQuote(Trim(ComboBoxGroup.Text)) & "'"
                oleamdg = New OleDb.OleDbCommand(sqlstring, oleconG)
                oleamdg.ExecuteNonQuery()
            Else
                ' Only the existence of a row is checked; no value is copied, so the companions
                ' get an empty Columnwidth.
                sqlstring = "select * from item where item='" & SqlQuote(ComboBoxItem.Text) & "' and itemgroup='" & SqlQuote(Trim(ComboBoxGroup.Text)) & "'"
                oleadag = New OleDb.OleDbDataAdapter(sqlstring, oleconG)
                dsg2 = New DataSet
                oleadag.Fill(dsg2, "itemdefault")
                If dsg2.Tables("itemdefault").Rows.Count > 0 Then
                    If ComboBoxItemType.Text = "排名" Then
                        addsc(ComboBoxItem.Text, Trim(ComboBoxGroup.Text), "排名", "")
                        addsc(ComboBoxItem.Text, Trim(ComboBoxGroup.Text), "积分输入", "")
                    Else
                        addsc(ComboBoxItem.Text, Trim(ComboBoxGroup.Text), "晋级", "")
                        addsc(ComboBoxItem.Text, Trim(ComboBoxGroup.Text), "排名", "")
                        addsc(ComboBoxItem.Text, Trim(ComboBoxGroup.Text), "积分输入", "")
                    End If
                End If
            End If
        ElseIf oldsc = "排名" Then
            ' From "排名", a target of "积分" or "积分输入" first removes one "积分输入" row and one "排名" row,
            ' then sets sc on every remaining row of the item and group.
            If ComboBoxItemType.Text = "积分" Then
                delsc(ComboBoxItem.Text, Trim(ComboBoxGroup.Text), "积分输入")
                delsc(ComboBoxItem.Text, Trim(ComboBoxGroup.Text), "排名")
                sqlstring = "update item set sc='" & "积分" & "' where item='" & SqlQuote(ComboBoxItem.Text) & "' and itemgroup='" & SqlQuote(Trim(ComboBoxGroup.Text)) & "'"
                oleamdg = New OleDb.OleDbCommand(sqlstring, oleconG)
                oleamdg.ExecuteNonQuery()
            ElseIf ComboBoxItemType.Text = "积分输入" Then
                delsc(ComboBoxItem.Text, Trim(ComboBoxGroup.Text), "积分输入")
                delsc(ComboBoxItem.Text, Trim(ComboBoxGroup.Text), "排名")
                sqlstring = "update item set sc='" & "积分输入" & "' where item='" & SqlQuote(ComboBoxItem.Text) & "' and itemgroup='" & SqlQuote(Trim(ComboBoxGroup.Text)) & "'"
                oleamdg = New OleDb.OleDbCommand(sqlstring, oleconG)
                oleamdg.ExecuteNonQuery()
            ElseIf ComboBoxItemType.Text = "晋级" Then
                ' For "晋级" the two companions are removed and then re-added with empty
                ' Columnwidth, and a "晋级" row is added, so each of the three ends up present.
                delsc(ComboBoxItem.Text, Trim(ComboBoxGroup.Text), "排名")
                delsc(ComboBoxItem.Text, Trim(ComboBoxGroup.Text), "积分输入")
                addsc(ComboBoxItem.Text, Trim(ComboBoxGroup.Text), "晋级", "")
                addsc(ComboBoxItem.Text, Trim(ComboBoxGroup.Text), "排名", "")
                addsc(ComboBoxItem.Text, Trim(ComboBoxGroup.Text), "积分输入", "")
            Else
                ' Any other target, such as "计分", removes only one "排名" row.
                delsc(ComboBoxItem.Text, Trim(ComboBoxGroup.Text), "排名")
            End If
        End If

        Finally
            ' The Finally block runs even when a statement throws, so oleconG is closed on every
            ' path that reached the Try.
            oleamdg = Nothing
            oleconG.Close()
        End Try
        ' Reached only when no statement threw; oldsc now holds the saved type, so a second OK
        ' without a change shows the "unchanged" message.
        oldsc = ComboBoxItemType.Text
        MsgBox("赛程信息已更新!", MsgBoxStyle.Information, "提示")
        ' With the group box disabled the dialog closes with OK; otherwise it stays open for
        ' further edits.
        If ComboBoxGroup.Enabled = False Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Opens its own connection and inserts an item row with the given group, item, sc and
    ''' Columnwidth only when no row with the same item, group and sc exists, so repeated calls do
    ''' not create duplicates.
    ''' </summary>
    Private Sub addsc(ByVal ItemName As String, ByVal ItemGroup As String, ByVal Itemsc As String, ByVal itemLt As String)
        Dim sqlstring01 As String
        Dim oleconQ As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & OpenFileName)
        oleconQ.Open()
        sqlstring01 = "select * from item where item='" & SqlQuote(ItemName) & "' and itemgroup='" & SqlQuote(ItemGroup) & "' and sc='" & SqlQuote(Itemsc) & "'"
        Dim oleadaQ As New OleDb.OleDbDataAdapter
        Dim dsQ As New DataSet
        oleadaQ = New OleDb.OleDbDataAdapter(sqlstring01, oleconQ)
        oleadaQ.Fill(dsQ, "itemdefault")
        If dsQ.Tables("itemdefault").Rows.Count < 1 Then
            ' Both branches write '' when itemLt is empty, since SqlQuote("") returns "".
            If itemLt = "" Then
                sqlstring01 = "insert into item(itemgroup,item,sc,Columnwidth) values('" & SqlQuote(ItemGroup) & "','" & SqlQuote(ItemName) & "','" & SqlQuote(Itemsc) & "','')"
            Else
                sqlstring01 = "insert into item(itemgroup,item,sc,Columnwidth) values('" & SqlQuote(ItemGroup) & "','" & SqlQuote(ItemName) & "','" & SqlQuote(Itemsc) & "','" & SqlQuote(itemLt) & "')"
            End If

            Dim oleamd1g As New OleDb.OleDbCommand(sqlstring01, oleconQ)
            oleamd1g.ExecuteNonQuery()
        End If
        oleadaQ = Nothing
        dsQ = Nothing
        oleconQ.Close()
    End Sub
    ''' <summary>
    ''' Removes at most one row per call: it reads the rowid of the first row matching item, group
    ''' and sc, deletes that item row, then deletes the result row that has the same rowid value. If
    ''' nothing matches, nothing is deleted; with duplicates, the other rows stay.
    ''' </summary>
    Private Sub delsc(ByVal ItemName As String, ByVal ItemGroup As String, ByVal Itemsc As String)
        Dim sqlstring01 As String
        Dim oleconQ As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & OpenFileName)
        oleconQ.Open()
        sqlstring01 = "select rowid from item where item='" & SqlQuote(ItemName) & "' and itemgroup='" & SqlQuote(ItemGroup) & "' and sc='" & SqlQuote(Itemsc) & "'"
        Dim oleadaQ As New OleDb.OleDbDataAdapter
        Dim dsQ As New DataSet
        oleadaQ = New OleDb.OleDbDataAdapter(sqlstring01, oleconQ)
        oleadaQ.Fill(dsQ, "itemdefault")
        If dsQ.Tables("itemdefault").Rows.Count > 0 Then
            ' The rowid is concatenated without quotes, so the statement is built for a numeric
            ' rowid value.
            sqlstring01 = "delete from item where rowid=" & dsQ.Tables("itemdefault").Rows(0).Item(0)
            Dim oleamd1g As New OleDb.OleDbCommand(sqlstring01, oleconQ)
            oleamd1g.ExecuteNonQuery()

            sqlstring01 = "delete from result where rowid=" & dsQ.Tables("itemdefault").Rows(0).Item(0)
            oleamd1g = New OleDb.OleDbCommand(sqlstring01, oleconQ)
            oleamd1g.ExecuteNonQuery()

        End If
        oleadaQ = Nothing
        dsQ = Nothing
        oleconQ.Close()
    End Sub

    ''' <summary>
    ''' Closes with Cancel and writes nothing to either database.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The order matters: LoadListItem queries by ComboBoxGroup.Text and LoadListItemtype by
    ''' ComboBoxItem.Text. With an empty Iname no items load here, and with an empty Tname the type
    ''' is not read, so oldsc keeps whatever the caller set.
    ''' </summary>
    Private Sub EditSaiCheng_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadListGroup()
        If Iname <> "" Then
            LoadListItem()
        End If
        If Tname <> "" Then
            LoadListItemtype()
        End If
    End Sub
    ''' <summary>
    ''' A preset Gname takes precedence; otherwise groups come from allgroupnames split on "#"
    ''' with empty parts skipped, so "#A#B#" yields A and B.
    ''' </summary>
    Private Sub LoadListGroup()
        Dim cclass() As String
        Dim i As Integer
        If Gname <> "" Then
            ComboBoxGroup.Text = Gname
        Else
            cclass = Split(allgroupnames, "#")
            ComboBoxGroup.Items.Clear()
            For i = 0 To UBound(cclass)
                If cclass(i) <> "" Then ComboBoxGroup.Items.Add(cclass(i))
            Next
            ' Selects the first group when any remain; otherwise the box has no text.
            If ComboBoxGroup.Items.Count > 0 Then ComboBoxGroup.Text = ComboBoxGroup.Items(0)
        End If
    End Sub
    ''' <summary>
    ''' Fills ComboBoxItem in one of three ways: a preset Iname is shown as is; with Tname "赛程概述" it
    ''' lists Iname's sub-entries from QN_Sports.mdb; otherwise it lists the group's rows from the
    ''' main database. The last branch runs only when Iname is empty, which on this form happens
    ''' through the group-change handler.
    ''' </summary>
    Private Sub LoadListItem()
        Dim i As Integer
        If Iname <> "" And Tname <> "赛程概述" Then
            ComboBoxItem.Text = Iname
        ElseIf Iname <> "" And Tname = "赛程概述" Then
            Dim PName = System.Windows.Forms.Application.StartupPath & "\QN_Sports.mdb"
            ' When the file is missing the message is shown and the list is not cleared, so the
            ' check below may still select an older entry.
            If Not System.IO.File.Exists(PName) Then
                MsgBox("文件不存在，请重新设置文件路径!", MsgBoxStyle.Critical, "提示")
            Else
                ComboBoxItem.Items.Clear()
                Dim oleconQN As OleDb.OleDbConnection = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & PName)
                Dim dsg4 As DataSet
                dsg4 = New DataSet
                oleconQN.Open()
                Dim oleadapter4 = New OleDb.OleDbDataAdapter("select * from item where item='" & SqlQuote(Iname) & "'", oleconQN)

                oleadapter4.Fill(dsg4, "item")
                oleconQN.Close()
                Dim s As String

                For i = 0 To dsg4.Tables("item").Rows.Count - 1
                    ' Builds "Iname\<third column>", for example "A" and "B" give "A\B", which
                    ' OK_Button_Click and LoadListItemtype later split at the first backslash.
                    s = Iname & "\" + dsg4.Tables("item").Rows(i).Item(2)
                    ComboBoxItem.Items.Add(s)
                Next
                dsg4.Dispose()
                oleadapter4.Dispose()
            End If
            If ComboBoxItem.Items.Count > 0 Then ComboBoxItem.Text = ComboBoxItem.Items(0)
        Else
            ' Reads rows with sc '赛程' in the selected group. A row with a non-empty second column
            ' is listed by its first column; a row with an empty one is expanded into "item\sub"
            ' entries from QN_Sports.mdb. find_itemold records whether Old_itemname appears among
            ' the entries.
            Dim find_itemold As Boolean = False
            ' PName is only used for the inner lookups; the outer connection uses OpenFileName.
            Dim PName = System.Windows.Forms.Application.StartupPath & "\QN_Sports.mdb"
            Dim oleconQN As OleDb.OleDbConnection = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & OpenFileName)
            Dim dsg4 As New DataSet
            oleconQN.Open()
            Dim oleadapter4 = New OleDb.OleDbDataAdapter("select * from item where sc='赛程' and itemgroup='" & SqlQuote(Trim(ComboBoxGroup.Text)) & "'", oleconQN)
            oleadapter4.Fill(dsg4, "item")
            ComboBoxItem.Items.Clear()
            For i = 0 To dsg4.Tables("item").Rows.Count - 1
                If dsg4.Tables("item").Rows(i).Item(1) <> "" Then
                    ComboBoxItem.Items.Add(dsg4.Tables("item").Rows(i).Item(0))
                    If dsg4.Tables("item").Rows(i).Item(0) = Old_itemname Then
                        find_itemold = True
                    End If
                Else
                    ' The file check runs once per row that needs expanding, so a missing file can
                    ' show the message several times.
                    If Not System.IO.File.Exists(PName) Then
                        MsgBox("文件不存在，请重新设置文件路径!", MsgBoxStyle.Critical, "提示")
                    Else
                        Dim oleconQ5 As OleDb.OleDbConnection = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & PName)
                        Dim dsg5 As New DataSet

                        oleconQ5.Open()
                        Dim oleadapter5 = New OleDb.OleDbDataAdapter("select * from item where item='" + SqlQuote(dsg4.Tables("item").Rows(i).Item(0)) + "'", oleconQ5)

                        oleadapter5.Fill(dsg5, "item")
                        oleconQ5.Close()

                        Dim s As String
                        Dim k As Integer
                        For k = 0 To dsg5.Tables("item").Rows.Count - 1
                            s = dsg4.Tables("item").Rows(i).Item(0) + "\" + dsg5.Tables("item").Rows(k).Item(2)
                            ComboBoxItem.Items.Add(s)
                            If s = Old_itemname Then
                                find_itemold = True
                            End If
                        Next
                        dsg5.Dispose()
                        oleadapter5.Dispose()
                    End If
                End If
            Next i
            oleconQN.Close()
            oleconQN = Nothing
            If ComboBoxItem.Items.Count > 0 Then
                ' Old_itemname wins only when it was found and is non-empty; otherwise the first
                ' entry is selected.
                If find_itemold = True And Old_itemname <> "" Then
                    ComboBoxItem.Text = Old_itemname
                Else
                    ComboBoxItem.Text = ComboBoxItem.Items(0)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sets ComboBoxItemType and, unless Tname is preset, reloads oldsc and is_QN for the selected
    ''' item, trying the main database first and QN_Sports.mdb second.
    ''' </summary>
    Private Sub LoadListItemtype()
        Dim sqlstring As String
        Dim dsg As DataSet
        Dim oleadag As OleDb.OleDbDataAdapter
        Dim oleconG As OleDb.OleDbConnection
        Dim oleadaqn As OleDb.OleDbDataAdapter
        Dim dssc As DataSet
        Dim vIndex As Integer
        Dim itemname, newitemname As String
        Dim oleconQN As OleDb.OleDbConnection
        Dim cou As Integer

        Try


            If Tname <> "" And Tname <> "赛程概述" Then
                ' A preset type is only shown; oldsc and is_QN keep their previous values.
                ComboBoxItemType.Text = Tname
            Else

                oleconG = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & OpenFileName)
                dsg = New DataSet
                Dim find_ok As Boolean = False
                oleconG.Open()
                ' Only the first returned row supplies oldsc, so when several rows share the item
                ' and group the query's row order decides.
                oleadag = New OleDb.OleDbDataAdapter("select sc from item where item='" & SqlQuote(ComboBoxItem.Text) & "' and itemgroup='" & SqlQuote(Trim(ComboBoxGroup.Text)) & "'", oleconG)
                oleadag.Fill(dsg, "item")
                ItemSC = ""
                ' Reset before the lookup so a previous QN item's flag does not carry over when
                ' this item is found in the main database.
                is_QN = False
                If dsg.Tables("item").Rows.Count > 0 Then
                    ' A null sc only shows the message, and oldsc keeps its previous value.
                    If IsDBNull(dsg.Tables("item").Rows(0).Item(0)) Then
                        MsgBox("项目赛程属性不存在,请重新添加项目再试!", MsgBoxStyle.Critical, "注意")
                    Else
                        oldsc = dsg.Tables("item").Rows(0).Item(0)
                        Me.ComboBoxItemType.Text = oldsc
                    End If
                Else
                    ' An item missing from the main database is taken as "item\sub" text and split
                    ' as in OK_Button_Click; a text with no backslash makes Strings.Left throw,
                    ' and the Catch below shows its message.
                    vIndex = InStr(ComboBoxItem.Text, "\")
                    Dim PName = System.Windows.Forms.Application.StartupPath & "\QN_Sports.mdb"
                    oleconQN = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & PName)
                    itemname = Strings.Left(ComboBoxItem.Text, vIndex - 1)
                    newitemname = Strings.Right(ComboBoxItem.Text, ComboBoxItem.Text.Length - vIndex)
                    sqlstring = "select * from item where item='" & SqlQuote(itemname) & "' and itemname='" & SqlQuote(newitemname) & "'"
                    oleconQN.Open()
                    oleadaqn = New OleDb.OleDbDataAdapter(sqlstring, oleconQN)
                    dssc = New DataSet
                    oleadaqn.Fill(dssc, "itemqn")
                    oleconQN.Close()
                    cou = dssc.Tables("itemqn").Rows.Count
                    If cou > 0 Then
                        ' The fifth column (index 4) of the QN item row is read as the sc value;
                        ' is_QN becomes True whenever a row is found, even when that value is
                        ' null.
                        If IsDBNull(dssc.Tables("itemqn").Rows(0).Item(4)) Then
                            MsgBox("项目赛程属性不存在,请重新添加项目再试!", MsgBoxStyle.Critical, "提示")
                        Else
                            oldsc = dssc.Tables("itemqn").Rows(0).Item(4)
                            Me.ComboBoxItemType.Text = oldsc
                        End If

                        is_QN = True
                    Else
                        MsgBox("项目赛程属性不存在,请重新添加再试!", MsgBoxStyle.Critical, "提示")
                    End If

                End If
                oleconG.Close()
                ' Cleared so the Finally check skips it; Finally closes only the connections left
                ' open when an exception cut the work short.
                oleconG = Nothing
            End If

        Catch ex As Exception
            ' Any failure, including a missing file or a failed query, shows this same message and
            ' leaves oldsc unchanged.
            MsgBox("项目赛程属性不存在,请重新添加项目再试!", MsgBoxStyle.Critical, "注意")
        Finally
            If oleconG IsNot Nothing Then oleconG.Close()
            If oleconQN IsNot Nothing Then oleconQN.Close()
        End Try
    End Sub

    Private Sub ComboBoxGroup_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxGroup.SelectedIndexChanged
        ' Reloads the items for the new group; with Iname empty this uses the main-database branch
        ' and restores Old_itemname when it is present.
        LoadListItem()
    End Sub

    Private Sub ComboBoxItem_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxItem.SelectedIndexChanged
        ' Reloads the type for the new item, which refreshes oldsc and is_QN before the next OK.
        LoadListItemtype()
    End Sub

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a quoted SQL literal, for example
    ''' "it's" becomes "it''s"; Nothing and DBNull give "".
    ''' </summary>
    Private Shared Function SqlQuote(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Return Replace(CStr(value), "'", "''")
    End Function
End Class
End Namespace
