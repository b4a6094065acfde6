' Builds a printable entry sheet in Grid1 for the event, group and order picked in the three combo
' boxes. gridshow1 first finds the event type, from the entry database named by OpenFileName or
' else from 赛会管理.mdb in the startup folder. It then sets the page header and footer from 配置.ini
' and reads the matching entry rows. If 赛会管理.mdb holds a layout row for the event, the sheet is
' drawn from that row's width, height, template and merge strings; otherwise the event type picks
' one of several fixed layouts. Every layout walks the rows in order: a header block whenever the
' grouping value in column 3 changes, then the entry rows, then spacer rows sized from all_A4_px
' so that groups fill the page.
Namespace drareno
    Partial Public Class ItemCheck
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Takes no arguments. Input comes from the combo boxes and class fields such as
        ''' OpenFileName, Sportifo, all_mpp_itme and all_A4_px, and the sheet is written into Grid1
        ''' and its page setup. All layouts share a few locals: rowIdx tracks the last grid row,
        ''' pgbk the height of the current group block, s_r the height used on the current page, and
        ''' k a per-group row counter that each header resets to 1.
        ''' </summary>
        Private Sub gridshow1()
            Dim mppNumber2 As Integer
            ' Setting Rows to 1 drops every earlier row and keeps only row 0, so each call starts
            ' from an empty sheet; the fixed layouts set Rows to 1 again after choosing their
            ' column count.
            Grid1.Rows = 1
            ' Redraw stays off while hundreds of rows and merges are added, and is switched back
            ' on with a single Refresh once the sheet is built.
            Grid1.AutoRedraw = False
            itemchange = True
            ' GroupName, ItemName and ItemSequence are class fields that every query, title and
            ' lookup below reads. They are trimmed so that stray spaces in a combo box do not
            ' break the equality tests in the SQL.
            GroupName = Trim(ComboBoxGroup.Text)
            ItemName = Trim(ComboBoxItem.Text)

            ItemSequence = Trim(ComboBoxItemType.Text)
            Dim e, i, n As Integer
            Dim key, lag, cmd As String
            ' strim holds the event type found by the lookups below. It starts empty, so if both
            ' lookups fail it matches none of the fixed layouts and only the page header and
            ' footer are set.
            Dim strim As String = ""
            cmd = ""
            i = 0
            ' n has to be 0 here, because key is primed from Rows(n) before any loop has assigned
            ' n.
            n = 0
            TabControl1.SelectTab(0)
            Dim entryNo, item_Name As String
            Dim k As Integer
            Dim item_Nametx, g As String
            Dim OleDbCommand As System.Data.OleDb.OleDbDataAdapter
            Dim oleDbConnection1 As System.Data.OleDb.OleDbConnection
            Dim myDataSet As DataSet
            Dim rowIdx As Integer
            Dim item_f, item_r As String
            Dim connT As System.Data.OleDb.OleDbConnection
            Dim all_xiugai, s_foot, s_head, path As String
            Dim p_r As Integer
            Dim oleDbConnection2 As System.Data.OleDb.OleDbConnection
            Dim jm As Integer
            Dim OleDbCommand1 As System.Data.OleDb.OleDbDataAdapter
            Dim myDataSet1 As DataSet
            Dim path_data1 As String
            Dim s_r, pgbk, q_r, j1 As Integer
            Dim footMerge, widths, footTemplate As String
            Dim footHeights(), widthList() As String
            Dim bodyMerge, bodyRows, bodyTemplate As String
            Dim j2 As Integer
            Dim bodyHeights() As String
            Dim headMerge, headRows, headText, unitId As String
            Dim PosY, PosX As Integer
            Dim headTemplate, lag1, ItemNamet As String
            Dim headHeights() As String
            Dim fg(), nii() As String
            Dim iis As Integer
            Dim sportifoDB2, sportDB As String
            Dim i1 As Integer
            Dim sportifoDB1() As String
            Dim mppNumber As Integer
            Dim hh, c, colCount As Integer
            Dim headLine As String
            Dim all_id() As String

            Try
                ' The entry database is the file in OpenFileName, opened through the Jet 4.0 OLE
                ' DB provider. This one connection serves both the event-type lookup and the entry
                ' query, and it is closed once both are filled.
                oleDbConnection1 = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + OpenFileName)
                myDataSet = New DataSet()
                oleDbConnection1.Open()

                ' Looks up the event type: 项目名称 of the 项目 row whose 项目 matches this event's
                ' entries, limited to the chosen group. OLE DB binds parameters by position, not
                ' by name, so the AddWithValue calls have to stay in the same order as the
                ' question marks.
                OleDbCommand = New System.Data.OleDb.OleDbDataAdapter("Select 项目名称 from 项目, 入场表 where  项目  =  入场表.参赛项名称 and 入场表.参赛项名称  =  ? and 入场表.参赛组别 = ?", oleDbConnection1)
                OleDbCommand.SelectCommand.Parameters.AddWithValue("@item", ItemName)
                OleDbCommand.SelectCommand.Parameters.AddWithValue("@group", GroupName)
                OleDbCommand.Fill(myDataSet, "百分百")
                i = myDataSet.Tables("百分百").Rows.Count

                If i > 0 Then
                    ' When several rows come back, only Rows(0) is read. Assigning the value to a
                    ' String throws on a null field, and that failure ends in the outer Catch.
                    strim = myDataSet.Tables("百分百").Rows(0).Item(0)
                Else
                    ' all_xiugai points at 赛会管理.mdb in the program's startup folder, the same file
                    ' that later supplies the optional layout row.
                    all_xiugai = System.Windows.Forms.Application.StartupPath + "\赛会管理.mdb"
                    ' This fallback runs when the entry database gives no event type. ItemName is
                    ' split at its first "(": "跳远(甲组)" gives "跳远" and "甲组)", and the right part
                    ' keeps the closing bracket. A name without "(" gives the whole name to both.
                    item_f = Split(ItemName, "(")(0)
                    item_r = Microsoft.VisualBasic.Right(ItemName, Len(ItemName) - InStr(ItemName, "(", CompareMethod.Binary))
                    connT = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + all_xiugai)
                    connT.Open()
                    OleDbCommand = New System.Data.OleDb.OleDbDataAdapter("select 项目名称 from 项目 where 项目分настройка= ?  and 组别名称= ?", connT)
                    OleDbCommand.SelectCommand.Parameters.AddWithValue("@itemf", item_f)
                    OleDbCommand.SelectCommand.Parameters.AddWithValue("@itemr", item_r)
                    ' Fill appends to the 百分百 table that is already in myDataSet. The first lookup
                    ' added no rows, so Rows(0) below is the first row of this query.
                    OleDbCommand.Fill(myDataSet, "百分百")
                    i = myDataSet.Tables("百分百").Rows.Count

                    If i > 0 Then
                        strim = myDataSet.Tables("百分百").Rows(0).Item(0)
                    End If
                End If

                ' Clear empties every table in myDataSet but keeps the tables themselves, so the
                ' event-type rows are gone before 预参赛 is added to the same DataSet.
                myDataSet.Clear()

                Dim Pagesetup1 As FlexCell.PageSetup = Grid1.PageSetup

                ' 配置.ini lives in the startup folder. Its section 格式 holds two optional templates:
                ' 预赛名单出场顺序 for the page header and 纸张页脚 for the footer. GetINI is given an empty
                ' default, and an empty result selects the built-in text below.
                path = System.Windows.Forms.Application.StartupPath + "\配置.ini"
                s_head = GetINI("格式", "预赛名单出场顺序", "", path)
                s_foot = GetINI("格式", "纸张页脚", "", path)

                ' Each placeholder in the header template is replaced everywhere it appears with
                ' the current selection, and {不定} becomes a CRLF line break. Example: the template
                ' {组别名称}{不定}{项目顺序}, with ItemName A and ItemSequence 1, gives A, a line break,
                ' then 1.
                If s_head <> "" Then
                    s_head = s_head.Replace("{赛事名称}", GroupName)
                    s_head = s_head.Replace("{组别名称}", ItemName)
                    s_head = s_head.Replace("{项目顺序}", ItemSequence)
                    s_head = s_head.Replace("{不定}", vbCrLf)
                    Pagesetup1.CenterHeader = s_head
                Else
                    ' Without a template, the header is Sportifo, the group, a space, the event
                    ' and order, a space, and the event type, ending with a line break.
                    Pagesetup1.CenterHeader = Sportifo & GroupName & " " & ItemName & ItemSequence & " " & strim & vbCrLf '标题1
                End If
                If s_foot <> "" Then
                    Pagesetup1.CenterFooter = s_foot
                Else
                    ' Default footer text; it is handed to the page setup with its &D, &T, &P and
                    ' &N codes exactly as written.
                    Pagesetup1.CenterFooter = "印制日期:&D&T 第&P页/共&N页"    '脚注
                End If

                ' Reads this event's entries for the chosen group and order. The column indexes
                ' used below are 0 单位序号, 1 单位名称, 2 姓名, 3 参赛项名称 (the grouping key) and 4 参赛编号.
                ' Parameters bind by position, so @item, @group and @sequence have to stay in this
                ' order.
                cmd = "select  入场表.单位序号,入场表.单位名称,入场表.姓名,入场表.参赛项名称,入场表.参赛编号,入场表.参赛项名称,入场表.参赛组别,入场表.成绩 from 入场表 where  入场表.参赛项名称 = ? and  入场表.参赛组别 = ?  and 入场表.项目顺序 = ? order by 入场表.参赛项名称 "
                OleDbCommand = New System.Data.OleDb.OleDbDataAdapter(cmd, oleDbConnection1)
                OleDbCommand.SelectCommand.Parameters.AddWithValue("@item", ItemName)
                OleDbCommand.SelectCommand.Parameters.AddWithValue("@group", GroupName)
                OleDbCommand.SelectCommand.Parameters.AddWithValue("@sequence", ItemSequence)
                OleDbCommand.Fill(myDataSet, "预参赛")
                ' The entry connection closes here; everything after this works only on the filled
                ' DataSet and the layout database.
                oleDbConnection1.Close()

                ' i is the last row index, not the row count. Zero rows give -1 and the message
                ' branch, one row gives 0, and every layout loop runs For n = 0 To i.
                i = myDataSet.Tables("预参赛").Rows.Count - 1
                ' Column 0 is kept at 20 wide in every layout; the data lands in columns 1 and up.
                Me.Grid1.Column(0).Width = 20
                key = ""
                ' key holds the grouping value of the row being written and lag the value of the
                ' row before it. lag starts as 款式, so the first row opens a header unless its
                ' column 3 happens to equal that string.
                lag = "款式"
                rowIdx = 0
                k = 1
                Me.ToolStripProgressBar1.Value = 0
                ' Maximum is set only when there are at least two rows. With exactly one row, i is
                ' 0 and the only Value set inside the loop is 0, which needs no new Maximum.
                If i > 0 Then Me.ToolStripProgressBar1.Maximum = i
                If i < 0 Then
                    ' No entries match this group, event and order. The user is told, and the grid
                    ' keeps only the single row left by the reset above.
                    MsgBox("该项无数据请查询", vbCritical, "系统信息提示")
                    ToolStripProgressBar1.Visible = False
                Else
                    ' 赛会管理.mdb may hold a layout row for the event in its 项目 table. Whether such a
                    ' row exists decides between the template layout and the fixed layouts chosen
                    ' by strim.
                    path_data1 = System.Windows.Forms.Application.StartupPath + "\赛会管理.mdb" '软件所在路径
                    oleDbConnection2 = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + path_data1)
                    myDataSet1 = New DataSet()
                    oleDbConnection2.Open()

                    OleDbCommand1 = New System.Data.OleDb.OleDbDataAdapter("select * from 项目 where 项目名称 = ?", oleDbConnection2)
                    OleDbCommand1.SelectCommand.Parameters.AddWithValue("@item", ItemName)

                    OleDbCommand1.Fill(myDataSet1, "百分百")

                    ' jm counts the layout rows found, and only the first is used. The connection
                    ' can close before the values are read because the rows already sit in
                    ' myDataSet1.
                    jm = myDataSet1.Tables("百分百").Rows.Count
                    oleDbConnection2.Close()
                    ' key is primed with the first row's column 3 before any layout loop starts.
                    ' Because lag still holds 款式, the header test passes on the first pass and
                    ' every layout writes its header before its first entry.
                    key = myDataSet.Tables("预参赛").Rows(n).Item(3)
                    pgbk = 0
                    s_r = 0

                    ' Template layout. The layout row's fields are read by position: 2 widths, 3
                    ' header heights, 4 header text, 5 header merges, 6 body heights, 7 body text,
                    ' 8 body merges, 9 footer heights, 10 footer text, 11 footer merges. A null
                    ' field throws when assigned to a String, and the failure ends in the outer
                    ' Catch.
                    If jm > 0 Then
                        widths = myDataSet1.Tables("百分百").Rows(0).Item(2)
                        headRows = myDataSet1.Tables("百分百").Rows(0).Item(3)
                        headTemplate = myDataSet1.Tables("百分百").Rows(0).Item(4)
                        headMerge = myDataSet1.Tables("百分百").Rows(0).Item(5)
                        bodyRows = myDataSet1.Tables("百分百").Rows(0).Item(6)
                        bodyTemplate = myDataSet1.Tables("百分百").Rows(0).Item(7)
                        bodyMerge = myDataSet1.Tables("百分百").Rows(0).Item(8)
                        Dim footRows As String = myDataSet1.Tables("百分百").Rows(0).Item(9)
                        footTemplate = myDataSet1.Tables("百分百").Rows(0).Item(10)
                        footMerge = myDataSet1.Tables("百分百").Rows(0).Item(11)
                        ' The height and width lists are split on the full-width comma ，, so
                        ' 20，25，25 gives three entries. Empty entries, such as the one after a
                        ' trailing ，, are skipped when rows are added. An empty width entry,
                        ' however, still reaches Int and throws.
                        footHeights = Split(footRows, "，") '分隔符
                        bodyHeights = Split(bodyRows, "，")
                        widthList = Split(widths, "，")
                        ' Grid1 gets one column per width plus column 0, which keeps its 20.
                        ' Example: widths 40，100，60 give Cols = 4, with columns 1 to 3 set to 40,
                        ' 100 and 60. Each width passes through Int and then CShort, so fractions
                        ' are cut down and values above 32767 overflow.
                        Grid1.Cols = widthList.Length + 1
                        Grid1.Rows = 1
                        For k = 0 To UBound(widthList)
                            Grid1.Column(k + 1).Width = CShort(Int(widthList(k)))
                        Next
                        ' PosY always marks the first row of the block just added and goes to
                        ' setGrid1_styles. PosX starts at the row before a header, goes to
                        ' setGrid1mercell, and moves down by j2 (the body rows added) after each
                        ' entry. j1 is the member count for multi-member entries and starts at 1.
                        PosX = 0
                        PosY = 1
                        j2 = 0
                        j1 = 1

                        ' One pass per entry row. A pass may write a header block when the key has
                        ' changed, then one or more body blocks, and then, if the next row's key
                        ' differs, a footer block and a spacer row sized for the page.
                        For n = 0 To i
                            ' headText is reloaded from the raw template on every pass, so each
                            ' header's placeholders are filled from clean text rather than from
                            ' the previous group's result.
                            headText = headTemplate
                            ToolStripProgressBar1.Value = n

                            ' An event counts as multi-member when all_mpp_itme contains its name
                            ' with a full-width comma on each side. With all_mpp_itme = ，跳远，接力，,
                            ' the name 接力 matches but 接力赛 does not. A name at either end of the
                            ' list matches only if the list also begins and ends with ，.
                            If InStr(all_mpp_itme, "，" & ItemName & "，") > 0 Then
                                item_Name = myDataSet.Tables("预参赛").Rows(n).Item(1)
                                ' Column 1 is converted with CInt, so a non-numeric value throws
                                ' into the outer Catch. A non-empty get_all_au result supplies the
                                ' member numbers and names through get_Au_number and get_Au_name.
                                ' An empty result falls back to the row's own columns 0 and 1, as
                                ' for a single entry.
                                ItemNamet = get_all_au(CInt(item_Name), ItemName)
                                If ItemNamet <> "" Then
                                    item_Nametx = get_Au_number(ItemNamet)
                                    item_Name = get_Au_name(ItemNamet)
                                    ' j1 is set only here and is not reset per row. A count set
                                    ' for one entry therefore still applies to later entries that
                                    ' take the fallback path.
                                    j1 = get_mpp_itemnumber(ItemName)
                                Else
                                    ' A null 单位序号 is shown as an empty string, because assigning
                                    ' DBNull straight to a String would throw.
                                    If IsDBNull(myDataSet.Tables("预参赛").Rows(n).Item(0)) Then
                                        item_Nametx = ""
                                    Else
                                        item_Nametx = myDataSet.Tables("预参赛").Rows(n).Item(0)
                                    End If
                                    item_Name = IdToName(item_Name)
                                End If
                            Else
                                If IsDBNull(myDataSet.Tables("预参赛").Rows(n).Item(0)) Then
                                    item_Nametx = ""
                                Else
                                    item_Nametx = myDataSet.Tables("预参赛").Rows(n).Item(0)
                                End If
                                item_Name = IdToName(myDataSet.Tables("预参赛").Rows(n).Item(1))
                            End If
                            ' 姓名 and 参赛编号 are read without a null check, so a null in either
                            ' throws into the outer Catch.
                            g = myDataSet.Tables("预参赛").Rows(n).Item(2)
                            entryNo = myDataSet.Tables("预参赛").Rows(n).Item(4)

                            ' Header block for a new group. It adds one row per non-empty header
                            ' height; pgbk restarts at 0 and sums only those heights, so it
                            ' measures this group alone. PosX is taken before the rows are added,
                            ' and PosY is the first of them.
                            If key <> lag Then
                                headHeights = Split(headRows, "，")
                                PosX = Grid1.Rows - 1
                                PosY = Grid1.Rows
                                pgbk = 0
                                For k = 0 To UBound(headHeights)
                                    If headHeights(k) <> "" Then
                                        Grid1.AddItem("", True)
                                        Grid1.Row(Grid1.Rows - 1).Height = CShort(Int(headHeights(k)))
                                        pgbk = pgbk + Int(headHeights(k))
                                    End If
                                Next

                                ' Every occurrence of each placeholder is replaced. Placeholders
                                ' missing from the template are simply not found, so a template
                                ' may use any subset of them.
                                headText = Replace(headText, "{赛事名称}", Sportifo)
                                headText = Replace(headText, "{组别名称}", GroupName)
                                headText = Replace(headText, "{项目名称}", ItemName)
                                headText = Replace(headText, "{项目顺序}", ItemSequence)
                                ' The key is split at its first -. For key 1-09:30, Left takes
                                ' InStr − 1 = 1 character, so {不定} gets 1, and Right takes 7 − 2 =
                                ' 5 characters, so {时间} gets 09:30.
                                headText = Replace(headText, "{不定}", Microsoft.VisualBasic.Left(key, InStr(key, "-") - 1))
                                headText = Replace(headText, "{时间}", Microsoft.VisualBasic.Right(key, key.Length - InStr(key, "-")))
                                headText = Replace(headText, "{赛制}", recourd.get_recours(ItemName, GroupName, ItemSequence))

                                ' A failure while styling or merging is caught here, so a bad
                                ' template shows a message and the loop carries on with the next
                                ' rows.
                                Try
                                    setGrid1_styles(PosY, headText)
                                    setGrid1mercell(PosX, headMerge)
                                Catch ex As Exception
                                    MsgBox("输出表头有误", vbCritical, "系统信息提示")
                                End Try

                                ' k restarts at 1 for the new group, and each entry written below
                                ' adds one.
                                k = 1
                            End If

                            ' Multi-member entry: when j1 > 1 and the name list contains 、, the
                            ' entry is spread over j1 body blocks, one per member. Example:
                            ' item_Name A、B and item_Nametx 1、2 with j1 = 3 give blocks for A with
                            ' 1, B with 2, and a third block whose name placeholders are emptied.
                            If j1 > 1 And InStr(item_Name, "、") > 0 Then
                                fg = Split(item_Name, "、")
                                nii = Split(item_Nametx, "、")
                                For iis = 0 To j1 - 1
                                    PosY = Grid1.Rows
                                    j2 = 0
                                    ' One row per non-empty body height. j2 counts these rows so
                                    ' that PosX can move past the block afterwards, and each
                                    ' height is also added to pgbk.
                                    For k = 0 To UBound(bodyHeights)
                                        If bodyHeights(k) <> "" Then
                                            Grid1.AddItem("", True)
                                            j2 = j2 + 1
                                            Grid1.Row(Grid1.Rows - 1).Height = CShort(Int(bodyHeights(k)))
                                            pgbk = pgbk + Int(bodyHeights(k))
                                        End If
                                    Next

                                    lag1 = bodyTemplate

                                    ' {单位序号} takes this member's entry from fg, which is split
                                    ' from item_Name. {人名} and {单位名称} take the entry from nii,
                                    ' which is split from item_Nametx.
                                    If fg.Length > iis Then
                                        lag1 = Replace(lag1, "{人名}", nii(iis))
                                        lag1 = Replace(lag1, "{单位名称}", nii(iis))
                                        lag1 = Replace(lag1, "{单位序号}", fg(iis))
                                    Else
                                        lag1 = Replace(lag1, "{人名}", "")
                                        lag1 = Replace(lag1, "{单位名称}", "")
                                        lag1 = Replace(lag1, "{单位序号}", "")
                                    End If

                                    ' Fields shared by all members: {成绩}, {裁判签名} and {姓名} all take
                                    ' column 2 (姓名), and {单位电话} takes 参赛编号.
                                    lag1 = Replace(lag1, "{成绩}", g)
                                    lag1 = Replace(lag1, "{裁判签名}", g)
                                    lag1 = Replace(lag1, "{姓名}", g)
                                    lag1 = Replace(lag1, "{单位电话}", entryNo)
                                    lag1 = Replace(lag1, "{单位电话}", entryNo)

                                    ' {招募A组人名} expands to each number in item_Nametx, followed by
                                    ' 款式 and the name from NumToName, each closed by 、; a
                                    ' NumToName failure leaves that name empty. The extra 、 and
                                    ' the removal of 、、 strip the last separator: 1款式X、2款式Y、
                                    ' becomes 1款式X、2款式Y、、 and then 1款式X、2款式Y.
                                    If InStr(lag1, "{招募A组人名}") > 0 Then
                                        sportDB = ""
                                        sportifoDB1 = Split(item_Nametx, "、")
                                        For i1 = 0 To UBound(sportifoDB1)
                                            Try
                                                sportifoDB2 = NumToName(sportifoDB1(i1))
                                            Catch ex As Exception
                                                sportifoDB2 = ""
                                            End Try
                                            sportDB = sportDB & sportifoDB1(i1) & "款式" & sportifoDB2 & "、"
                                        Next
                                        sportDB = sportDB + "、"
                                        sportDB = Replace(sportDB, "、、", "")
                                        lag1 = Replace(lag1, "{招募A组人名}", sportDB)
                                    End If

                                    ' {招募B组人名} lists only the names. The same trailing-、 step also
                                    ' removes the separators around an empty name: the names X,
                                    ' empty and Y give X、、Y、、, which becomes XY.
                                    If InStr(lag1, "{招募B组人名}") > 0 Then
                                        sportDB = ""
                                        sportifoDB1 = Split(item_Nametx, "、")
                                        For i1 = 0 To UBound(sportifoDB1)
                                            Try
                                                sportifoDB2 = NumToName(sportifoDB1(i1))
                                            Catch ex As Exception
                                                sportifoDB2 = ""
                                            End Try
                                            sportDB = sportDB & sportifoDB2 & "、"
                                        Next
                                        sportDB = sportDB + "、"
                                        sportDB = Replace(sportDB, "、、", "")
                                        lag1 = Replace(lag1, "{招募B组人名}", sportDB)
                                    End If

                                    Try
                                        setGrid1_styles(PosY, lag1)
                                        setGrid1mercell(PosX, bodyMerge)
                                    Catch ex As Exception
                                        MsgBox("输出表头有误", vbCritical, "系统信息提示")
                                    End Try

                                    ' Worked example: one existing row, a two-row header and
                                    ' one-row bodies. The first body gets PosY 3 and PosX 0, the
                                    ' second gets PosY 4 and PosX 1, because PosX advances by j2
                                    ' while PosY follows Grid1.Rows.
                                    PosX = PosX + j2
                                    rowIdx = rowIdx + 1
                                    k = k + 1
                                Next iis

                                ' After the loop, iis equals j1, so columns 3 to Cols − 1 are
                                ' merged over the last j1 grid rows. With one-row body blocks,
                                ' those are exactly this entry's member rows.
                                For e = 3 To Grid1.Cols - 1
                                    Grid1.Range(Grid1.Rows - iis, e, Grid1.Rows - 1, e).Merge()
                                Next
                            Else
                                ' Single entry: one body block. {人名} and {单位名称} take 单位序号, and
                                ' {单位序号} takes the name looked up for 单位名称.
                                PosY = Grid1.Rows
                                j2 = 0
                                For k = 0 To UBound(bodyHeights)
                                    If bodyHeights(k) <> "" Then
                                        Grid1.AddItem("", True)
                                        j2 = j2 + 1
                                        Grid1.Row(Grid1.Rows - 1).Height = CShort(Int(bodyHeights(k)))
                                        pgbk = pgbk + Int(bodyHeights(k))
                                    End If
                                Next
                                lag1 = bodyTemplate
                                lag1 = Replace(lag1, "{人名}", item_Nametx)
                                lag1 = Replace(lag1, "{单位名称}", item_Nametx)
                                lag1 = Replace(lag1, "{单位序号}", item_Name)
                                lag1 = Replace(lag1, "{成绩}", g)
                                lag1 = Replace(lag1, "{裁判签名}", g)
                                lag1 = Replace(lag1, "{姓名}", g)
                                lag1 = Replace(lag1, "{单位电话}", entryNo)
                                lag1 = Replace(lag1, "{单位电话}", entryNo)

                                If InStr(lag1, "{招募A组人名}") > 0 Then
                                    sportDB = ""
                                    sportifoDB1 = Split(item_Nametx, "、")
                                    For i1 = 0 To UBound(sportifoDB1)
                                        Try
                                            sportifoDB2 = NumToName(sportifoDB1(i1))
                                        Catch ex As Exception
                                            sportifoDB2 = ""
                                        End Try
                                        sportDB = sportDB & sportifoDB1(i1) & "款式" & sportifoDB2 & "、"
                                    Next
                                    sportDB = sportDB + "、"
                                    sportDB = Replace(sportDB, "、、", "")
                                    lag1 = Replace(lag1, "{招募A组人名}", sportDB)
                                End If

                                If InStr(lag1, "{招募B组人名}") > 0 Then
                                    sportDB = ""
                                    sportifoDB1 = Split(item_Nametx, "、")
                                    For i1 = 0 To UBound(sportifoDB1)
                                        Try
                                            sportifoDB2 = NumToName(sportifoDB1(i1))
                                        Catch ex As Exception
                                            sportifoDB2 = ""
                                        End Try
                                        sportDB = sportDB & sportifoDB2 & "、"
                                    Next
                                    sportDB = sportDB + "、"
                                    sportDB = Replace(sportDB, "、、", "")
                                    lag1 = Replace(lag1, "{招募B组人名}", sportDB)
                                End If

                                Try
                                    setGrid1_styles(PosY, lag1)
                                    setGrid1mercell(PosX, bodyMerge)
                                Catch ex As Exception
                                    MsgBox("输出表头有误", vbCritical, "系统信息提示")
                                End Try
                                PosX = PosX + j2
                                rowIdx = rowIdx + 1
                                k = k + 1
                            End If

                            ' lag takes the current key and key moves on to the next row's, so the
                            ' header test on the next pass and the footer test here compare
                            ' neighbouring rows. On the last row, key keeps its value and no
                            ' footer is written here; the closing footer follows the loop.
                            lag = key '标题处理
                            If n + 1 <= i Then
                                key = myDataSet.Tables("预参赛").Rows(n + 1).Item(3)

                                ' The group ends before the next row. Footer rows are added from
                                ' the non-empty footer heights, and those heights are added to
                                ' pgbk.
                                If key <> lag Then
                                    PosY = Grid1.Rows
                                    For k = 0 To UBound(footHeights)
                                        If footHeights(k) <> "" Then
                                            Grid1.AddItem("", True)
                                            Grid1.Row(Grid1.Rows - 1).Height = CShort(Int(footHeights(k)))
                                            pgbk = pgbk + Int(footHeights(k))
                                        End If
                                    Next

                                    Try
                                        setGrid1_styles(PosY, footTemplate)
                                        ' The footer merge position is PosX − j2, which is PosX as
                                        ' it stood before the last body block moved it.
                                        setGrid1mercell(PosX - j2, footMerge)
                                    Catch ex As Exception
                                        MsgBox("输出表头有误", vbCritical, "系统信息提示")
                                    End Try

                                    ' Spacing after a group. pgbk (the group's height plus 25) is
                                    ' what one group occupies. q_r is how many such groups fit in
                                    ' all_A4_px, and p_r spreads the leftover space over the gaps
                                    ' between them. The extra 25 also keeps pgbk above zero for
                                    ' the division. Example: all_A4_px 1000 and pgbk 300 give q_r
                                    ' 3 and p_r (1000 − 900) \ 2 = 50.
                                    pgbk = pgbk + 25
                                    s_r = s_r + pgbk
                                    q_r = all_A4_px \ pgbk

                                    If q_r > 1 Then
                                        p_r = (all_A4_px - pgbk * q_r) \ (q_r - 1)

                                        ' If another group of the same height still fits under
                                        ' s_r, a pg row 25 + p_r high is added and counted;
                                        ' otherwise s_r restarts at 0 and a plain 25-high row is
                                        ' added. Continuing the example, s_r is 300, the test is
                                        ' 600 ≤ 1000, the spacer is 75 high, and s_r becomes 375.
                                        If s_r + pgbk <= all_A4_px Then
                                            Grid1.AddItem("pg", True)
                                            rowIdx = rowIdx + 1
                                            Grid1.Row(Grid1.Rows - 1).Height = CShort(25 + p_r)
                                            s_r = s_r + 25 + p_r
                                        Else
                                            s_r = 0
                                            Grid1.AddItem("", True)
                                            rowIdx = rowIdx + 1
                                            Grid1.Row(Grid1.Rows - 1).Height = 25
                                        End If
                                    Else
                                        ' A q_r of 1 or 0 means at most one group fits, so the
                                        ' spacer gets 25 plus the whole remainder and s_r
                                        ' restarts. Examples with all_A4_px 1000: pgbk 600 gives
                                        ' q_r 1 and a spacer of 425; pgbk 1200 gives q_r 0, p_r
                                        ' 1000 and a spacer of 1025.
                                        p_r = all_A4_px - pgbk * q_r
                                        s_r = 0
                                        Grid1.AddItem("", True)
                                        Grid1.Row(Grid1.Rows - 1).Height = CShort(25 + p_r)
                                    End If

                                    ' The spacer row is centred and merged across columns 1 to
                                    ' Cols − 1, so its pg text, when present, spans the whole
                                    ' sheet.
                                    Grid1.Cell(Grid1.Rows - 1, 1).Alignment = FlexCell.AlignmentEnum.CenterGeneral
                                    Grid1.Range(Grid1.Rows - 1, 1, Grid1.Rows - 1, Grid1.Cols - 1).Merge()
                                    k = 1
                                End If
                            End If
                        Next n

                        ' Closing footer for the last group. It is written after the loop because
                        ' the footer inside the loop fires only when the next row's key differs.
                        PosY = Grid1.Rows
                        For k = 0 To UBound(footHeights)
                            If footHeights(k) <> "" Then
                                Grid1.AddItem("", True)
                                Grid1.Row(Grid1.Rows - 1).Height = CShort(Int(footHeights(k)))
                                pgbk = pgbk + Int(footHeights(k))
                                s_r = s_r + Int(footHeights(k))
                            End If
                        Next

                        Try
                            setGrid1_styles(PosY, footTemplate)
                            setGrid1mercell(PosX - j2, footMerge)
                        Catch ex As Exception
                            MsgBox("输出表头有误", vbCritical, "系统信息提示")
                        End Try

                    ElseIf strim = "团体" Then

                        ' 团体 layout, used when there is no layout row: six columns after column 0
                        ' with fixed widths. In this layout and every fixed layout below, each
                        ' AddItem is followed by rowIdx + 1. rowIdx therefore stays equal to
                        ' Grid1.Rows − 1, and the Cell, Row and Range calls address the row just
                        ' added.
                        Grid1.Cols = 7
                        Grid1.Rows = 1
                        Grid1.Row(0).Height = 20
                        Grid1.Column(1).Width = 70
                        Grid1.Column(2).Width = 70
                        Grid1.Column(3).Width = 140
                        Grid1.Column(4).Width = 70
                        Grid1.Column(5).Width = 180
                        Grid1.Column(6).Width = 60
                        ' mppNumber is the member count for multi-member entries. It starts at 1
                        ' and changes only when get_all_au returns a value, so it carries over to
                        ' later rows.
                        mppNumber = 1
                        For n = 0 To i
                            Me.ToolStripProgressBar1.Value = n

                            If InStr(all_mpp_itme, "，" & ItemName & "，") > 0 Then
                                unitId = myDataSet.Tables("预参赛").Rows(n).Item(1)
                                ItemNamet = get_all_au(CInt(unitId), ItemName)
                                If ItemNamet <> "" Then
                                    item_Nametx = get_Au_number(ItemNamet)
                                    item_Name = get_Au_name(ItemNamet)
                                    mppNumber = get_mpp_itemnumber(ItemName)
                                Else
                                    If IsDBNull(myDataSet.Tables("预参赛").Rows(n).Item(0)) Then
                                        item_Nametx = ""
                                    Else
                                        item_Nametx = myDataSet.Tables("预参赛").Rows(n).Item(0)
                                    End If
                                    item_Name = IdToName(unitId)
                                End If
                            Else
                                If IsDBNull(myDataSet.Tables("预参赛").Rows(n).Item(0)) Then
                                    item_Nametx = ""
                                Else
                                    item_Nametx = myDataSet.Tables("预参赛").Rows(n).Item(0)
                                End If
                                item_Name = IdToName(myDataSet.Tables("预参赛").Rows(n).Item(1))
                            End If

                            g = myDataSet.Tables("预参赛").Rows(n).Item(2)
                            entryNo = myDataSet.Tables("预参赛").Rows(n).Item(4)

                            ' Header block: a bold, wrapping title row 75 high with the start time
                            ' from gettimestar; a 25-high line with the format from get_recours
                            ' and the key split at its first -; and a bordered 20-high heading
                            ' row. pgbk starts at 75 and reaches 120, which is then added to s_r.
                            If key <> lag Then
                                Grid1.AddItem(Sportifo & GroupName & ItemName & ItemSequence & "（出场顺序）" & gettimestar(ItemName, GroupName, ItemSequence), True)
                                rowIdx = rowIdx + 1
                                Grid1.Cell(rowIdx, 1).Alignment = FlexCell.AlignmentEnum.CenterGeneral
                                Grid1.Cell(rowIdx, 1).WrapText = True
                                Grid1.Range(rowIdx, 1, rowIdx, 6).Merge()
                                Grid1.Cell(rowIdx, 1).FontBold = True
                                Grid1.Cell(rowIdx, 1).FontSize = 12
                                Grid1.Row(rowIdx).Height = 75
                                pgbk = 75
                                Grid1.AddItem("(" & GroupName & ItemName & ItemSequence & " " & recourd.get_recours(ItemName, GroupName, ItemSequence) & "   出场顺序:" & Microsoft.VisualBasic.Left(key, InStr(key, "-") - 1) & "  " & Microsoft.VisualBasic.Right(key, key.Length - InStr(key, "-")) & "）", True)
                                rowIdx = rowIdx + 1
                                Grid1.Cell(rowIdx, 1).Alignment = FlexCell.AlignmentEnum.CenterGeneral
                                Grid1.Range(rowIdx, 1, rowIdx, 6).Merge()
                                Grid1.Cell(rowIdx, 1).FontSize = 12
                                Grid1.Row(rowIdx).Height = 25
                                pgbk = pgbk + 25
                                ' The heading has five tab-separated labels. Borders, bold and
                                ' centring are applied to columns 1 to 6 of this row.
                                Grid1.AddItem("小项代码" + vbTab + "小项名称" + vbTab + "单位名称" + vbTab + "人员名称" + vbTab + "总成绩", True)
                                rowIdx = rowIdx + 1
                                Grid1.Row(rowIdx).Height = 20
                                pgbk = pgbk + 20
                                s_r = s_r + pgbk

                                Grid1.Range(rowIdx, 1, rowIdx, 6).SelectCells()
                                Grid1.Selection.Borders(FlexCell.EdgeEnum.Left) = FlexCell.LineStyleEnum.Thin
                                Grid1.Selection.Borders(FlexCell.EdgeEnum.Top) = FlexCell.LineStyleEnum.Thin
                                Grid1.Selection.Borders(FlexCell.EdgeEnum.Right) = FlexCell.LineStyleEnum.Thin
                                Grid1.Selection.Borders(FlexCell.EdgeEnum.Bottom) = FlexCell.LineStyleEnum.Thin
                                Grid1.Selection.Borders(FlexCell.EdgeEnum.InsideHorizontal) = FlexCell.LineStyleEnum.Thin
                                Grid1.Selection.Borders(FlexCell.EdgeEnum.InsideVertical) = FlexCell.LineStyleEnum.Thin
                                Grid1.Range(rowIdx, 1, rowIdx, 6).FontBold = True
                                Grid1.Range(rowIdx, 1, rowIdx, 6).Alignment = FlexCell.AlignmentEnum.CenterGeneral
                                k = 1
                            End If

                            ' Multi-member entry: one bordered row 20 high per member, up to
                            ' mppNumber; members beyond the split lists get an empty row. Each row
                            ' shows the number from item_Nametx, the name from item_Name, then 姓名
                            ' and 参赛编号.
                            If mppNumber > 1 And InStr(item_Name, "、") > 0 Then
                                fg = Split(item_Name, "、")
                                nii = Split(item_Nametx, "、")
                                For hh = 0 To mppNumber - 1
                                    If fg.Length > hh Then
                                        Grid1.AddItem(nii(hh) & vbTab & fg(hh) & vbTab & g & vbTab & entryNo, True)
                                    Else
                                        Grid1.AddItem("", True)
                                    End If

                                    rowIdx = rowIdx + 1
                                    Grid1.Range(rowIdx, 1, rowIdx, 6).SelectCells()
                                    Grid1.Selection.Alignment = FlexCell.AlignmentEnum.CenterGeneral
                                    Grid1.Selection.Borders(FlexCell.EdgeEnum.Left) = FlexCell.LineStyleEnum.Thin
                                    Grid1.Selection.Borders(FlexCell.EdgeEnum.Top) = FlexCell.LineStyleEnum.Thin
                                    Grid1.Selection.Borders(FlexCell.EdgeEnum.Right) = FlexCell.LineStyleEnum.Thin
                                    Grid1.Selection.Borders(FlexCell.EdgeEnum.Bottom) = FlexCell.LineStyleEnum.Thin
                                    Grid1.Selection.Borders(FlexCell.EdgeEnum.InsideHorizontal) = FlexCell.LineStyleEnum.Thin
                                    Grid1.Selection.Borders(FlexCell.EdgeEnum.InsideVertical) = FlexCell.LineStyleEnum.Thin
                                    Grid1.Row(rowIdx).Height = 20
                                    pgbk = pgbk + 20
                                    s_r = s_r + 20
                                Next hh
                                ' hh ends the loop at mppNumber, so rows rowIdx − hh + 1 to rowIdx
                                ' are this entry's rows, and columns 3 to 6 are merged down them.
                                ' Example: mppNumber 3 and rowIdx 10 merge rows 8 to 10.
                                For e = 3 To Grid1.Cols - 1
                                    Grid1.Range(rowIdx - hh + 1, e, rowIdx, e).Merge()
                                Next
                            Else
                                ' Single entry: one bordered row 25 high with 单位序号, the name from
                                ' IdToName, 姓名 and 参赛编号.
                                Grid1.AddItem(item_Nametx & vbTab & item_Name & vbTab & g & vbTab & entryNo, True)
                                rowIdx = rowIdx + 1
                                Grid1.Range(rowIdx, 1, rowIdx, 6).SelectCells()
                                Grid1.Selection.Alignment = FlexCell.AlignmentEnum.CenterGeneral
                                Grid1.Selection.Borders(FlexCell.EdgeEnum.Left) = FlexCell.LineStyleEnum.Thin
                                Grid1.Selection.Borders(FlexCell.EdgeEnum.Top) = FlexCell.LineStyleEnum.Thin
                                Grid1.Selection.Borders(FlexCell.EdgeEnum.Right) = FlexCell.LineStyleEnum.Thin
                                Grid1.Selection.Borders(FlexCell.EdgeEnum.Bottom) = FlexCell.LineStyleEnum.Thin
                                Grid1.Selection.Borders(FlexCell.EdgeEnum.InsideHorizontal) = FlexCell.LineStyleEnum.Thin
                                Grid1.Selection.Borders(FlexCell.EdgeEnum.InsideVertical) = FlexCell.LineStyleEnum.Thin
                                Grid1.Row(rowIdx).Height = 25
                                pgbk = pgbk + 25
                                s_r = s_r + 25
                            End If
                            k = k + 1
                            lag = key '标题处理
                            If n + 1 <= i Then
                                key = myDataSet.Tables("预参赛").Rows(n + 1).Item(3)

                                ' Group break: a merged pg row 25 high is counted once in s_r and
                                ' twice in pgbk. The page spacer is then worked out with the same
                                ' q_r and p_r rule as the template layout.
                                If key <> lag Then
                                    Grid1.AddItem("pg", True)
                                    rowIdx = rowIdx + 1
                                    Grid1.Range(rowIdx, 1, rowIdx, 6).SelectCells()
                                    Grid1.Range(rowIdx, 1, rowIdx, 6).Merge()
                                    Grid1.Row(rowIdx).Height = 25
                                    pgbk = pgbk + 25
                                    pgbk = pgbk + 25
                                    s_r = s_r + 25

                                    q_r = all_A4_px \ pgbk
                                    If q_r > 1 Then
                                        p_r = (all_A4_px - pgbk * q_r) \ (q_r - 1)

                                        If s_r + pgbk <= all_A4_px Then
                                            Grid1.AddItem("pg", True)
                                            rowIdx = rowIdx + 1
                                            Grid1.Row(rowIdx).Height = CShort(25 + p_r)
                                            s_r = s_r + p_r + 25
                                        Else
                                            s_r = 0
                                            Grid1.AddItem("", True)
                                            rowIdx = rowIdx + 1
                                            Grid1.Row(rowIdx).Height = 25
                                        End If
                                    Else
                                        p_r = all_A4_px - pgbk * q_r
                                        s_r = 0
                                        Grid1.AddItem("", True)
                                        rowIdx = rowIdx + 1
                                        Grid1.Row(rowIdx).Height = CShort(25 + p_r)
                                    End If

                                    Grid1.Cell(rowIdx, 1).Alignment = FlexCell.AlignmentEnum.CenterGeneral
                                    Grid1.Range(rowIdx, 1, rowIdx, 6).Merge()
                                    k = 1
                                End If
                            End If
                        Next n
                        ' A final pg row 25 high, merged across the sheet, closes the last group;
                        ' the selection then spans from rowIdx − k down to that row.
                        Grid1.AddItem("pg", True)
                        rowIdx = rowIdx + 1
                        Grid1.Row(rowIdx).Height = 25
                        Grid1.Range(rowIdx - k, 1, rowIdx, 6).SelectCells()
                        Grid1.Range(rowIdx, 1, rowIdx, 6).Merge()

                    ElseIf strim = "田赛" Or strim = "远度" Then

                        ' 田赛 and 远度 layout. colCount from ts_numForm sets the number of score
                        ' columns, and a name containing 三次 triples all but one of them: 4 becomes
                        ' (4 − 1) × 3 + 1 = 10. Cols = 6 + colCount gives column 0, fixed columns
                        ' 1 to 4, colCount − 1 score columns from column 5, then two last columns
                        ' 30 and 40 wide.
                        colCount = ts_numForm(ItemName)
                        If InStr(ItemName, "三次") > 0 Then colCount = (colCount - 1) * 3 + 1
                        Grid1.Cols = 6 + colCount
                        Grid1.Rows = 1
                        Grid1.Row(0).Height = 20
                        Grid1.Column(1).Width = 40
                        Grid1.Column(2).Width = 70
                        Grid1.Column(3).Width = 110
                        Grid1.Column(4).Width = 30
                        ' The score columns share 280 equally, rounded down: colCount 10 gives
                        ' nine columns of Int(280 / 9) = 31. With a colCount of 1 or less, the
                        ' loop does not run and no division happens.
                        For c = 1 To colCount - 1
                            Grid1.Column(c + 4).Width = CShort(Int(280 / (colCount - 1)))
                        Next
                        Grid1.Column(Grid1.Cols - 1).Width = 40
                        Grid1.Column(Grid1.Cols - 2).Width = 30

                        For n = 0 To i
                            Me.ToolStripProgressBar1.Value = n

                            If InStr(all_mpp_itme, "，" & ItemName & "，") > 0 Then
                                unitId = myDataSet.Tables("预参赛").Rows(n).Item(1)
                                ItemNamet = get_all_au(CInt(unitId), ItemName)
                                If ItemNamet <> "" Then
                                    item_Nametx = get_Au_number(ItemNamet)
                                    item_Name = get_Au_name(ItemNamet)
                                    mppNumber2 = get_mpp_itemnumber(ItemName)
                                Else
                                    If IsDBNull(myDataSet.Tables("预参赛").Rows(n).Item(0)) Then
                                        item_Nametx = ""
                                    Else
                                        item_Nametx = myDataSet.Tables("预参赛").Rows(n).Item(0)
                                    End If
                                    item_Name = IdToName(unitId)
                                End If
                            Else
                                If IsDBNull(myDataSet.Tables("预参赛").Rows(n).Item(0)) Then
                                    item_Nametx = ""
                                Else
                                    item_Nametx = myDataSet.Tables("预参赛").Rows(n).Item(0)
                                End If
                                item_Name = IdToName(myDataSet.Tables("预参赛").Rows(n).Item(1))
                            End If

                            g = myDataSet.Tables("预参赛").Rows(n).Item(2)
                            entryNo = myDataSet.Tables("预参赛").Rows(n).Item(4)

                            If key <> lag Then
                                Grid1.AddItem(Sportifo & GroupName & ItemName & ItemSequence & "（出场顺序）" & gettimestar(ItemName, GroupName, ItemSequence), True)
                                rowIdx = rowIdx + 1
                                Grid1.Cell(rowIdx, 1).Alignment = FlexCell.AlignmentEnum.CenterGeneral
                                Grid1.Cell(rowIdx, 1).WrapText = True
                                Grid1.Range(rowIdx, 1, rowIdx, Grid1.Cols - 1).Merge()
                                Grid1.Cell(rowIdx, 1).FontBold = True
                                Grid1.Cell(rowIdx, 1).FontSize = 12
                                Grid1.Row(rowIdx).Height = 100
                                pgbk = 100
                                Grid1.AddItem("(" & GroupName & ItemName & ItemSequence & " " & recourd.get_recours(ItemName, GroupName, ItemSequence) & "   出场顺序:" & Microsoft.VisualBasic.Left(key, InStr(key, "-") - 1) & "  " & Microsoft.VisualBasic.Right(key, key.Length - InStr(key, "-")) & "）", True)
                                rowIdx = rowIdx + 1
                                Grid1.Cell(rowIdx, 1).Alignment = FlexCell.AlignmentEnum.CenterGeneral
                                Grid1.Range(rowIdx, 1, rowIdx, Grid1.Cols - 1).Merge()
                                Grid1.Cell(rowIdx, 1).FontSize = 12
                                Grid1.Row(rowIdx).Height = 25
                                pgbk = pgbk + 25

                                ' First heading row: five labels, colCount − 1 empty fields, then
                                ' 名次. That makes 5 + colCount fields, the same as the number of
                                ' columns after column 0, which puts 名次 in the last column and 成绩
                                ' over column 5, the first score column.
                                headLine = "序号" & vbTab & "单位名称" & vbTab & "姓名" & vbTab & "编号" & vbTab & "成绩"
                                For c = 1 To colCount - 1
                                    headLine = headLine & vbTab
                                Next
                                headLine = headLine & vbTab & "名次"
                                Grid1.AddItem(headLine, True)
                                rowIdx = rowIdx + 1
                                Grid1.Row(rowIdx).Height = 20
                                pgbk = pgbk + 20
                                Grid1.Cell(rowIdx, 4).WrapText = True

                                ' Second heading row: four empty fields, the round numbers 1 to
                                ' colCount − 1 over the score columns, then 总分 in column Cols − 2.
                                ' For 三次 events, the numbers are left out and only the separators
                                ' remain.
                                headLine = vbTab & vbTab & vbTab
                                For c = 1 To colCount - 1
                                    headLine = headLine & vbTab
                                    If InStr(ItemName, "三次") < 1 Then headLine = headLine & c
                                Next
                                headLine = headLine & vbTab & "总分"
                                Grid1.AddItem(headLine, True)
                                rowIdx = rowIdx + 1
                                Grid1.Row(rowIdx).Height = 20
                                pgbk = pgbk + 20

                                ' 三次 events get a third heading row with 轮次 at the start of each
                                ' group of three score columns. The merges in this loop act on the
                                ' second heading row, added just before: c = 1 joins columns 5 to
                                ' 7, c = 2 joins 8 to 10. With colCount 10, CInt(9 / 3) gives
                                ' three groups.
                                If InStr(ItemName, "三次") > 0 Then
                                    headLine = vbTab & vbTab & vbTab
                                    For c = 1 To CInt((colCount - 1) / 3)
                                        headLine = headLine & vbTab & "轮次" & vbTab & vbTab
                                        Grid1.Range(rowIdx, 2 + c * 3, rowIdx, 4 + c * 3).Merge()
                                    Next
                                    Grid1.AddItem(headLine, True)
                                    rowIdx = rowIdx + 1
                                    Grid1.Row(rowIdx).Height = 20
                                    pgbk = pgbk + 20
                                    ' Three-row heading: columns 1 to 4 and the last column are
                                    ' merged down all three rows. The first row is merged across
                                    ' columns 5 to Cols − 2, and column Cols − 2 is merged down
                                    ' the lower two rows so that 总分 spans them. The block is then
                                    ' selected so the borders below cover it.
                                    Grid1.Range(rowIdx - 2, 1, rowIdx, Grid1.Cols - 1).FontBold = True
                                    Grid1.Range(rowIdx - 2, 1, rowIdx, Grid1.Cols - 1).Alignment = FlexCell.AlignmentEnum.CenterGeneral
                                    Grid1.Range(rowIdx - 2, 1, rowIdx, 1).Merge()
                                    Grid1.Range(rowIdx - 2, 2, rowIdx, 2).Merge()
                                    Grid1.Range(rowIdx - 2, 3, rowIdx, 3).Merge()
                                    Grid1.Range(rowIdx - 2, 4, rowIdx, 4).Merge()
                                    Grid1.Range(rowIdx - 2, Grid1.Cols - 1, rowIdx, Grid1.Cols - 1).Merge()
                                    Grid1.Range(rowIdx - 2, 5, rowIdx - 2, Grid1.Cols - 2).Merge()
                                    Grid1.Range(rowIdx - 1, Grid1.Cols - 2, rowIdx, Grid1.Cols - 2).Merge()
                                    Grid1.Range(rowIdx - 2, 1, rowIdx, Grid1.Cols - 1).SelectCells()
                                Else
                                    ' Two-row heading: the same merges over two rows. 成绩 spans
                                    ' columns 5 to Cols − 2 on the first row, and 总分 stays on its
                                    ' own cell in the second row.
                                    Grid1.Range(rowIdx - 1, 1, rowIdx, Grid1.Cols - 1).FontBold = True
                                    Grid1.Range(rowIdx - 1, 1, rowIdx, Grid1.Cols - 1).Alignment = FlexCell.AlignmentEnum.CenterGeneral
                                    Grid1.Range(rowIdx - 1, 1, rowIdx, 1).Merge()
                                    Grid1.Range(rowIdx - 1, 2, rowIdx, 2).Merge()
                                    Grid1.Range(rowIdx - 1, 3, rowIdx, 3).Merge()
                                    Grid1.Range(rowIdx - 1, 4, rowIdx, 4).Merge()
                                    Grid1.Range(rowIdx - 1, Grid1.Cols - 1, rowIdx, Grid1.Cols - 1).Merge()
                                    Grid1.Range(rowIdx - 1, 5, rowIdx - 1, Grid1.Cols - 2).Merge()
                                    Grid1.Range(rowIdx - 1, 1, rowIdx, Grid1.Cols - 1).SelectCells()
                                End If
                                Grid1.Selection.Borders(FlexCell.EdgeEnum.Left) = FlexCell.LineStyleEnum.Thin
                                Grid1.Selection.Borders(FlexCell.EdgeEnum.Top) = FlexCell.LineStyleEnum.Thin
                                Grid1.Selection.Borders(FlexCell.EdgeEnum.Right) = FlexCell.LineStyleEnum.Thin
                                Grid1.Selection.Borders(FlexCell.EdgeEnum.Bottom) = FlexCell.LineStyleEnum.Thin
                                Grid1.Selection.Borders(FlexCell.EdgeEnum.InsideHorizontal) = FlexCell.LineStyleEnum.Thin
                                Grid1.Selection.Borders(FlexCell.EdgeEnum.InsideVertical) = FlexCell.LineStyleEnum.Thin
                                ' pgbk now holds 100 + 25 + 20 + 20 = 165, or 185 with the extra
                                ' 三次 heading row.
                                s_r = s_r + pgbk
                                k = 1
                            End If

                            ' mppNumber2 has no starting value, so it is 0 until a get_all_au
                            ' result sets it; like mppNumber, it then carries over to later rows.
                            If mppNumber2 > 1 And InStr(item_Name, "、") > 0 Then
                                fg = Split(item_Name, "、")
                                nii = Split(item_Nametx, "、")
                                For hh = 0 To mppNumber2 - 1
                                    If fg.Length > hh Then
                                        Grid1.AddItem(nii(hh) & vbTab & fg(hh) & vbTab & g & vbTab & entryNo, True)
                                    Else
                                        Grid1.AddItem("", True)
                                    End If

                                    rowIdx = rowIdx + 1
                                    Grid1.Range(rowIdx, 1, rowIdx, Grid1.Cols - 1).SelectCells()
                                    Grid1.Selection.Alignment = FlexCell.AlignmentEnum.CenterGeneral
                                    Grid1.Selection.Borders(FlexCell.EdgeEnum.Left) = FlexCell.LineStyleEnum.Thin
                                    Grid1.Selection.Borders(FlexCell.EdgeEnum.Top) = FlexCell.LineStyleEnum.Thin
                                    Grid1.Selection.Borders(FlexCell.EdgeEnum.Right) = FlexCell.LineStyleEnum.Thin
                                    Grid1.Selection.Borders(FlexCell.EdgeEnum.Bottom) = FlexCell.LineStyleEnum.Thin
                                    Grid1.Selection.Borders(FlexCell.EdgeEnum.InsideHorizontal) = FlexCell.LineStyleEnum.Thin
                                    Grid1.Selection.Borders(FlexCell.EdgeEnum.InsideVertical) = FlexCell.LineStyleEnum.Thin
                                    Grid1.Row(rowIdx).Height = 20
                                    pgbk = pgbk + 20
                                    s_r = s_r + 20
                                Next hh
                                ' hh ends the loop at mppNumber2, so columns 3 to Cols − 1 are
                                ' merged down this entry's member rows, rowIdx − hh + 1 to rowIdx.
                                For e = 3 To Grid1.Cols - 1
                                    Grid1.Range(rowIdx - hh + 1, e, rowIdx, e).Merge()
                                Next
                            Else
                                ' Single entry: the four values fill the first four fields. The
                                ' score, total and rank cells stay empty but are bordered across
                                ' the whole row.
                                Grid1.AddItem(item_Nametx & vbTab & item_Name & vbTab & g & vbTab & entryNo, True)
                                rowIdx = rowIdx + 1
                                Grid1.Range(rowIdx, 1, rowIdx, Grid1.Cols - 1).SelectCells()
                                Grid1.Selection.Borders(FlexCell.EdgeEnum.Left) = FlexCell.LineStyleEnum.Thin
                                Grid1.Selection.Borders(FlexCell.EdgeEnum.Top) = FlexCell.LineStyleEnum.Thin
                                Grid1.Selection.Borders(FlexCell.EdgeEnum.Right) = FlexCell.LineStyleEnum.Thin
                                Grid1.Selection.Borders(FlexCell.EdgeEnum.Bottom) = FlexCell.LineStyleEnum.Thin
                                Grid1.Selection.Borders(FlexCell.EdgeEnum.InsideHorizontal) = FlexCell.LineStyleEnum.Thin
                                Grid1.Selection.Borders(FlexCell.EdgeEnum.InsideVertical) = FlexCell.LineStyleEnum.Thin
                                Grid1.Row(rowIdx).Height = 25
                                pgbk = pgbk + 25
                                s_r = s_r + 25
                            End If
                            k = k + 1
                            lag = key '标题处理
                            If n + 1 <= i Then
                                key = myDataSet.Tables("预参赛").Rows(n + 1).Item(3)

                                ' Group break: a merged pg row counted once in s_r and twice in
                                ' pgbk, followed by the page spacer from the same q_r and p_r
                                ' rule.
                                If key <> lag Then
                                    Grid1.AddItem("pg", True)
                                    rowIdx = rowIdx + 1
                                    Grid1.Row(rowIdx).Height = 25
                                    Grid1.Range(rowIdx, 1, rowIdx, Grid1.Cols - 1).Merge()
                                    pgbk = pgbk + 25
                                    pgbk = pgbk + 25
                                    s_r = s_r + 25

                                    q_r = all_A4_px \ pgbk
                                    If q_r > 1 Then
                                        p_r = (all_A4_px - pgbk * q_r) \ (q_r - 1)

                                        If s_r + pgbk <= all_A4_px Then
                                            Grid1.AddItem("pg", True)
                                            rowIdx = rowIdx + 1
                                            Grid1.Row(rowIdx).Height = CShort(25 + p_r)
                                            s_r = s_r + 25 + p_r
                                        Else
                                            s_r = 0
                                            Grid1.AddItem("", True)
                                            rowIdx = rowIdx + 1
                                            Grid1.Row(rowIdx).Height = 25
                                        End If
                                    Else
                                        p_r = all_A4_px - pgbk * q_r
                                        s_r = 0
                                        Grid1.AddItem("", True)
                                        rowIdx = rowIdx + 1
                                        Grid1.Row(rowIdx).Height = CShort(25 + p_r)
                                    End If

                                    Grid1.Cell(rowIdx, 1).Alignment = FlexCell.AlignmentEnum.CenterGeneral
                                    Grid1.Range(rowIdx, 1, rowIdx, Grid1.Cols - 1).Merge()
                                    k = 1
                                End If
                            End If
                        Next n
                        ' A final pg row 25 high, merged over every column, closes the last group.
                        Grid1.AddItem("pg", True)
                        rowIdx = rowIdx + 1
                        Grid1.Row(rowIdx).Height = 25
                        Grid1.Range(rowIdx, 1, rowIdx, Grid1.Cols - 1).Merge()

                    ElseIf strim = "球类" Then

                        ' Ball events whose name starts with 篮球 use an 11-column sheet with two
                        ' rows per team; other ball events use the 7-column sheet further down. No
                        ' multi-member lookup is done for ball events.
                        If Microsoft.VisualBasic.Left(ItemName, 2) = "篮球" Then
                            Grid1.Cols = 11
                            Grid1.Rows = 1
                            Grid1.Row(0).Height = 20
                            Grid1.Column(1).Width = 40
                            Grid1.Column(2).Width = 100
                            Grid1.Column(3).Width = 55
                            Grid1.Column(4).Width = 55
                            Grid1.Column(5).Width = 55
                            Grid1.Column(6).Width = 55
                            Grid1.Column(7).Width = 55
                            Grid1.Column(8).Width = 60
                            Grid1.Column(9).Width = 55
                            Grid1.Column(10).Width = 55

                            For n = 0 To i
                                Me.ToolStripProgressBar1.Value = n

                                item_Name = myDataSet.Tables("预参赛").Rows(n).Item(1)
                                g = myDataSet.Tables("预参赛").Rows(n).Item(2)
                                entryNo = myDataSet.Tables("预参赛").Rows(n).Item(4)
                                If IsDBNull(myDataSet.Tables("预参赛").Rows(n).Item(0)) Then
                                    item_Nametx = ""
                                Else
                                    item_Nametx = myDataSet.Tables("预参赛").Rows(n).Item(0)
                                End If

                                If key <> lag Then
                                    Grid1.AddItem(Sportifo & GroupName & ItemName & ItemSequence & "（出场顺序）" & gettimestar(ItemName, GroupName, ItemSequence), True)
                                    rowIdx = rowIdx + 1
                                    Grid1.Cell(rowIdx, 1).Alignment = FlexCell.AlignmentEnum.CenterGeneral
                                    Grid1.Cell(rowIdx, 1).WrapText = True
                                    Grid1.Range(rowIdx, 1, rowIdx, 10).Merge()
                                    Grid1.Cell(rowIdx, 1).FontBold = True
                                    Grid1.Cell(rowIdx, 1).FontSize = 12
                                    Grid1.Row(rowIdx).Height = 50
                                    pgbk = 50
                                    Grid1.AddItem("(" & GroupName & ItemName & ItemSequence & ")" & recourd.get_recours(ItemName, GroupName, ItemSequence) & "   出场顺序:" & Microsoft.VisualBasic.Left(key, InStr(key, "-") - 1) & "  " & Microsoft.VisualBasic.Right(key, key.Length - InStr(key, "-")) & "）", True)
                                    rowIdx = rowIdx + 1
                                    Grid1.Range(rowIdx, 1, rowIdx, 10).Merge()
                                    Grid1.Cell(rowIdx, 1).Alignment = FlexCell.AlignmentEnum.CenterGeneral
                                    Grid1.Cell(rowIdx, 1).FontSize = 12
                                    Grid1.Row(rowIdx).Height = 25
                                    pgbk = pgbk + 25
                                    Grid1.AddItem("小项代码" + vbTab + "小项名称" + vbTab + "单位名称" + vbTab + "人员名称" + vbTab + "总成绩", True)
                                    rowIdx = rowIdx + 1
                                    Grid1.Row(rowIdx).Height = 20
                                    pgbk = pgbk + 20

                                    Grid1.Range(rowIdx, 1, rowIdx, 10).SelectCells()
                                    Grid1.Selection.Borders(FlexCell.EdgeEnum.Left) = FlexCell.LineStyleEnum.Thin
                                    Grid1.Selection.Borders(FlexCell.EdgeEnum.Top) = FlexCell.LineStyleEnum.Thin
                                    Grid1.Selection.Borders(FlexCell.EdgeEnum.Right) = FlexCell.LineStyleEnum.Thin
                                    Grid1.Selection.Borders(FlexCell.EdgeEnum.Bottom) = FlexCell.LineStyleEnum.Thin
                                    Grid1.Selection.Borders(FlexCell.EdgeEnum.InsideHorizontal) = FlexCell.LineStyleEnum.Thin
                                    Grid1.Selection.Borders(FlexCell.EdgeEnum.InsideVertical) = FlexCell.LineStyleEnum.Thin
                                    Grid1.Range(rowIdx, 1, rowIdx, 10).FontBold = True
                                    Grid1.Range(rowIdx, 1, rowIdx, 10).Alignment = FlexCell.AlignmentEnum.CenterGeneral
                                    k = 1
                                    s_r = s_r + pgbk
                                End If

                                ' all_id always ends up with at least four entries. An empty
                                ' item_Nametx keeps the four empty strings, and a shorter list is
                                ' padded with 、 and split again. Example: 3、7 has two entries, so
                                ' the loop runs twice, giving 3、7、、 and the entries 3, 7, empty,
                                ' empty. With five or more entries the loop does not run, and only
                                ' the first four are shown.
                                all_id = New String() {"", "", "", ""}
                                If item_Nametx <> "" Then
                                    all_id = Split(item_Nametx, "、")
                                    For i1 = 1 To 4 - all_id.Length
                                        item_Nametx = item_Nametx + "、"
                                    Next
                                    all_id = Split(item_Nametx, "、")
                                End If
                                ' First team row: the running number n + 1, the team name, a dash,
                                ' the four member numbers, then 参赛编号. IIf evaluates both of its
                                ' value arguments, so the padding to four entries is what keeps
                                ' all_id(0) to all_id(3) in range.
                                Grid1.AddItem((n + 1) & vbTab & IdToName(item_Name) & vbTab & "—" & vbTab & _
                                              IIf(all_id.Length >= 1, all_id(0), "") & vbTab & IIf(all_id.Length >= 2, all_id(1), "") & vbTab & IIf(all_id.Length >= 3, all_id(2), "") & vbTab & IIf(all_id.Length >= 4, all_id(3), "") & vbTab & entryNo, True)
                                rowIdx = rowIdx + 1
                                ' Second team row: starts with 第四节, then reads the member numbers
                                ' back from columns 4 to 7 of the row just added and turns them
                                ' into names with NumToName. IIf evaluates NumToName even when the
                                ' cell is empty.
                                Grid1.AddItem("第四节 " & IIf(Grid1.Cell(rowIdx, 4).Text <> "", NumToName(Grid1.Cell(rowIdx, 4).Text), "") & vbTab & IIf(Grid1.Cell(rowIdx, 5).Text <> "", NumToName(Grid1.Cell(rowIdx, 5).Text), "") & vbTab & IIf(Grid1.Cell(rowIdx, 6).Text <> "", NumToName(Grid1.Cell(rowIdx, 6).Text), "") & vbTab & IIf(Grid1.Cell(rowIdx, 7).Text <> "", NumToName(Grid1.Cell(rowIdx, 7).Text), "") & vbTab & entryNo, True)
                                rowIdx = rowIdx + 1
                                ' Columns 1, 2 and 8 to 10 are merged over the two team rows; the
                                ' pair of rows adds 50 to pgbk and to s_r.
                                Grid1.Range(rowIdx - 1, 1, rowIdx, 1).Merge()
                                Grid1.Range(rowIdx - 1, 2, rowIdx, 2).Merge()
                                Grid1.Range(rowIdx - 1, 8, rowIdx, 8).Merge()
                                Grid1.Range(rowIdx - 1, 9, rowIdx, 9).Merge()
                                Grid1.Range(rowIdx - 1, 10, rowIdx, 10).Merge()
                                Grid1.Cell(rowIdx - 1, 2).WrapText = True
                                Grid1.Cell(rowIdx - 1, 2).Alignment = FlexCell.AlignmentEnum.CenterCenter
                                Grid1.Cell(rowIdx - 1, 8).Alignment = FlexCell.AlignmentEnum.CenterCenter
                                Grid1.Cell(rowIdx - 1, 1).Alignment = FlexCell.AlignmentEnum.CenterCenter
                                Grid1.Row(rowIdx - 1).Height = 25
                                Grid1.Row(rowIdx).Height = 25
                                pgbk = pgbk + 50
                                s_r = s_r + 50
                                Grid1.Range(rowIdx - 1, 1, rowIdx, 10).SelectCells()
                                Grid1.Selection.Borders(FlexCell.EdgeEnum.Left) = FlexCell.LineStyleEnum.Thin
                                Grid1.Selection.Borders(FlexCell.EdgeEnum.Top) = FlexCell.LineStyleEnum.Thin
                                Grid1.Selection.Borders(FlexCell.EdgeEnum.Right) = FlexCell.LineStyleEnum.Thin
                                Grid1.Selection.Borders(FlexCell.EdgeEnum.Bottom) = FlexCell.LineStyleEnum.Thin
                                Grid1.Selection.Borders(FlexCell.EdgeEnum.InsideHorizontal) = FlexCell.LineStyleEnum.Thin
                                Grid1.Selection.Borders(FlexCell.EdgeEnum.InsideVertical) = FlexCell.LineStyleEnum.Thin

                                k = k + 1
                                lag = key '标题处理
                                If n + 1 <= i Then
                                    key = myDataSet.Tables("预参赛").Rows(n + 1).Item(3)

                                    ' Group break: a merged pg row, then the page spacer from the
                                    ' same q_r and p_r rule used by the other layouts.
                                    If key <> lag Then
                                        Grid1.AddItem("pg", True)
                                        rowIdx = rowIdx + 1
                                        Grid1.Row(rowIdx).Height = 25
                                        Grid1.Range(rowIdx, 1, rowIdx, 10).Merge()
                                        pgbk = pgbk + 25
                                        pgbk = pgbk + 25
                                        s_r = s_r + 25

                                        q_r = all_A4_px \ pgbk
                                        If q_r > 1 Then
                                            p_r = (all_A4_px - pgbk * q_r) \ (q_r - 1)

                                            If s_r + pgbk <= all_A4_px Then
                                                Grid1.AddItem("pg", True)
                                                rowIdx = rowIdx + 1
                                                Grid1.Row(rowIdx).Height = CShort(25 + p_r)
                                                s_r = s_r + 25 + p_r
                                            Else
                                                s_r = 0
                                                Grid1.AddItem("", True)
                                                rowIdx = rowIdx + 1
                                                Grid1.Row(rowIdx).Height = 25
                                            End If
                                        Else
                                            p_r = all_A4_px - pgbk * q_r
                                            s_r = 0
                                            Grid1.AddItem("", True)
                                            rowIdx = rowIdx + 1
                                            Grid1.Row(rowIdx).Height = CShort(25 + p_r)
                                        End If

                                        Grid1.Cell(rowIdx, 1).Alignment = FlexCell.AlignmentEnum.CenterGeneral
                                        Grid1.Range(rowIdx, 1, rowIdx, Grid1.Cols - 1).Merge()
                                        k = 1
                                    End If
                                End If
                            Next n
                            ' The closing pg row is merged over columns 1 to 9.
                            Grid1.AddItem("pg", True)
                            rowIdx = rowIdx + 1
                            Grid1.Row(rowIdx).Height = 25
                            Grid1.Range(rowIdx, 1, rowIdx, 9).Merge()
                        Else
                            ' Other ball events: six columns after column 0, one bordered row 25
                            ' high per team with a running number, the team name, 单位序号 and 参赛编号.
                            Grid1.Cols = 7
                            Grid1.Rows = 1
                            Grid1.Row(0).Height = 20
                            Grid1.Column(1).Width = 40
                            Grid1.Column(2).Width = 150
                            Grid1.Column(3).Width = 150
                            Grid1.Column(4).Width = 70
                            Grid1.Column(5).Width = 80
                            Grid1.Column(6).Width = 60

                            For n = 0 To i
                                Me.ToolStripProgressBar1.Value = n

                                item_Name = myDataSet.Tables("预参赛").Rows(n).Item(1)
                                g = myDataSet.Tables("预参赛").Rows(n).Item(2)
                                entryNo = myDataSet.Tables("预参赛").Rows(n).Item(4)
                                If IsDBNull(myDataSet.Tables("预参赛").Rows(n).Item(0)) Then
                                    item_Nametx = ""
                                Else
                                    item_Nametx = myDataSet.Tables("预参赛").Rows(n).Item(0)
                                End If

                                If key <> lag Then
                                    Grid1.AddItem(Sportifo & GroupName & ItemName & ItemSequence & "（出场顺序）" & gettimestar(ItemName, GroupName, ItemSequence), True)
                                    rowIdx = rowIdx + 1
                                    Grid1.Cell(rowIdx, 1).Alignment = FlexCell.AlignmentEnum.CenterGeneral
                                    Grid1.Cell(rowIdx, 1).WrapText = True
                                    Grid1.Range(rowIdx, 1, rowIdx, 6).Merge()
                                    Grid1.Cell(rowIdx, 1).FontBold = True
                                    Grid1.Cell(rowIdx, 1).FontSize = 12
                                    Grid1.Row(rowIdx).Height = 100
                                    pgbk = 100
                                    Grid1.AddItem("(" & GroupName & ItemName & ItemSequence & ")" & recourd.get_recours(ItemName, GroupName, ItemSequence) & "   出场顺序:" & Microsoft.VisualBasic.Left(key, InStr(key, "-") - 1) & "  " & Microsoft.VisualBasic.Right(key, key.Length - InStr(key, "-")) & "）", True)
                                    rowIdx = rowIdx + 1
                                    Grid1.Range(rowIdx, 1, rowIdx, 6).Merge()
                                    Grid1.Cell(rowIdx, 1).FontSize = 12
                                    Grid1.Row(rowIdx).Height = 25
                                    pgbk = pgbk + 25
                                    Grid1.AddItem("小项代码" + vbTab + "小项名称" + vbTab + "单位名称" + vbTab + "人员名称" + vbTab + "总成绩", True)
                                    rowIdx = rowIdx + 1

                                    Grid1.Range(rowIdx, 1, rowIdx, 6).SelectCells()
                                    Grid1.Selection.Borders(FlexCell.EdgeEnum.Left) = FlexCell.LineStyleEnum.Thin
                                    Grid1.Selection.Borders(FlexCell.EdgeEnum.Top) = FlexCell.LineStyleEnum.Thin
                                    Grid1.Selection.Borders(FlexCell.EdgeEnum.Right) = FlexCell.LineStyleEnum.Thin
                                    Grid1.Selection.Borders(FlexCell.EdgeEnum.Bottom) = FlexCell.LineStyleEnum.Thin
                                    Grid1.Selection.Borders(FlexCell.EdgeEnum.InsideHorizontal) = FlexCell.LineStyleEnum.Thin
                                    Grid1.Selection.Borders(FlexCell.EdgeEnum.InsideVertical) = FlexCell.LineStyleEnum.Thin
                                    Grid1.Range(rowIdx, 1, rowIdx, 6).FontBold = True
                                    Grid1.Range(rowIdx, 1, rowIdx, 6).Alignment = FlexCell.AlignmentEnum.CenterGeneral
                                    s_r = s_r + pgbk
                                    k = 1
                                End If
                                Grid1.AddItem((n + 1) & vbTab & IdToName(item_Name) & vbTab & item_Nametx & vbTab & entryNo, True)
                                rowIdx = rowIdx + 1
                                Grid1.Row(rowIdx).Height = 25
                                pgbk = pgbk + 25
                                s_r = s_r + 25

                                Grid1.Range(rowIdx, 1, rowIdx, 6).SelectCells()
                                Grid1.Selection.Borders(FlexCell.EdgeEnum.Left) = FlexCell.LineStyleEnum.Thin
                                Grid1.Selection.Borders(FlexCell.EdgeEnum.Top) = FlexCell.LineStyleEnum.Thin
                                Grid1.Selection.Borders(FlexCell.EdgeEnum.Right) = FlexCell.LineStyleEnum.Thin
                                Grid1.Selection.Borders(FlexCell.EdgeEnum.Bottom) = FlexCell.LineStyleEnum.Thin
                                Grid1.Selection.Borders(FlexCell.EdgeEnum.InsideHorizontal) = FlexCell.LineStyleEnum.Thin
                                Grid1.Selection.Borders(FlexCell.EdgeEnum.InsideVertical) = FlexCell.LineStyleEnum.Thin

                                k = k + 1
                                lag = key '标题处理
                                If n + 1 <= i Then
                                    key = myDataSet.Tables("预参赛").Rows(n + 1).Item(3)

                                    ' Group break: a merged pg row counted once in s_r and twice
                                    ' in pgbk, followed by the page spacer.
                                    If key <> lag Then
                                        Grid1.AddItem("pg", True)
                                        rowIdx = rowIdx + 1
                                        Grid1.Row(rowIdx).Height = 25
                                        Grid1.Range(rowIdx, 1, rowIdx, 6).Merge()
                                        pgbk = pgbk + 25
                                        pgbk = pgbk + 25
                                        s_r = s_r + 25

                                        q_r = all_A4_px \ pgbk
                                        If q_r > 1 Then
                                            p_r = (all_A4_px - pgbk * q_r) \ (q_r - 1)

                                            If s_r + pgbk <= all_A4_px Then
                                                Grid1.AddItem("pg", True)
                                                rowIdx = rowIdx + 1
                                                Grid1.Row(rowIdx).Height = CShort(25 + p_r)
                                                s_r = s_r + 25 + p_r
                                            Else
                                                s_r = 0
                                                Grid1.AddItem("", True)
                                                rowIdx = rowIdx + 1
                                                Grid1.Row(rowIdx).Height = 25
                                            End If
                                        Else
                                            p_r = all_A4_px - pgbk * q_r
                                            s_r = 0
                                            Grid1.AddItem("", True)
                                            rowIdx = rowIdx + 1
                                            Grid1.Row(rowIdx).Height = CShort(25 + p_r)
                                        End If

                                        Grid1.Cell(rowIdx, 1).Alignment = FlexCell.AlignmentEnum.CenterGeneral
                                        Grid1.Range(rowIdx, 1, rowIdx, 6).Merge()
                                        k = 1
                                    End If
                                End If
                            Next n
                            Grid1.AddItem("pg", True)
                            rowIdx = rowIdx + 1
                            Grid1.Row(rowIdx).Height = 25
                            Grid1.Range(rowIdx, 1, rowIdx, 6).Merge()
                        End If

                    ElseIf strim = "径赛" Or strim = "高度" Then

                        ' 径赛 and 高度 use the same seven columns as the general ball sheet. Each row
                        ' begins with 参赛编号 rather than a running number, and this layout does not
                        ' touch k.
                        Grid1.Cols = 7
                        Grid1.Rows = 1
                        Grid1.Row(0).Height = 20
                        Grid1.Column(1).Width = 40
                        Grid1.Column(2).Width = 150
                        Grid1.Column(3).Width = 150
                        Grid1.Column(4).Width = 70
                        Grid1.Column(5).Width = 80
                        Grid1.Column(6).Width = 60

                        For n = 0 To i
                            Me.ToolStripProgressBar1.Value = n

                            item_Name = myDataSet.Tables("预参赛").Rows(n).Item(1)
                            g = myDataSet.Tables("预参赛").Rows(n).Item(2)
                            entryNo = myDataSet.Tables("预参赛").Rows(n).Item(4)
                            If IsDBNull(myDataSet.Tables("预参赛").Rows(n).Item(0)) Then
                                item_Nametx = ""
                            Else
                                item_Nametx = myDataSet.Tables("预参赛").Rows(n).Item(0)
                            End If

                            If key <> lag Then
                                Grid1.AddItem(Sportifo & GroupName & ItemName & ItemSequence & "（出场顺序）" & gettimestar(ItemName, GroupName, ItemSequence), True)
                                rowIdx = rowIdx + 1
                                Grid1.Cell(rowIdx, 1).Alignment = FlexCell.AlignmentEnum.CenterGeneral
                                Grid1.Cell(rowIdx, 1).WrapText = True
                                Grid1.Range(rowIdx, 1, rowIdx, 6).Merge()
                                Grid1.Cell(rowIdx, 1).FontBold = True
                                Grid1.Cell(rowIdx, 1).FontSize = 12
                                Grid1.Row(rowIdx).Height = 100
                                pgbk = 100
                                Grid1.AddItem("(" & GroupName & ItemName & ItemSequence & ")" & recourd.get_recours(ItemName, GroupName, ItemSequence) & "   出场顺序:" & Microsoft.VisualBasic.Left(key, InStr(key, "-") - 1) & "  " & Microsoft.VisualBasic.Right(key, key.Length - InStr(key, "-")) & "）", True)
                                rowIdx = rowIdx + 1
                                Grid1.Range(rowIdx, 1, rowIdx, 6).Merge()
                                Grid1.Cell(rowIdx, 1).FontSize = 12
                                Grid1.Row(rowIdx).Height = 25
                                pgbk = pgbk + 25
                                Grid1.AddItem("小项代码" + vbTab + "小项名称" + vbTab + "单位名称" + vbTab + "人员名称" + vbTab + "总成绩", True)
                                rowIdx = rowIdx + 1
                                Grid1.Row(rowIdx).Height = 20
                                pgbk = pgbk + 20

                                Grid1.Range(rowIdx, 1, rowIdx, 6).SelectCells()
                                Grid1.Selection.Borders(FlexCell.EdgeEnum.Left) = FlexCell.LineStyleEnum.Thin
                                Grid1.Selection.Borders(FlexCell.EdgeEnum.Top) = FlexCell.LineStyleEnum.Thin
                                Grid1.Selection.Borders(FlexCell.EdgeEnum.Right) = FlexCell.LineStyleEnum.Thin
                                Grid1.Selection.Borders(FlexCell.EdgeEnum.Bottom) = FlexCell.LineStyleEnum.Thin
                                Grid1.Selection.Borders(FlexCell.EdgeEnum.InsideHorizontal) = FlexCell.LineStyleEnum.Thin
                                Grid1.Selection.Borders(FlexCell.EdgeEnum.InsideVertical) = FlexCell.LineStyleEnum.Thin
                                Grid1.Range(rowIdx, 1, rowIdx, 6).FontBold = True
                                Grid1.Range(rowIdx, 1, rowIdx, 6).Alignment = FlexCell.AlignmentEnum.CenterGeneral
                                s_r = s_r + pgbk
                            End If
                            ' Entry row: 参赛编号, the name from IdToName, 单位序号 and a trailing empty
                            ' field, bordered across columns 1 to 6.
                            Grid1.AddItem(entryNo & vbTab & IdToName(item_Name) & vbTab & item_Nametx & vbTab, True)
                            rowIdx = rowIdx + 1
                            Grid1.Row(rowIdx).Height = 25
                            pgbk = pgbk + 25
                            s_r = s_r + 25

                            Grid1.Range(rowIdx, 1, rowIdx, 6).SelectCells()
                            Grid1.Selection.Borders(FlexCell.EdgeEnum.Left) = FlexCell.LineStyleEnum.Thin
                            Grid1.Selection.Borders(FlexCell.EdgeEnum.Top) = FlexCell.LineStyleEnum.Thin
                            Grid1.Selection.Borders(FlexCell.EdgeEnum.Right) = FlexCell.LineStyleEnum.Thin
                            Grid1.Selection.Borders(FlexCell.EdgeEnum.Bottom) = FlexCell.LineStyleEnum.Thin
                            Grid1.Selection.Borders(FlexCell.EdgeEnum.InsideHorizontal) = FlexCell.LineStyleEnum.Thin
                            Grid1.Selection.Borders(FlexCell.EdgeEnum.InsideVertical) = FlexCell.LineStyleEnum.Thin

                            lag = key '标题处理
                            If n + 1 <= i Then
                                key = myDataSet.Tables("预参赛").Rows(n + 1).Item(3)

                                ' Group break: a merged pg row, then the page spacer from the same
                                ' q_r and p_r rule.
                                If key <> lag Then
                                    Grid1.AddItem("pg", True)
                                    rowIdx = rowIdx + 1
                                    Grid1.Row(rowIdx).Height = 25
                                    Grid1.Range(rowIdx, 1, rowIdx, 6).Merge()
                                    pgbk = pgbk + 25
                                    pgbk = pgbk + 25
                                    s_r = s_r + 25

                                    q_r = all_A4_px \ pgbk
                                    If q_r > 1 Then
                                        p_r = (all_A4_px - pgbk * q_r) \ (q_r - 1)

                                        If s_r + pgbk <= all_A4_px Then
                                            Grid1.AddItem("pg", True)
                                            rowIdx = rowIdx + 1
                                            Grid1.Row(rowIdx).Height = CShort(25 + p_r)
                                            s_r = s_r + 25 + p_r
                                        Else
                                            s_r = 0
                                            Grid1.AddItem("", True)
                                            rowIdx = rowIdx + 1
                                            Grid1.Row(rowIdx).Height = 25
                                        End If
                                    Else
                                        p_r = all_A4_px - pgbk * q_r
                                        s_r = 0
                                        Grid1.AddItem("", True)
                                        rowIdx = rowIdx + 1
                                        Grid1.Row(rowIdx).Height = CShort(25 + p_r)
                                    End If

                                    Grid1.Cell(rowIdx, 1).Alignment = FlexCell.AlignmentEnum.CenterGeneral
                                    Grid1.Range(rowIdx, 1, rowIdx, 6).Merge()
                                End If
                            End If
                        Next n
                        Grid1.AddItem("pg", True)
                        rowIdx = rowIdx + 1
                        Grid1.Row(rowIdx).Height = 25
                        Grid1.Range(rowIdx, 1, rowIdx, 6).Merge()

                    End If
                End If
                ' Redraw comes back on, the grid repaints once with all rows, and the progress bar
                ' is hidden.
                Grid1.AutoRedraw = True
                Grid1.Refresh()
                ToolStripProgressBar1.Visible = False
            Catch ex As Exception
                ' Any failure not caught above ends here, with the sheet as far as it got: a name
                ' without "-", a null column, or a non-numeric width or height.
                MsgBox("操作失败", vbCritical + vbOKOnly, "系统信息提示")
            End Try
            t.Abort()
        End Sub
    End Class
End Namespace
