' Builds a display string for the record of an item and group, reading from the database named by
' OpenFileName. get_recours finds the first 比赛成绩 row for the item, the group and Sport_Type. It
' passes that row's 记录 value to findNowRecord, which picks the best 成绩 from the 记录 table. getsjgs
' then supplies the data format, which is stored in the shared ItemSJGS and given to dec_cj_num
' and keyGridpress. The result is prefixed with Sport_Type in 【】, or is an empty string when
' nothing is found.
Imports System

Imports System.Security.Cryptography
Imports System.Media
Imports System.Management
Imports Microsoft.Win32

Namespace drareno
Module recourd
    ''' <summary>
    ''' The return type is Object, but every path yields a String, and "" means that no row matched
    ''' or the first row's 成绩 is null.
    ''' </summary>
    Function get_recours(ByVal item_name As String, ByVal gorup_name As String, ByVal Item_Sequence As String) As Object
        Dim ConnIniFile As OleDb.OleDbConnection
        ConnIniFile = New OleDb.OleDbConnection("Provider=Microsoft.Jet.Oledb.4.0;Data Source=" & OpenFileName)
        Dim DetailData As New DataSet
        Dim Sqltxt As String
        Dim read As OleDb.OleDbDataAdapter
        Dim R_row As Integer, Recorgroup, sex_name As String
        ConnIniFile.Open()
        sex_name = getsextem(gorup_name)
        ' When RecordWay is "集团", records are looked up by the name from getsextem instead of the
        ' group as given.
        If RecordWay = "集团" Then
            Recorgroup = sex_name
        Else
            Recorgroup = gorup_name
        End If
        Sqltxt = "select * from 比赛成绩 where 项目=? and 分组=? and 体育类型 =?"
        read = New OleDb.OleDbDataAdapter(Sqltxt, ConnIniFile)
        read.SelectCommand.Parameters.AddWithValue("项目", If(item_name, ""))
        read.SelectCommand.Parameters.AddWithValue("分组", If(Recorgroup, ""))
        read.SelectCommand.Parameters.AddWithValue("体育类型", If(Sport_Type, ""))
        read.Fill(DetailData, "item")
        ' The connection is closed before the rows are read, since the DataSet already holds them.
        ConnIniFile.Close()
        R_row = DetailData.Tables("item").Rows.Count - 1
        If R_row >= 0 Then
            ' Only the first matching row is used, even when several match.
            If IsDBNull(DetailData.Tables("item").Rows(0).Item("成绩")) = False Then
                Dim jlid As String
                jlid = findNowRecord(item_name, Item_Sequence, Recorgroup, DetailData.Tables("item").Rows(0).Item("记录"))
                ' getsjgs gets the original gorup_name, not Recorgroup, so the format lookup
                ' ignores RecordWay.
                ItemSJGS = getsjgs(item_name, gorup_name)
                If jlid <> "" Then
                    Return "【" & Sport_Type & "】" & keyGridpress(dec_cj_num(ItemSJGS, jlid, True), ItemSJGS, True)

                Else


                    ' With no value from findNowRecord, the stored 成绩 is used. It goes through
                    ' get_cj_num and dec_cj_num only if it contains ChrW(255), and is otherwise
                    ' formatted as it stands.
                    Dim cj_text_sr As String
                    cj_text_sr = DetailData.Tables("item").Rows(0).Item("成绩")
                    If InStr(cj_text_sr, ChrW(255)) > 0 Then
                        Return "【" & Sport_Type & "】" & keyGridpress(dec_cj_num(ItemSJGS, get_cj_num(cj_text_sr), True), ItemSJGS, True)
                    Else

                        Return "【" & Sport_Type & "】" & keyGridpress(cj_text_sr, ItemSJGS, True)
                    End If
                End If


            Else
                get_recours = ""
            End If

        Else
            get_recours = ""
        End If

    End Function
    ''' <summary>
    ''' Returns the 记录 value of the best-ranked row whose 记录 equals JLJB. The group filter uses
    ''' Recordgroup for 初中男子组 or 初中女子组, and GroupName for every other group. Three NowSc values add
    ''' a fixed 成绩 condition, and the two 400m names return "" before any query runs.
    ''' </summary>
    Private Function findNowRecord(ByVal NowItem As String, ByVal NowSc As String, ByVal Recordgroup As String, ByVal JLJB As String) As String
        Dim Item_row As Integer, sext_name As String
        sext_name = ""
        Dim Sqltxt As String
        Dim read As OleDb.OleDbDataAdapter, ConnIniFile As OleDb.OleDbConnection, DetailData As DataSet
        Dim sx As String = "", sx_group As String
        If Recordgroup = "初中男子组" Or Recordgroup = "初中女子组" Then
            sx = "and 分组=?"
            sx_group = Recordgroup
            If NowSc = "一米深蹲" Then
                sext_name = " and 成绩='一米深蹲杠铃 '"
            ElseIf NowSc = "初中跑步" Then
                sext_name = " and 成绩='1200米跑'"
            ElseIf NowSc = "男子400米跑" Or NowSc = "女子400米跑" Then
                sext_name = ""
                Return ""
            End If

        Else
            sx = "and 分组=?"
            sx_group = GroupName
            If NowSc = "一米深蹲" Then
                sext_name = " and 成绩='一米深蹲杠铃 '"
            ElseIf NowSc = "初中跑步" Then
                sext_name = " and 成绩='1200米跑'"
            ElseIf NowSc = "男子400米跑" Or NowSc = "女子400米跑" Then
                sext_name = ""
                Return ""
            End If
        End If




        ' sx always adds "分组=?", so both parameters are always needed, in the order 记录 then 分组.
        Sqltxt = "select 记录 from 记录 where 记录=? " & sx & sext_name & " and 成绩 is not null"
        ' Ordering is descending when ItemPXFS is "运动技术登录列表" and ascending otherwise, so the top
        ' row is the largest or the smallest 成绩.
        If ItemPXFS = "运动技术登录列表" Then

            Sqltxt = Sqltxt & " order by 成绩 Desc"
        Else
            Sqltxt = Sqltxt & " order by 成绩 Asc"
        End If
        ConnIniFile = New OleDb.OleDbConnection("Provider=Microsoft.Jet.Oledb.4.0;Data Source=" & OpenFileName)
        DetailData = New DataSet
        read = New OleDb.OleDbDataAdapter

        ConnIniFile.Open()
        read = New OleDb.OleDbDataAdapter(Sqltxt, ConnIniFile)
        read.SelectCommand.Parameters.AddWithValue("记录", If(JLJB, ""))
        read.SelectCommand.Parameters.AddWithValue("分组", If(sx_group, ""))
        read.Fill(DetailData, "jpname")
        ConnIniFile.Close()
        Item_row = DetailData.Tables("jpname").Rows.Count
        If Item_row = 0 Then
            Return ""
        Else
            ' The first column of the first row is returned, which is the single selected 记录
            ' column.
            Return DetailData.Tables("jpname").Rows(0).Item(0)
        End If

    End Function

    ''' <summary>
    ''' Looks up the item's format first in itemgs of the OpenFileName database, matching the full
    ''' item and group. If there is no row, it queries the 项目 table of sports.mdb with pieces split
    ''' from item_name at its first "(". If neither table matches, it falls back to a fixed format
    ''' string.
    ''' </summary>
    Private Function getsjgs(ByVal item_name As String, ByVal gorup_name As String) As String
        Dim ConnIniFile As New OleDb.OleDbConnection("Provider=Microsoft.Jet.Oledb.4.0;Data Source=" & OpenFileName)
        Dim vitem_row As Integer, Sqltxt, gz, zf As String
        Dim read As OleDb.OleDbDataAdapter
        Dim DetailData As New DataSet
        Dim bmdb_path As String
        Dim ConnItem As OleDb.OleDbConnection
        bmdb_path = Application.StartupPath & "\sports.mdb"
        ConnItem = New OleDb.OleDbConnection("Provider=Microsoft.Jet.Oledb.4.0;Data Source=" & bmdb_path)
        ConnIniFile.Open()
        Sqltxt = "select 数据格式 from itemgs where 项目=? and 分组=?"
        read = New OleDb.OleDbDataAdapter(Sqltxt, ConnIniFile)
        read.SelectCommand.Parameters.AddWithValue("项目", If(item_name, ""))
        read.SelectCommand.Parameters.AddWithValue("分组", If(gorup_name, ""))
        read.Fill(DetailData, "item")
        ConnIniFile.Close()
        vitem_row = 0
        vitem_row = DetailData.Tables("item").Rows.Count
        If vitem_row > 0 Then
            getsjgs = DetailData.Tables("item").Rows(0).Item(0)
            DetailData.Clear()
        Else
            If InStr(item_name, "(") > 0 Then
                ' Text before the first "(" becomes the 项目 parameter; for "跳远(男子组)" that is "跳远".
                gz = Left(item_name, InStr(item_name, "(") - 1)
            Else
                gz = item_name
            End If
            zf = Right(item_name, Len(item_name) - InStr(item_name, "("))
            ConnItem.Open()
            Sqltxt = "select 数据格式 from 项目 where 项目=? and 分组=?"
            read = New OleDb.OleDbDataAdapter(Sqltxt, ConnItem)
            read.SelectCommand.Parameters.AddWithValue("项目", If(gz, ""))
            read.SelectCommand.Parameters.AddWithValue("分组", If(zf, ""))
            ' A separate table name keeps these rows apart from the earlier "item" table in the
            ' same DataSet.
            read.Fill(DetailData, "itemgs")
            vitem_row = DetailData.Tables("itemgs").Rows.Count
            ConnItem.Close()
            If vitem_row > 0 Then
                getsjgs = DetailData.Tables("itemgs").Rows(0).Item(0)
            Else
                ' This default is returned when neither database has a format row for the item.
                getsjgs = "##' ##.##"
            End If
            DetailData.Clear()
        End If

    End Function
End Module
End Namespace
