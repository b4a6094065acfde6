' Three methods query the Jet database file named by ModuleMain.OpenFileName and turn the matching
' game rows into one string. Show_webMatchResult reads sp_game and builds an HTML fragment with
' one line per game. LoadAllGameList reads sp_game_his and LoadGameList reads sp_game; both emit
' records that each start with "<cig>" and separate their fields with "*". Each method opens its
' own connection, fills a DataSet table named "myds", loops over the rows, and closes the
' connection in a Finally block.
Imports System.Data.OleDb
Imports System.Text.Encoding
Imports System.Object
Namespace drareno
Partial Public Class MorServer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds HTML lines for games of one gtype, iname and itype, ordered by date and then time.
    ''' </summary>
    Private Function Show_webMatchResult(ByVal gname As String, ByVal iname As String, ByVal itype As String) As String
        ' Open is called before Try, so the Finally block only runs once the connection has
        ' actually opened.
        Dim myconn1 As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ModuleMain.OpenFileName)
        Dim myds1 As New System.Data.DataSet
        myconn1.Open()
        Try
        Dim get_data_sql As String = "select team1,team2,iresult,ihalfdpl,id,id2 from sp_game " & "where gtype=? and iname=? and itype=? order by gdate ,gtime "
        Dim myda As OleDbDataAdapter = New OleDbDataAdapter(get_data_sql, myconn1)
        ' OLE DB placeholders are positional, so the values must be added in the order gtype,
        ' iname, itype to match the WHERE clause. A Nothing argument is sent as an empty string.
        myda.SelectCommand.Parameters.AddWithValue("?", If(gname, ""))
        myda.SelectCommand.Parameters.AddWithValue("?", If(iname, ""))
        myda.SelectCommand.Parameters.AddWithValue("?", If(itype, ""))
        myda.Fill(myds1, "myds")
        Dim mycount As Integer = myds1.Tables("myds").Rows.Count
        Dim mystring, n_team, team1, Team2, iwork, iwork2, num, rnum, rnum2 As String
        ' With no matching rows the result is an empty string.
        If mycount > 0 Then
            mystring = ""
            Dim i As Integer
            For i = 0 To mycount - 1
                If Not IsDBNull(myds1.Tables("myds").Rows(i).Item("iresult")) Then
                    iwork = myds1.Tables("myds").Rows(i).Item("iresult")
                Else
                    iwork = ""
                End If
                ' team1 is printed only while the game has no result. Once iresult holds text, the
                ' line starts with an empty home side, for example " -B".
                If iwork = "" Then
                    If IsDBNull(myds1.Tables("myds").Rows(i).Item("team1")) Then
                        team1 = ""
                    Else
                        team1 = myds1.Tables("myds").Rows(i).Item("team1")
                    End If
                Else
                    team1 = ""
                End If
                ' team2 always goes through ModuleMain.IdToName, unlike the other columns, which
                ' are used as stored.
                Team2 = ModuleMain.IdToName(myds1.Tables("myds").Rows(i).Item("team2"))
                If IsDBNull(myds1.Tables("myds").Rows(i).Item("ihalfdpl")) Then
                    iwork2 = ""
                Else
                    iwork2 = myds1.Tables("myds").Rows(i).Item("ihalfdpl")
                End If
                ' num stays empty unless ihalfdpl has text. In that case it is decoded with a key
                ' from Get_ItemCJGS, built from the method's iname and gname, so the key is the
                ' same for every row.
                If iwork2 <> "" Then
                    n_team = ModuleMain.Get_ItemCJGS(iname, gname)
                    num = ModuleKey_Convert.dec_cj_num(n_team, iwork2, True)
                Else
                    num = ""
                End If
                ' iwork is rebuilt here. Above it decided whether team1 is shown; from here on it
                ' holds the result text behind a red font tag.
                If IsDBNull(myds1.Tables("myds").Rows(i).Item("iresult")) Then
                    iwork = ""
                Else
                    iwork = "<font color=red>" & myds1.Tables("myds").Rows(i).Item("iresult")
                End If
                ' id and id2 are trimmed and bracketed only when non-empty. For example, id "12 "
                ' with an empty id2 gives rnum "[12]" and rnum2 "", so wresult becomes "<font
                ' color=green> [12]- </font>".
                rnum = ""
                If Not IsDBNull(myds1.Tables("myds").Rows(i).Item("id")) Then
                    If myds1.Tables("myds").Rows(i).Item("id") <> "" Then
                        rnum = "[" & myds1.Tables("myds").Rows(i).Item("id").Trim & "]"
                    End If
                End If
                rnum2 = ""
                If Not IsDBNull(myds1.Tables("myds").Rows(i).Item("id2")) Then
                    If myds1.Tables("myds").Rows(i).Item("id2") <> "" Then
                        rnum2 = "(" & myds1.Tables("myds").Rows(i).Item("id2").Trim & ")"
                    End If
                End If
                Dim wresult As String = ""
                ' The green segment is added only when at least one of id or id2 is present.
                If (rnum <> "") Or (rnum2 <> "") Then
                    wresult = "<font color=green> " & rnum & "-" & rnum2 & " </font>"
                End If
                ' A row with team1 "A", team2 name "B" and no ids, ihalfdpl or result appends "
                ' A-B <font color=orange></font><br> ".
                mystring = mystring & " " & team1 & "-" & Team2 & wresult & " <font color=orange>" & num & iwork & "</font><br> "
            Next
        Else
            mystring = ""
        End If
        Return mystring
        Finally
            myconn1.Close()
        End Try
    End Function
    '--------历史赛事------------------------
    Private Function LoadAllGameList(ByVal Gname As String, ByVal Iname As String, ByVal Itype As String) As String
        Dim myconn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ModuleMain.OpenFileName)
        Dim myds As New System.Data.DataSet
        myconn.Open()
        Try

        ' There is no ORDER BY, so records come back in whatever order the database returns them.
        ' The placeholder order here is iname, gtype, itype, which differs from the order in
        ' Show_webMatchResult.
        Dim get_data_sql As String = "select gdate ,gtime, team1,team2,iname,iremark1,iremark2,iresult,ihalfdpl from sp_game_his " & "where iname=? and gtype=? and itype=?"
        Dim cjid As String = ModuleMain.Get_ItemCJGS(Iname, Gname)
        Dim myda As OleDbDataAdapter = New OleDbDataAdapter(get_data_sql, myconn)
        myda.SelectCommand.Parameters.AddWithValue("?", If(Iname, ""))
        myda.SelectCommand.Parameters.AddWithValue("?", If(Gname, ""))
        myda.SelectCommand.Parameters.AddWithValue("?", If(Itype, ""))
        myda.Fill(myds, "myds")
        Dim mystring As String = "", ihalf, team1, Team2, gcdate, gctime, iremark1, iremark2, iresult, m_num As String
        Dim i As Integer
        ' A null column becomes an empty field, so every record keeps exactly nine fields.
        For i = 0 To myds.Tables("myds").Rows.Count - 1
            If IsDBNull(myds.Tables("myds").Rows(i).Item(0)) Then
                gcdate = ""
            Else
                gcdate = myds.Tables("myds").Rows(i).Item(0)
            End If
            If IsDBNull(myds.Tables("myds").Rows(i).Item(1)) Then
                gctime = ""
            Else
                ' The gtime column is passed through ModuleMain.IdToName instead of being used as
                ' stored.
                gctime = ModuleMain.IdToName(myds.Tables("myds").Rows(i).Item(1))
            End If
            If IsDBNull(myds.Tables("myds").Rows(i).Item(2)) Then
                team1 = ""
            Else
                team1 = myds.Tables("myds").Rows(i).Item(2)
            End If
            If IsDBNull(myds.Tables("myds").Rows(i).Item(3)) Then
                team2 = ""
            Else
                team2 = myds.Tables("myds").Rows(i).Item(3)
            End If
            If IsDBNull(myds.Tables("myds").Rows(i).Item(4)) Then
                m_num = ""
            Else
                ' Field five comes from the iname column, decoded with the key computed once
                ' before the loop.
                m_num = ModuleKey_Convert.dec_cj_num(cjid, myds.Tables("myds").Rows(i).Item(4), True)
            End If
            If IsDBNull(myds.Tables("myds").Rows(i).Item(5)) Then
                iremark1 = ""
            Else
                iremark1 = myds.Tables("myds").Rows(i).Item(5)
            End If
            If IsDBNull(myds.Tables("myds").Rows(i).Item(6)) Then
                iremark2 = ""
            Else
                iremark2 = myds.Tables("myds").Rows(i).Item(6)
            End If
            If IsDBNull(myds.Tables("myds").Rows(i).Item(7)) Then
                iresult = ""
            Else
                iresult = myds.Tables("myds").Rows(i).Item(7)
            End If
            If IsDBNull(myds.Tables("myds").Rows(i).Item(8)) Then
                ihalf = ""
            Else
                ihalf = myds.Tables("myds").Rows(i).Item(8)
            End If
            ' Every record starts with "<cig>", so a reader that splits on it gets an empty first
            ' piece. The field order is date, time, team1, team2, decoded iname, iremark1,
            ' iremark2, iresult, ihalfdpl.
            mystring = mystring & "<cig>" & gcdate & "*" & gctime & "*" & team1 & "*" & team2 & "*" & m_num & "*" & iremark1 & "*" & iremark2 & "*" & iresult & "*" & ihalf
        Next
        Return mystring
        Finally
            myconn.Close()
            myconn = Nothing
        End Try
    End Function
    '--------今日赛事------------------------
    Private Function LoadGameList(ByVal Gname As String, ByVal Iname As String, ByVal Itype As String, ByVal Team As String) As String
        Dim myconn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ModuleMain.OpenFileName)
        Dim myds As New System.Data.DataSet
        myconn.Open()
        Try
        Dim get_data_sql As String = "select gdate ,gtime, team1,team2,iname,team from sp_game " & _
         "where iname=? and gtype=? and itype=? and team=? order by gdate ,gtime"
        Dim cjid As String = ModuleMain.Get_ItemCJGS(Iname, Gname)
        Dim myda As OleDbDataAdapter = New OleDbDataAdapter(get_data_sql, myconn)
        ' There are four positional values in the order iname, gtype, itype, team, matching the
        ' WHERE clause.
        myda.SelectCommand.Parameters.AddWithValue("?", If(Iname, ""))
        myda.SelectCommand.Parameters.AddWithValue("?", If(Gname, ""))
        myda.SelectCommand.Parameters.AddWithValue("?", If(Itype, ""))
        myda.SelectCommand.Parameters.AddWithValue("?", If(Team, ""))
        myda.Fill(myds, "myds")
        Dim mystring As String = "", team1, Team2, gcdate, gctime, remark1 As String
        Dim Tname As String
        Dim i As Integer
        For i = 0 To myds.Tables("myds").Rows.Count - 1
            If IsDBNull(myds.Tables("myds").Rows(i).Item(0)) Then
                gcdate = ""
            Else
                gcdate = myds.Tables("myds").Rows(i).Item(0)
            End If
            If IsDBNull(myds.Tables("myds").Rows(i).Item(1)) Then
                gctime = ""
            Else
                gctime = ModuleMain.IdToName(myds.Tables("myds").Rows(i).Item(1))
            End If
            If IsDBNull(myds.Tables("myds").Rows(i).Item(2)) Then
                team1 = ""
            Else
                team1 = myds.Tables("myds").Rows(i).Item(2)
            End If
            If IsDBNull(myds.Tables("myds").Rows(i).Item(3)) Then
                team2 = ""
            Else
                team2 = myds.Tables("myds").Rows(i).Item(3)
            End If
            If IsDBNull(myds.Tables("myds").Rows(i).Item(4)) Then
                remark1 = ""
            Else
                ' As in LoadAllGameList, the iname column is decoded with the item key, here into
                ' remark1.
                remark1 = ModuleKey_Convert.dec_cj_num(cjid, myds.Tables("myds").Rows(i).Item(4), True)
            End If
            ' The team column is used as stored, not passed through IdToName. Because the query
            ' filters on team, each returned row carries the same team value the caller passed in.
            Tname = myds.Tables("myds").Rows(i).Item(5)
            ' Each record is "<cig>date*time*team1*team2*remark1*team". When nothing matches, the
            ' method returns an empty string.
            mystring = mystring & "<cig>" & gcdate & "*" & gctime & "*" & team1 & "*" & team2 & "*" & remark1 & "*" & Tname
        Next
        Return mystring
        Finally
            myconn.Close()
            myconn = Nothing
        End Try
    End Function

End Class
End Namespace
