' Reads lookup data from the Jet database at OpenFileName and turns it into display strings.
' GetItemCJGS looks up one item in the Gs table by item and group name. When that finds nothing,
' it falls back to a league match plus a team conversion held in system\re.mdb under the startup
' folder. load_group joins all group names into one quoted list, and Load_allUnitFs and
' Load_itemUnitFs pair each item name with the value LoadUnitFs gives for it. Getspeed builds an
' HTML status report whose lines take their remaining counts from GetspeedNum, and each method
' opens its own connection and closes it at the end of a normal run.
Imports System.Data.OleDb
Imports System.Net.Sockets
Imports System.Collections.Concurrent

Namespace drareno
Partial Public Class MorServer
    Inherits System.Windows.Forms.Form

    '读取总结果
    Private Function GetItemCJGS(ByVal Gname As String, ByVal Iname As String) As Object
        ' Returns six dash-joined fields when a row matches. Returns "转" when the league matches
        ' but re.mdb has no row for the team, and "原" when even the league lookup finds nothing.
        Dim cx, rselect, leixing, geshu, bifen As String, runtype As String, beizhu As String
        Dim rst As Object
        cx = ""
        Dim count As Integer
        count = 0
        Dim kc As String = ""
        Dim r_find As String = ""

        '判断是否有盘口，如果有数据量，就采用，如果没有为0，那就按球队搜索
        Dim cn As OleDb.OleDbConnection = New OleDbConnection("Provider=Microsoft.JET.OLEDB.4.0;Data Source=" & OpenFileName)
        Dim cn2 As OleDb.OleDbConnection
        Dim bds As DataSet = New DataSet
        Dim kcsfile As String = System.Windows.Forms.Application.StartupPath & "\system\re.mdb"
        cn2 = New OleDb.OleDbConnection("Provider=Microsoft.JET.OLEDB.4.0;Data Source=" & kcsfile)
        '查询结果
        cn.Open()
        ' OleDb binds ? placeholders by position, not by parameter name, so the AddWithValue calls
        ' must stay in placeholder order. If(…, "") sends an empty string instead of Nothing.
        Dim da_select As OleDbDataAdapter = New OleDbDataAdapter("select * from Gs where name=? and groupname=?", cn)
        da_select.SelectCommand.Parameters.AddWithValue("@name", If(Iname, ""))
        da_select.SelectCommand.Parameters.AddWithValue("@groupname", If(Gname, ""))
        da_select.Fill(bds, "comm")
        count = bds.Tables("comm").Rows.Count
        cn.Close()
        If count > 0 Then
            rst = bds.Tables("comm").Rows(0)(0) & "-" & bds.Tables("comm").Rows(0)(1)
            leixing = bds.Tables("comm").Rows(0)(0)
            ' The type names 单边 and 双边 are cut to their first character before joining.
            If leixing = "单边" Then leixing = "单"
            If leixing = "双边" Then leixing = "双"
            geshu = bds.Tables("comm").Rows(0)(1)
            rselect = bds.Tables("comm").Rows(0)(2)
            bifen = bds.Tables("comm").Rows(0)(4)
            runtype = bds.Tables("comm").Rows(0)(5)
            beizhu = bds.Tables("comm").Rows(0)(6)
            ' Joined as leixing-geshu-rselect-bifen-runtype-beizhu from columns 0, 1, 2, 4, 5 and
            ' 6 of the matched row; column 3 is not used.
            rst = leixing & "-" & geshu & "-" & rselect & "-" & bifen & "-" & runtype & "-" & beizhu
            bds.Clear()
        Else
            '查询不到结果的情况-可能是对应的场次名理解有问题，在system.re.mdb中转化好了
            kc = Strings.Left(Iname, (InStr(Iname, vbNullChar)) - 1)
            ' In this fallback Iname must hold a null character: kc is the text before the first
            ' one and r_find the text after it. For example, "A" & vbNullChar & "B" gives InStr 2,
            ' so kc is "A" and r_find is "B".
            r_find = Strings.Right(Iname, Len(Iname) - (InStr(Iname, vbNullChar)))

            cn.Open()
            ' The comm table was filled with zero rows above, so refilling it here leaves only the
            ' league matches and count reflects just those.
            da_select = New OleDbDataAdapter("select * from Gs where league=? and groupname=?", cn)
            da_select.SelectCommand.Parameters.AddWithValue("@league", kc)
            da_select.SelectCommand.Parameters.AddWithValue("@groupname", If(Gname, ""))
            da_select.Fill(bds, "comm")
            count = bds.Tables("comm").Rows.Count
            cn.Close()
            If count > 0 Then

                ' Only columns 2 and 5 come from the league match. The other four fields come from
                ' the re.mdb row for that league and zhudui value, whose columns 0, 1, 3 and 4 are
                ' read.
                rselect = bds.Tables("comm").Rows(0)(2)
                runtype = bds.Tables("comm").Rows(0)(5)
                '从re.mdb中查询两队的转换结果
                cn2.Open()
                da_select = New OleDbDataAdapter("select * from Gs where league=? and zhudui=?", cn2)
                da_select.SelectCommand.Parameters.AddWithValue("@league", kc)
                da_select.SelectCommand.Parameters.AddWithValue("@zhudui", r_find)
                da_select.Fill(bds, "reina2")
                count = bds.Tables("reina2").Rows.Count
                cn2.Close()
                If count > 0 Then
                    leixing = bds.Tables("reina2").Rows(0)(0)
                    geshu = bds.Tables("reina2").Rows(0)(1)
                    bifen = bds.Tables("reina2").Rows(0)(3)
                    beizhu = bds.Tables("reina2").Rows(0)(4)
                    rst = leixing & "-" & geshu & "-" & rselect & "-" & bifen & "-" & runtype & "-" & beizhu
                Else
                    rst = "转"
                End If
            Else
                rst = "原"
            End If
            ' Clearing bds empties both the comm and reina2 tables.
            bds.Clear()
        End If
        Return rst
    End Function


    ''' <summary>
    ''' Builds one string from the distinct group names in Gs, starting with "','" and putting "','"
    ''' before each name, so groups A and B give "',','A','B". The Replace then deletes every
    ''' "'89'", which drops a group named 89 only when another group follows it and supplies the
    ''' closing quote.
    ''' </summary>
    Private Function load_group() As String
        '读联赛名称
        Dim i, rst As Integer, str_group As String

        Dim da_sel As OleDbDataAdapter
        Dim cnn As OleDb.OleDbConnection = New OleDbConnection("Provider=Microsoft.JET.OLEDB.4.0;Data Source=" & OpenFileName)
        Dim ds_Group As DataSet = New DataSet
        cnn.Open()
        da_sel = New OleDbDataAdapter("select distinct groupname from Gs", cnn)
        da_sel.Fill(ds_Group, "comm")
        rst = ds_Group.Tables("comm").Rows.Count
        str_group = "','"
        For i = 0 To rst - 1
            str_group = str_group & "','" & ds_Group.Tables("comm").Rows(i)(0)
        Next
        str_group = str_group.Replace("'89'", "")
        cnn.Close()
        cnn = Nothing
        Return str_group
    End Function

    ''' <summary>
    ''' Returns "name-value," for each non-null item name in ID order, where value is what
    ''' LoadUnitFs gives for that name and group. When ProUnitItem is True, only names in the given
    ''' group that also appear in unitName.itemName are taken. Otherwise names come from every
    ''' group, but ns_groupname is still passed to LoadUnitFs.
    ''' </summary>
    Private Function Load_allUnitFs(ByVal ns_groupname As String) As Object

        Dim i As Integer
        Dim da_sel As OleDbDataAdapter
        Dim cnn As OleDb.OleDbConnection = New OleDbConnection("Provider=Microsoft.JET.OLEDB.4.0;Data Source=" & OpenFileName)
        Dim ds_Group As DataSet = New DataSet
        cnn.Open()
        Dim sqlstr As String
        If ProUnitItem = True Then
            sqlstr = "" & _
            "SELECT distinct [name] FROM [Gs] where groupname=? " & _
            "AND [name] IN" & _
            "(Select Distinct[itemName]" & _
            "FROM [unitName])" & _
            "ORDER BY ID"
        Else
            sqlstr = "select  distinct [name] from Gs order by ID"
        End If
        da_sel = New OleDbDataAdapter(sqlstr, cnn)
        ' The group parameter is added only in the branch whose SQL has a placeholder.
        If ProUnitItem = True Then da_sel.SelectCommand.Parameters.AddWithValue("@groupname", If(ns_groupname, ""))
        da_sel.Fill(ds_Group, "comm")
        Dim str As String
        str = ""
        For i = 0 To ds_Group.Tables("comm").Rows.Count - 1

            If Not (IsDBNull(ds_Group.Tables("comm").Rows(i)(0))) Then
                str = str & ds_Group.Tables("comm").Rows(i)(0) & "-" & LoadUnitFs(ds_Group.Tables("comm").Rows(i)(0), ns_groupname) & ","
            End If
        Next
        cnn.Close()
        cnn = Nothing
        Return str
    End Function
    ''' <summary>
    ''' Counts the CLoadNewGroup rows matching all three arguments and returns "(剩余N单)", or an empty
    ''' string when none match. Prefixing "" turns a Nothing argument into an empty string, and the
    ''' count is held in a String that is compared with 1 by implicit conversion.
    ''' </summary>
    Private Function GetspeedNum(ByVal Gname, ByVal Iname, ByVal Itype) As String
        Dim i As String

        Dim da_sel As OleDbDataAdapter
        Dim cnn As OleDb.OleDbConnection = New OleDbConnection("Provider=Microsoft.JET.OLEDB.4.0;Data Source=" & OpenFileName)
        Dim ds_Group As DataSet = New DataSet
        cnn.Open()
        Dim sqlstr As String
        sqlstr = "SELECT sile FROM [CLoadNewGroup] where (Gname=? and ItemName=? and sname=?) ORDER BY ID"
        da_sel = New OleDbDataAdapter(sqlstr, cnn)
        da_sel.SelectCommand.Parameters.AddWithValue("@Gname", "" & Gname)
        da_sel.SelectCommand.Parameters.AddWithValue("@ItemName", "" & Iname)
        da_sel.SelectCommand.Parameters.AddWithValue("@sname", "" & Itype)
        da_sel.Fill(ds_Group, "comm")
        i = ds_Group.Tables("comm").Rows.Count
        If i < 1 Then
            GetspeedNum = ""
        Else
            GetspeedNum = "(剩余" & i & "单)"

        End If
        cnn.Close()
        cnn = Nothing

    End Function

    ''' <summary>
    ''' Writes each distinct sname, ItemName and Gname row of CLoadNewGroup, sorted by sname, as one
    ''' HTML line: the three values run together, then "--" and the text from GetspeedNum. A row
    ''' with any null or empty value is skipped, and with no rows at all the header is replaced by a
    ''' single warning line.
    ''' </summary>
    Private Function Getspeed() As String
        Dim tableptr As Integer, str, Gname, lname, type As String
        Dim da_sel As OleDbDataAdapter
        Dim cnn As OleDb.OleDbConnection = New OleDbConnection("Provider=Microsoft.JET.OLEDB.4.0;Data Source=" & OpenFileName)
        Dim ds_Group As DataSet = New DataSet
        cnn.Open()
        Dim sqlstr As String
        sqlstr = "SELECT DISTINCT sname,ItemName,Gname FROM [CLoadNewGroup]  ORDER BY sname"
        da_sel = New OleDbDataAdapter(sqlstr, cnn)
        da_sel.Fill(ds_Group, "comm")
        tableptr = ds_Group.Tables("comm").Rows.Count

        str = "运行速度<br/>"

        If tableptr > 0 Then
            For k As Integer = 0 To tableptr - 1
                If Not (IsDBNull(ds_Group.Tables("comm").Rows(k)("sname"))) Then
                    lname = ds_Group.Tables("comm").Rows(k)("sname")
                Else
                    lname = ""
                End If
                If Not (IsDBNull(ds_Group.Tables("comm").Rows(k)("ItemName"))) Then
                    Gname = ds_Group.Tables("comm").Rows(k)("ItemName")
                Else
                    Gname = ""
                End If
                If Not (IsDBNull(ds_Group.Tables("comm").Rows(k)("Gname"))) Then
                    type = ds_Group.Tables("comm").Rows(k)("Gname")
                Else
                    type = ""
                End If
                If lname <> "" And Gname <> "" And type <> "" Then
                    ' GetspeedNum opens its own connection, so each listed row adds one more query
                    ' while this connection is still open.
                    str = str & "" & lname & Gname & type & "--" & GetspeedNum(lname, Gname, type) & "<br/>"

                End If
            Next
        Else
            str = "运行速度消失，请检查网络，网站，软件下载，杀毒，运行正常软件" & "<br/>"

        End If
        cnn.Close()
        cnn = Nothing

        Return str

    End Function

    ''' <summary>
    ''' Uses the same item query as Load_allUnitFs but returns an HTML report. The report has a
    ''' header with the group name, then "运行项目顺序" and one "name--value" line per item, sorted by
    ''' value from highest to lowest.
    ''' </summary>
    Private Function Load_itemUnitFs(ByVal ns_groupname As String) As Object

        Dim i As Integer
        Dim str As String
        Dim da_sel As OleDbDataAdapter
        Dim cnn As OleDb.OleDbConnection = New OleDbConnection("Provider=Microsoft.JET.OLEDB.4.0;Data Source=" & OpenFileName)
        Dim ds_Group As DataSet = New DataSet
        cnn.Open()
        Dim sqlstr As String
        If ProUnitItem = True Then
            sqlstr = "" & _
            "SELECT distinct [name] FROM [Gs] where groupname=? " & _
            "AND [name] IN" & _
            "(Select Distinct[itemName]" & _
            "FROM [unitName])" & _
            "ORDER BY ID"
        Else
            sqlstr = "select  distinct [name] from Gs order by ID"
        End If
        da_sel = New OleDbDataAdapter(sqlstr, cnn)
        If ProUnitItem = True Then da_sel.SelectCommand.Parameters.AddWithValue("@groupname", If(ns_groupname, ""))
        da_sel.Fill(ds_Group, "comm")

        str = "赔率速度   " & ns_groupname & "<br/>"
        Dim rows As Integer
        rows = ds_Group.Tables("comm").Rows.Count
        If rows > 0 Then
            ' VB array bounds are upper indexes, so this holds rows+1 by 3 slots, of which only
            ' rows 0 to rows-1 and columns 0 and 1 are used. A null name leaves both slots of its
            ' row as Nothing.
            Dim alldata(rows, 2) As String
            For i = 0 To rows - 1
                If Not (IsDBNull(ds_Group.Tables("comm").Rows(i)(0))) Then
                    alldata(i, 0) = ds_Group.Tables("comm").Rows(i)(0)
                    alldata(i, 1) = LoadUnitFs(alldata(i, 0), ns_groupname)

                End If
            Next
            Dim mininameitem As String
            Dim minvalueitem As Double
            ' Exchange sort into descending order: each later value larger than the one at
            ' position i is swapped in, compared as Double. Values 3, 7, 5 become 7, 3, 5 after
            ' i=0 and 7, 5, 3 after i=1.
            For i = 0 To rows - 1
                mininameitem = alldata(i, 0)
                ' A slot left as Nothing converts to 0 here, so such a row sorts as 0.
                minvalueitem = alldata(i, 1)
                For j As Integer = i + 1 To rows - 1
                    If (minvalueitem < alldata(j, 1)) Then
                        mininameitem = alldata(j, 0)
                        minvalueitem = alldata(j, 1)
                        alldata(j, 0) = alldata(i, 0)
                        alldata(j, 1) = alldata(i, 1)
                        alldata(i, 0) = mininameitem
                        ' The value written back at i passes through CStr of a Double, so text
                        ' such as "7.0" is stored as "7".
                        alldata(i, 1) = CStr(minvalueitem)
                    End If
                Next
            Next
            str = str & "运行项目顺序<br/>"
            For i = 0 To rows - 1
                If Not (IsDBNull(alldata(i, 0))) Then
                    str = str & "" & alldata(i, 0) & "--" & alldata(i, 1) & "<br/>"
                End If
            Next


        Else
            ' With no items, the whole result is this message without the group header.
            str = "赔率速度   没有赔率数据"
        End If

        cnn.Close()
        cnn = Nothing

        Return str

    End Function


End Class
End Namespace
