' These functions read the competition database, whose file is OpenFileName opened with the
' con_str prefix, along with a separate item library file, and turn the rows into text for the
' client. The outputs are a unit's entry count, newline-led item lists, a sign-in rule string and
' a login message. Each function opens its own connection, fills a DataSet table named "list",
' walks its rows and closes the connection. Items whose second column is "是" are expanded through
' the item library into one "item:detail" line per library row. The ProUnitItem flag decides
' whether unit queries are limited to a group.
Imports System
Imports System.Data
Imports System.Math
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports System.IO.File
Imports System.IO
Imports System.Drawing.Printing
Imports FlexCell
Imports System.IO.Ports

Imports drareno.ModuleMain
Imports Microsoft.Win32

Namespace drareno
Partial Public Class MorServer
    Inherits System.Windows.Forms.Form

    '比赛文件和项目库 (system\保存项目信息.mdb) 的连接串前缀
    Private Const con_str As String = ConnStr1
    ''' <summary>
    ''' This holds the same prefix as con_str, so LoadItem (which uses it) and LoadListItem (which
    ''' uses con_str) open the item library with the same provider.
    ''' </summary>
    Private Const con_provider_4 As String = ConnStr1

    '查询单位项目的报名人数
    Private Function LoadUnitFs(ByVal ns_untiname As String, _
                                ByVal ns_groupname As String) As String
        Dim oSamplesConn As OleDbConnection
        Dim oSamplesCmd As OleDbDataAdapter
        Dim oSampleCount As Double
        Dim ds As DataSet
        Dim i As Integer
        Dim ns_sql As String


        ' An empty fragment skips the database and returns "", so callers can tell "no group
        ' condition" apart from a count of "0".
        Dim ns_groupname_sql_again As String
        '加载项目性别分组条件
        ns_groupname_sql_again = get_all_sex_group(ns_groupname)

        If ns_groupname_sql_again <> "" Then
            oSamplesConn = New OleDbConnection(con_str + OpenFileName)
            ds = New DataSet

            oSamplesConn.Open()

            ' A fragment that mentions groupname is applied straight to unityn. Otherwise it is
            ' treated as a condition on the item table and narrows unityn.item through the IN
            ' subquery. Only the unit name is bound as a parameter; the fragment is joined in as
            ' text.
            If InStr(ns_groupname_sql_again, "groupname") > 0 Then

                ns_sql = "select all unityn.item from unityn,unit where unit.id=unityn.unitid and unit.name=? and " & ns_groupname_sql_again & " order by item"

            Else

                ns_sql = "select all unityn.item from unityn,unit where unit.id=unityn.unitid and unit.name=? and unityn.item IN (select name from item where " & ns_groupname_sql_again & ") order by item"

            End If

            oSamplesCmd = New OleDbDataAdapter(ns_sql, oSamplesConn)
            ' If() turns a Nothing unit name into "", so the single placeholder always gets a
            ' value.
            oSamplesCmd.SelectCommand.Parameters.AddWithValue("?", If(ns_untiname, ""))
            oSamplesCmd.Fill(ds, "list")

            oSampleCount = 0
            ' Each matching row counts as one and the total comes back as text, e.g.
            ' two rows return "2"; no matching rows return "0".
            For i = 0 To ds.Tables("list").Rows.Count - 1
                oSampleCount = oSampleCount + 1
            Next

            oSamplesConn.Close()
            oSamplesConn = Nothing

            Return oSampleCount
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Gname goes to LIKE after trimming, so a caller can pass wildcards. No matching rows gives
    ''' "". Otherwise every line is preceded by vbCrLf, so the result starts with a line break.
    ''' </summary>
    Private Function LoadListItem(ByVal Gname As String) As Object
        Dim sProj As String
        Dim oSamplesConn As OleDbConnection
        Dim oSamplesCmd As OleDbDataAdapter
        Dim ds As DataSet
        Dim i As Integer
        Dim strSampleText As Object

        ' The library path is checked only when a flagged item is reached, so a missing file does
        ' not affect lists without flagged items.
        sProj = Application.StartupPath & "\system\保存项目信息.mdb"

        oSamplesConn = New OleDbConnection(con_str + OpenFileName)
        ds = New DataSet

        oSamplesConn.Open()

        oSamplesCmd = New OleDbDataAdapter("select * from item where groupname like ? order by item", oSamplesConn)
        oSamplesCmd.SelectCommand.Parameters.AddWithValue("?", Trim(Gname))

        oSamplesCmd.Fill(ds, "list")

        strSampleText = ""

        ' Column 0 is read as the item name and column 1 as the flag. Because the query uses
        ' select *, this depends on the column order of the item table.
        For i = 0 To ds.Tables("list").Rows.Count - 1

            '保密项目不显示
            If ds.Tables("list").Rows(i).Item(1) <> "是" Then

                '判断非显示的项目类别
                strSampleText = strSampleText & vbCrLf & ds.Tables("list").Rows(i).Item(0)

            Else

                '从项目库中记录到同一个变量 (项目库是另外一个数据库文件，用于智能添加项目名称及信息)
                If System.IO.File.Exists(sProj) = False Then
                    ' This message appears once for each flagged item while the file is missing,
                    ' and that item adds nothing to the list.
                    MsgBox("请检查referfiles\保存项目信息.mdb是否存在或损坏！", vbCritical, "蓝")
                Else

                    '用于加载项目库
                    Dim loConnS As OleDbConnection
                    Dim loCmdS As OleDbDataAdapter
                    Dim loDsS As DataSet
                    Dim j As Integer

                    ' A new library connection is opened for each flagged row. It is closed right
                    ' after Fill because the rows are already held in loDsS.
                    loConnS = New OleDbConnection(con_str + sProj)
                    loDsS = New DataSet

                    loConnS.Open()

                    loCmdS = New OleDbDataAdapter("select * from 项目信息 where 项目=?", loConnS)
                    loCmdS.SelectCommand.Parameters.AddWithValue("?", ds.Tables("list").Rows(i).Item(0))
                    loCmdS.Fill(loDsS, "list")

                    loConnS.Close()

                    For j = 0 To loDsS.Tables("list").Rows.Count - 1
                        ' For example, item "A" with two library rows whose third column holds "x"
                        ' and "y" appends CRLF "A:x" CRLF "A:y". If the library has no row for it,
                        ' the item is left out entirely.
                        strSampleText = strSampleText & vbCrLf & (ds.Tables("list").Rows(i).Item(0) + ":" + loDsS.Tables("list").Rows(j).Item(2))
                    Next

                    loDsS.Dispose()

                    loCmdS.Dispose()

                End If

            End If

        Next

        oSamplesConn.Close()
        oSamplesConn = Nothing

        Return strSampleText

    End Function

    ''' <summary>
    ''' The two placeholders are bound by position, so the group value must be added before the item
    ''' value. Prefixing "" &amp; turns a Nothing argument into an empty string.
    ''' </summary>
    Private Function GetsiginRule(ByVal Gname As Object, _
                                  ByVal Uname As Object) As String
        Dim sProj As String
        Dim GC, i As Integer
        Dim TmpStr As String
        Dim oSamplesConn As OleDbConnection
        Dim oSamplesCmd As OleDbDataAdapter
        Dim ds As DataSet

        '保存项目的数据库路径为：系统目录下的“\system\ 保存项目信息.mdb”
        sProj = Application.StartupPath & "\system\保存项目信息.mdb"

        oSamplesConn = New OleDbConnection(con_str + OpenFileName)
        ds = New DataSet

        oSamplesConn.Open()

        Dim sql As String
        sql = "SELECT * FROM siginrule WHERE groupname=? AND item=? ORDER BY limitname"

        oSamplesCmd = New OleDbDataAdapter(sql, oSamplesConn)
        oSamplesCmd.SelectCommand.Parameters.AddWithValue("?", "" & Gname)
        oSamplesCmd.SelectCommand.Parameters.AddWithValue("?", "" & Uname)
        oSamplesCmd.Fill(ds, "list")

        Dim tmpString As String

        TmpStr = ""

        ' Columns 0 to 3 are read by position, and any DBNull becomes "" so the string joining
        ' below never fails on a null.
        GC = ds.Tables("list").Rows.Count

        If GC > 0 Then


            Dim Sobj, fenlei, rule As String
            For i = 0 To GC - 1

                If Not (IsDBNull(ds.Tables("list").Rows(i).Item(0))) Then
                    Sobj = CType(ds.Tables("list").Rows(i).Item(0), String)
                Else

                    Sobj = ""

                End If

                If Not (IsDBNull(ds.Tables("list").Rows(i).Item(1))) Then
                    fenlei = CType(ds.Tables("list").Rows(i).Item(1), String)
                Else

                    fenlei = ""

                End If

                If Not (IsDBNull(ds.Tables("list").Rows(i).Item(2))) Then
                    rule = CType(ds.Tables("list").Rows(i).Item(2), String)
                Else

                    rule = ""

                End If

                If Not (IsDBNull(ds.Tables("list").Rows(i).Item(3))) Then
                    ' Full-width commas become ASCII commas so the list after the colon uses one
                    ' separator; for example "1，2" becomes "1,2".
                    tmpString = CType(ds.Tables("list").Rows(i).Item(3), String).Replace("，", ",")
                Else

                    tmpString = ""

                End If
                '报名密码
                If Not (IsDBNull(ds.Tables("list").Rows(i).Item(4))) Then
                    '初始密码判断
                    If ds.Tables("list").Rows(i).Item(4) = "0" Then
                        Sobj = "初始密码"
                    End If
                End If

                ' Each row adds one segment in the order column 1, column 0, column 2, then the
                ' list. For example, a row of "len", "T", "6", "1，2", "1" adds "|&|T,len,6:1,2;".
                TmpStr = TmpStr & "|&|" & fenlei & "," & Sobj _
                & "," & rule & ":" & tmpString & ";"


            Next

        End If

        ' The closing notice is always appended, so even with no matching rule rows the result is
        ' never empty.
        TmpStr = TmpStr & "！不得使用其他特殊符号"

        oSamplesConn.Close()
        oSamplesCmd.Dispose()
        ds.Dispose()
        oSamplesConn = Nothing

        Return TmpStr

    End Function

    '单位登陆信息
    Private Function Unit_Login(ByVal GName As String, _
                                ByVal UName As String, _
                                ByVal Password As String)
        Dim sProj As String
        Dim oSamplesConn As OleDbConnection
        Dim oSamplesCmd As OleDbDataAdapter
        Dim ds As DataSet
        Dim SC As Integer
        Dim Temp_Name As String
        Dim TmpStr As Object
        Dim strSampleText As String

        '保存项目的数据库路径为：系统目录下的“\system\保存项目信息.mdb”
        sProj = Application.StartupPath & "\system\保存项目信息.mdb"

        ' Without a declared return type the function returns Object, always one of three message
        ' strings: success, wrong password or unknown unit.
        oSamplesConn = New OleDbConnection(con_str + OpenFileName)
        ds = New DataSet

        oSamplesConn.Open()

        ' When ProUnitItem is set, a unit is looked up within its group; otherwise it is looked up
        ' by name alone. The group parameter is added under the same condition so the parameter
        ' count matches the placeholders.
        If ProUnitItem = True Then
            strSampleText = "SELECT * FROM unit WHERE groupname=? AND name=?"
        Else
            strSampleText = "SELECT * FROM unit WHERE name=?"
        End If
        oSamplesCmd = New OleDbDataAdapter(strSampleText, oSamplesConn)
        If ProUnitItem = True Then
            oSamplesCmd.SelectCommand.Parameters.AddWithValue("?", If(GName, ""))
        End If
        oSamplesCmd.SelectCommand.Parameters.AddWithValue("?", If(UName, ""))
        oSamplesCmd.Fill(ds, "list")

        TmpStr = ""
        SC = ds.Tables("list").Rows.Count
        If SC > 0 Then
            '密码验证
            Temp_Name = ds.Tables("list").Rows(0).Item("password")
            If Temp_Name = Password Then
                TmpStr = "登陆成功"
            Else
                TmpStr = "密码无效！"
            End If
        Else
            TmpStr = "单位不存在！！"
        End If

        '数据库关闭
        oSamplesConn.Close()
        oSamplesConn = Nothing

        Return TmpStr
    End Function

    ''' <summary>
    ''' Lists column 0 of unityn, each entry preceded by vbCrLf. The rows are filtered by a trimmed
    ''' LIKE pattern on groupname only when ProUnitItem is set; otherwise every row is returned. No
    ''' rows gives "".
    ''' </summary>
    Private Function LoadUnitItem(ByVal Gname As String) As Object
        Dim sProj As String
        Dim oSamplesConn As OleDbConnection
        Dim oSamplesCmd As OleDbDataAdapter
        Dim ds As DataSet
        Dim GC, i As Integer
        Dim TmpStr As Object
        Dim SQLstrGroup As String

        sProj = Application.StartupPath & "\system\保存项目信息.mdb"

        oSamplesConn = New OleDbConnection(con_str + OpenFileName)
        ds = New DataSet

        oSamplesConn.Open()

        If ProUnitItem = True Then
            SQLstrGroup = "select * from unityn where unityn.groupname like ? ORDER BY item"
        Else
            SQLstrGroup = "select * from unityn ORDER BY item"
        End If

        oSamplesCmd = New OleDbDataAdapter(SQLstrGroup, oSamplesConn)
        If ProUnitItem = True Then
            oSamplesCmd.SelectCommand.Parameters.AddWithValue("?", Trim(Gname))
        End If

        oSamplesCmd.Fill(ds, "list")

        TmpStr = ""

        GC = ds.Tables("list").Rows.Count

        If GC > 0 Then
            For i = 0 To GC - 1
                TmpStr = TmpStr & vbCrLf & ds.Tables("list").Rows(i).Item(0)
            Next
        Else
            TmpStr = ""
        End If

        oSamplesConn.Close()
        oSamplesConn = Nothing
        Return TmpStr

    End Function

    '根据项目的限制条件名称获取前台下拉列表
    Private Function LoadItem(ByVal str As String) As Object

        Dim Val(), stest, sItem As String
        Dim sProj As String
        Dim sSampleText As String
        Dim oSamplesConn As OleDbConnection
        Dim oSamplesCmd As OleDbDataAdapter
        Dim ds As DataSet
        Dim i, j As Integer
        Dim strSampleText As Object
        Dim oConnS As OleDbConnection
        Dim oCmdS As OleDbDataAdapter
        Dim oDsS As DataSet
        ' The argument is read as "pattern#kind". Anything with fewer than two parts returns the
        ' "非法字符" message, and parts after the second are ignored. For example, "A%#group" gives
        ' the pattern "A%" and the kind "group".
        Val = str.Split("#"c)
        If Val.Length > 1 Then

            sItem = Val(0)
            stest = Val(1)
            sProj = Application.StartupPath & "\system\保存项目信息.mdb"
            oSamplesConn = New OleDbConnection(con_str + OpenFileName)
            ds = New DataSet

            oSamplesConn.Open()

            ' The kinds "group", "subgroup" and "unit" all run the same item query. Any other kind
            ' leaves the text empty, which leads to the "没有相关数据" result.
            If stest = "group" Then

                sSampleText = "select * from item where groupname like ? order by item"

            ElseIf stest = "subgroup" Then

                sSampleText = "select * from item where groupname like ? ORDER BY item"
            ElseIf stest = "unit" Then

                sSampleText = "select * from item where groupname like ? ORDER BY item"

            Else

                sSampleText = ""

            End If

            If sSampleText <> "" Then

                oSamplesCmd = New OleDbDataAdapter(sSampleText, oSamplesConn)
                oSamplesCmd.SelectCommand.Parameters.AddWithValue("?", Trim(sItem))
                oSamplesCmd.Fill(ds, "list")
                strSampleText = ""
                For i = 0 To ds.Tables("list").Rows.Count - 1
                    ' Flagged items are expanded through the item library exactly as in
                    ' LoadListItem, giving one "item:detail" line per library row.
                    If ds.Tables("list").Rows(i).Item(1) <> "是" Then
                        strSampleText = strSampleText & vbCrLf & (ds.Tables("list").Rows(i).Item(0))
                    Else
                        '从项目库中记录到同一个变量
                        If System.IO.File.Exists(sProj) = False Then
                            MsgBox("请检查referfiles\保存项目信息.mdb是否存在或损坏！", vbCritical, "蓝")
                        Else
                            oConnS = New OleDbConnection(con_provider_4 + sProj)
                            oDsS = New DataSet
                            oConnS.Open()

                            oCmdS = New OleDbDataAdapter("select * from 项目信息 where 项目=?", oConnS)
                            oCmdS.SelectCommand.Parameters.AddWithValue("?", ds.Tables("list").Rows(i).Item(0))
                            oCmdS.Fill(oDsS, "list")
                            oConnS.Close()
                            For j = 0 To oDsS.Tables("list").Rows.Count - 1
                                strSampleText = strSampleText & vbCrLf & (ds.Tables("list").Rows(i).Item(0) + ":" + oDsS.Tables("list").Rows(j).Item(2))
                            Next
                            oDsS.Dispose()
                            oCmdS.Dispose()
                        End If
                    End If
                Next

                oSamplesConn.Close()
                oSamplesConn = Nothing
            Else

                ' The connection is opened before the kind is checked, so it must be closed on
                ' this path too.
                oSamplesConn.Close()
                strSampleText = "没有相关数据"

            End If

        Else

            strSampleText = "非法字符"

        End If

        Return strSampleText
    End Function

End Class
End Namespace
