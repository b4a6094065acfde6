' Reads and writes athletics meet data (meets, groups, teams, events, players, heat assignments
' and schedules) in a MySQL database named athletics through MySqlConnector. Each method builds
' the same connection string from the three public credential fields and opens its own connection
' for that call, so those fields must be set before any call and no connection or transaction is
' shared between calls. Most writers first run a select into a DataSet, and the row count decides
' between an UPDATE and an INSERT, or for some tables whether to insert at all. Lookup helpers
' return the first matching value or a sentinel when nothing matches. write_playerinfo and
' write_eventinfo call other methods of this class (get_ETID, get_ETTYPE, GetMaxID), which open
' further connections while the caller's connection is still open.
Imports MySqlConnector


Public Class MeetDataAccess
    ''' <summary>
    ''' These three fields fill the server, uid and pwd parts of every connection string. The
    ''' database name is fixed to athletics, and pooling=false makes each Open create a new physical
    ''' connection instead of reusing one.
    ''' </summary>
    Public server_ip As String
    Public Server_user As String
    Public Server_pass As String

    ''' <summary>
    ''' Checks connectivity by opening and closing one connection with the current credential
    ''' fields. The result depends only on whether Open succeeds, not on any query.
    ''' </summary>
    Public Function test_sql() As String
        Dim mySQLstr As String
        mySQLstr = "server=" & server_ip & ";uid=" & Server_user & ";pwd=" & Server_pass & ";database=athletics; pooling=false"
        Dim myConnection As MySqlConnection
        Try
            myConnection = New MySqlConnection(mySQLstr)
            myConnection.Open()
            ' The Boolean is converted to the declared String return type, so callers receive the
            ' text "True" or "False", not a Boolean.
            test_sql = True
            myConnection.Close()
        Catch ex As Exception
            ' Any exception lands here, including an unreachable host, wrong credentials or a
            ' missing athletics database, and each of these gives the same "False".
            test_sql = False
        End Try
    End Function

    ''' <summary>
    ''' Looks up a meet's id by its exact name. Callers can tell a missing meet apart because the
    ''' method returns -1, while the other id lookups in this class return 0 when nothing matches.
    ''' </summary>
    Function get_MEID(ByVal MNAME As String) As Integer
        '定义数据库连接语句
        Dim mySQLstr As String
        mySQLstr = "server=" & server_ip & ";uid=" & Server_user & ";pwd=" & Server_pass & ";database=athletics; pooling=false"
        Dim myConnection As MySqlConnection

        myConnection = New MySqlConnection(mySQLstr)
        myConnection.Open()
        '判断是否已经登记
        Dim sqlstr As String
        Dim data_Adapter As MySqlDataAdapter
        Dim data_Set As DataSet
        Dim n As Integer
        sqlstr = "select MEID from meetinfo where MNAME=@MNAME"
        data_Adapter = New MySqlDataAdapter(sqlstr, myConnection)
        ' A Nothing name is sent as an empty string, so the query searches for a meet whose MNAME
        ' is '' rather than failing.
        data_Adapter.SelectCommand.Parameters.AddWithValue("@MNAME", If(MNAME, ""))
        data_Set = New DataSet
        data_Adapter.Fill(data_Set, "meetinfo")
        n = data_Set.Tables("meetinfo").Rows.Count
        If n > 0 Then
            ' When several meets share the name, the first row the server returns wins, because no
            ' ORDER BY is given.
            get_MEID = data_Set.Tables("meetinfo").Rows(0).Item(0)
        Else
            get_MEID = -1
        End If
        data_Set = Nothing
        data_Adapter = Nothing
        myConnection.Close()
    End Function


    ''' <summary>
    ''' Creates or updates a meet keyed by its name. The string fields go in as parameters, while
    ''' PERIOD, LANES and NOTE are integers written straight into the SQL text.
    ''' </summary>
    Sub write_meetinfo(ByVal MNAME As String, ByVal STARTDATE As String, ByVal MSITE As String, ByVal PERIOD As Integer, _
                      ByVal LANES As Integer, ByVal NOTE As Integer, ByVal BENDDATE As String)
        '定义数据库连接语句
        Dim mySQLstr As String
        mySQLstr = "server=" & server_ip & ";uid=" & Server_user & ";pwd=" & Server_pass & ";database=athletics; pooling=false"
        Dim myConnection As MySqlConnection

        myConnection = New MySqlConnection(mySQLstr)
        myConnection.Open()
        '判断是否已经登记
        Dim sqlstr As String
        Dim data_Adapter As MySqlDataAdapter
        Dim data_Set As DataSet
        Dim n As Integer
        sqlstr = "select * from meetinfo where MNAME=@MNAME"
        data_Adapter = New MySqlDataAdapter(sqlstr, myConnection)
        data_Adapter.SelectCommand.Parameters.AddWithValue("@MNAME", If(MNAME, ""))
        data_Set = New DataSet
        data_Adapter.Fill(data_Set, "meetinfo")
        n = data_Set.Tables("meetinfo").Rows.Count

        Dim Sql As String
        ' A match on MNAME updates every meet row with that name. With no match, a new row is
        ' inserted and MEID is left for the database to supply.
        If n > 0 Then
            Sql = "UPDATE meetinfo SET " & _
            "  STARTDATE= @STARTDATE" & _
            ",MSITE=@MSITE" & _
            ",PERIOD=" & PERIOD & _
            ", LANES=" & LANES & _
            ",NOTE=" & NOTE & _
            ",BENDDATE=@BENDDATE" & _
               " WHERE MNAME = @MNAME"

        Else
            Sql = "insert into meetinfo(MNAME,STARTDATE,MSITE,PERIOD,LANES,NOTE,BENDDATE) values(" & _
            "@MNAME,@STARTDATE,@MSITE," & PERIOD & _
            "," & LANES & "," & NOTE & ",@BENDDATE)"

        End If
        ' The same four parameters serve both statements, because the UPDATE and the INSERT use
        ' the same parameter names.
        Dim Command As New MySqlCommand(Sql, myConnection)
        Command.Parameters.AddWithValue("@MNAME", If(MNAME, ""))
        Command.Parameters.AddWithValue("@STARTDATE", If(STARTDATE, ""))
        Command.Parameters.AddWithValue("@MSITE", If(MSITE, ""))
        Command.Parameters.AddWithValue("@BENDDATE", If(BENDDATE, ""))
        Command.ExecuteNonQuery()
        Command.Dispose()

        data_Set = Nothing
        data_Adapter = Nothing
        myConnection.Close()
    End Sub
    ''' <summary>
    ''' Computes the next event id by reading every ETID in descending order and taking the first.
    ''' For example, stored ids 3, 7 and 5 come back as 7, 5, 3, giving 8. An empty eventinfo table
    ''' gives 1. Only write_eventinfo calls this, and only on its insert path.
    ''' </summary>
    Private Function GetMaxID() As Integer
        Dim mySQLstr As String
        mySQLstr = "server=" & server_ip & ";uid=" & Server_user & ";pwd=" & Server_pass & ";database=athletics; pooling=false"
        Dim myConnection As MySqlConnection

        myConnection = New MySqlConnection(mySQLstr)
        myConnection.Open()
        Dim sqlstr As String
        Dim data_Adapter As MySqlDataAdapter
        Dim data_Set As DataSet

        sqlstr = "select ETID from eventinfo order by ETID desc"
        data_Adapter = New MySqlDataAdapter(sqlstr, myConnection)
        data_Set = New DataSet
        data_Adapter.Fill(data_Set, "eventinfo")
        If (data_Set.Tables("eventinfo").Rows.Count > 0) Then
            ' CInt is needed because Item returns Object. Adding 1 to the largest id makes the new
            ' id one past any existing one at the moment of reading.
            GetMaxID = CInt(data_Set.Tables("eventinfo").Rows(0).Item(0)) + 1
        Else
            GetMaxID = 1
        End If

        data_Set = Nothing
        data_Adapter = Nothing

        myConnection.Close()
    End Function

    ''' <summary>
    ''' Returns the team name for one meet, team and group combination, or an empty string when that
    ''' combination has no row.
    ''' </summary>
    Function Get_teamname(ByVal MEID As Integer, ByVal TMID As Integer, ByVal GRID As Integer) As String
        Dim mySQLstr As String
        mySQLstr = "server=" & server_ip & ";uid=" & Server_user & ";pwd=" & Server_pass & ";database=athletics; pooling=false"
        Dim myConnection As MySqlConnection

        myConnection = New MySqlConnection(mySQLstr)
        myConnection.Open()
        Dim sqlstr As String
        Dim data_Adapter As MySqlDataAdapter
        Dim data_Set As DataSet
        Dim n As Integer

        ' The three ids are integers written directly into the SQL text, so no parameters are
        ' needed here.
        sqlstr = "select TMNAME from teaminfo where  MEID =" & MEID & " and TMID=" & TMID & " and GRID=" & GRID
        data_Adapter = New MySqlDataAdapter(sqlstr, myConnection)
        data_Set = New DataSet
        data_Adapter.Fill(data_Set, "teaminfo")
        n = data_Set.Tables("teaminfo").Rows.Count
        If n > 0 Then
            Get_teamname = data_Set.Tables("teaminfo").Rows(0).Item(0)
        Else
            Get_teamname = ""
        End If

        myConnection.Close()
    End Function

    ''' <summary>
    ''' Reverse of Get_teamname: finds a team id from its name within one meet and group. It returns
    ''' 0 when no team matches, so callers must not use 0 as a real team id.
    ''' </summary>
    Function Get_TMID(ByVal MEID As Integer, ByVal GRID As Integer, ByVal TMNAME As String) As Integer
        Dim mySQLstr As String
        mySQLstr = "server=" & server_ip & ";uid=" & Server_user & ";pwd=" & Server_pass & ";database=athletics; pooling=false"
        Dim myConnection As MySqlConnection

        myConnection = New MySqlConnection(mySQLstr)
        myConnection.Open()
        Dim sqlstr As String
        Dim data_Adapter As MySqlDataAdapter
        Dim data_Set As DataSet
        Dim n As Integer

        sqlstr = "select TMID from teaminfo where  MEID =" & MEID & " and GRID=" & GRID & " and  TMNAME=@TMNAME"
        data_Adapter = New MySqlDataAdapter(sqlstr, myConnection)
        data_Adapter.SelectCommand.Parameters.AddWithValue("@TMNAME", If(TMNAME, ""))
        data_Set = New DataSet
        data_Adapter.Fill(data_Set, "teaminfo")
        n = data_Set.Tables("teaminfo").Rows.Count
        If n > 0 Then
            Get_TMID = data_Set.Tables("teaminfo").Rows(0).Item(0)
        Else
            Get_TMID = 0
        End If

        myConnection.Close()
    End Function
    '学校ID
    Function Get_groupID(ByVal GRNAME As String) As Integer
        '定义数据库连接语句
        Dim mySQLstr As String
        mySQLstr = "server=" & server_ip & ";uid=" & Server_user & ";pwd=" & Server_pass & ";database=athletics; pooling=false"
        Dim myConnection As MySqlConnection

        myConnection = New MySqlConnection(mySQLstr)
        myConnection.Open()
        '判断是否已经登记
        Dim sqlstr As String
        Dim data_Adapter As MySqlDataAdapter
        Dim data_Set As DataSet
        Dim n As Integer
        ' Finds a group id by name across all meets, because MEID is not part of the filter. It
        ' returns 0 when the name is unknown.
        sqlstr = "select GRID from groupinfo where  GRNAME =@GRNAME"
        data_Adapter = New MySqlDataAdapter(sqlstr, myConnection)
        data_Adapter.SelectCommand.Parameters.AddWithValue("@GRNAME", If(GRNAME, ""))
        data_Set = New DataSet
        data_Adapter.Fill(data_Set, "groupinfo")
        n = data_Set.Tables("groupinfo").Rows.Count
        If n > 0 Then
            Get_groupID = data_Set.Tables("groupinfo").Rows(0).Item(0)
        Else
            Get_groupID = 0
        End If
        data_Set = Nothing
        data_Adapter = Nothing
        myConnection.Close()
    End Function

    ''' <summary>
    ''' Finds an event id by exact name. write_playerinfo relies on the 0 result, which it stores as
    ''' an empty event slot when a name is not found.
    ''' </summary>
    Function get_ETID(ByVal ETNAME As String) As Integer
        '定义数据库连接语句
        Dim mySQLstr As String
        mySQLstr = "server=" & server_ip & ";uid=" & Server_user & ";pwd=" & Server_pass & ";database=athletics; pooling=false"
        Dim myConnection As MySqlConnection

        myConnection = New MySqlConnection(mySQLstr)
        myConnection.Open()
        '判断是否已经登记
        Dim sqlstr As String
        Dim data_Adapter As MySqlDataAdapter
        Dim data_Set As DataSet
        Dim n As Integer
        sqlstr = "select ETID from eventinfo where  ETNAME =@ETNAME"
        data_Adapter = New MySqlDataAdapter(sqlstr, myConnection)
        data_Adapter.SelectCommand.Parameters.AddWithValue("@ETNAME", If(ETNAME, ""))
        data_Set = New DataSet
        data_Adapter.Fill(data_Set, "eventinfo")
        n = data_Set.Tables("eventinfo").Rows.Count
        If n > 0 Then
            get_ETID = data_Set.Tables("eventinfo").Rows(0).Item(0)
        Else
            get_ETID = 0
        End If
        data_Set = Nothing
        data_Adapter = Nothing
        myConnection.Close()
    End Function
    ''' <summary>
    ''' Returns the event's ETTYPE, or 0 for an unknown name. write_playerinfo uses this value to
    ''' choose each event's default record text, and 0 falls into the same branch as types 1, 2 and
    ''' 5.
    ''' </summary>
    Function get_ETTYPE(ByVal ETNAME As String) As Integer
        '定义数据库连接语句
        Dim mySQLstr As String
        mySQLstr = "server=" & server_ip & ";uid=" & Server_user & ";pwd=" & Server_pass & ";database=athletics; pooling=false"
        Dim myConnection As MySqlConnection

        myConnection = New MySqlConnection(mySQLstr)
        myConnection.Open()
        '判断是否已经登记
        Dim sqlstr As String
        Dim data_Adapter As MySqlDataAdapter
        Dim data_Set As DataSet
        Dim n As Integer
        sqlstr = "select ETTYPE from eventinfo where  ETNAME =@ETNAME"
        data_Adapter = New MySqlDataAdapter(sqlstr, myConnection)
        data_Adapter.SelectCommand.Parameters.AddWithValue("@ETNAME", If(ETNAME, ""))
        data_Set = New DataSet
        data_Adapter.Fill(data_Set, "eventinfo")
        n = data_Set.Tables("eventinfo").Rows.Count
        If n > 0 Then
            get_ETTYPE = data_Set.Tables("eventinfo").Rows(0).Item(0)
        Else
            get_ETTYPE = 0
        End If

        data_Set = Nothing
        data_Adapter = Nothing
        myConnection.Close()
    End Function

    ''' <summary>
    ''' Creates or updates a group keyed by GRID alone. On update, the group can move to another
    ''' meet, because MEID is overwritten along with the name.
    ''' </summary>
    Sub write_groupinfo(ByVal MEID As Integer, ByVal GRID As Integer, ByVal GRNAME As String)
        '定义数据库连接语句
        Dim mySQLstr As String
        mySQLstr = "server=" & server_ip & ";uid=" & Server_user & ";pwd=" & Server_pass & ";database=athletics; pooling=false"
        Dim myConnection As MySqlConnection

        myConnection = New MySqlConnection(mySQLstr)
        myConnection.Open()
        '判断是否已经登记
        Dim sqlstr As String
        Dim data_Adapter As MySqlDataAdapter
        Dim data_Set As DataSet
        Dim n As Integer
        ' The integer GRID is wrapped in quotes here; MySQL compares the quoted text with the
        ' numeric column, so the lookup still matches by id.
        sqlstr = "select * from groupinfo where  GRID ='" & GRID & "'"
        data_Adapter = New MySqlDataAdapter(sqlstr, myConnection)
        data_Set = New DataSet
        data_Adapter.Fill(data_Set, "groupinfo")
        n = data_Set.Tables("groupinfo").Rows.Count

        Dim Sql As String
        If n > 0 Then
            Sql = "UPDATE groupinfo SET MEID=" & MEID & ",GRNAME=@GRNAME WHERE GRID= " & GRID
        Else
            ' The caller supplies GRID, so group ids are not generated here, unlike event ids in
            ' write_eventinfo.
            Sql = "insert into groupinfo(MEID,GRID,GRNAME) values(" & MEID & "," & GRID & ",@GRNAME)"
        End If
        Dim Command As New MySqlCommand(Sql, myConnection)
        Command.Parameters.AddWithValue("@GRNAME", If(GRNAME, ""))
        Command.ExecuteNonQuery()
        Command.Dispose()

        data_Set = Nothing
        data_Adapter = Nothing
        myConnection.Close()
    End Sub
    ''' <summary>
    ''' Creates or updates an event keyed by ETNAME and returns its ETID: the existing row's id when
    ''' the name is found, otherwise a newly generated one.
    ''' </summary>
    Function write_eventinfo(ByVal ETTYPE As Integer, ByVal ETTYPENAME As String, ByVal ETNAME As String, ByVal ETLENGTH As Integer, _
                             ByVal ETTIMES As Integer, ByVal ETNUM As Integer) As Integer
        '定义数据库连接语句
        Dim mySQLstr As String
        mySQLstr = "server=" & server_ip & ";uid=" & Server_user & ";pwd=" & Server_pass & ";database=athletics; pooling=false"
        Dim myConnection As MySqlConnection

        myConnection = New MySqlConnection(mySQLstr)
        myConnection.Open()
        '判断是否已经登记
        Dim sqlstr As String
        Dim data_Adapter As MySqlDataAdapter
        Dim data_Set As DataSet
        Dim n As Integer
        sqlstr = "select * from eventinfo where  ETNAME =@ETNAME"
        data_Adapter = New MySqlDataAdapter(sqlstr, myConnection)
        data_Adapter.SelectCommand.Parameters.AddWithValue("@ETNAME", If(ETNAME, ""))
        data_Set = New DataSet
        data_Adapter.Fill(data_Set, "eventinfo")
        n = data_Set.Tables("eventinfo").Rows.Count
        Dim j, newID As Integer
        Dim Sql As String
        ' The returned id comes from the name lookup alone, while the UPDATE also requires ETTYPE
        ' to match. When the stored type differs, no row changes, yet that row's ETID is still
        ' returned. ETTYPE itself is never changed by an update.
        If n > 0 Then
            Sql = "UPDATE eventinfo SET " & _
            "ETTYPENAME=@ETTYPENAME" & _
            ",ETLENGTH=" & ETLENGTH & _
            ",ETTIMES=" & ETTIMES & _
            ",ETNUM=" & ETNUM & _
            " WHERE ETNAME= @ETNAME and  ETTYPE=" & ETTYPE
            j = data_Set.Tables("eventinfo").Rows(0).Item("ETID")
        Else
            ' GetMaxID opens a second connection while this one stays open, then computes the new
            ' id from the current maximum ETID.
            newID = GetMaxID()
            Sql = "insert into eventinfo(ETID,ETTYPE,ETTYPENAME,ETNAME,ETLENGTH,ETTIMES,ETNUM) values(" & _
            newID & "," & ETTYPE & _
            ",@ETTYPENAME," & _
            "@ETNAME," & ETLENGTH & _
            "," & ETTIMES & "," & ETNUM & ")"
            j = newID
        End If
        Dim Command As New MySqlCommand(Sql, myConnection)
        Command.Parameters.AddWithValue("@ETTYPENAME", If(ETTYPENAME, ""))
        Command.Parameters.AddWithValue("@ETNAME", If(ETNAME, ""))
        Command.ExecuteNonQuery()
        Command.Dispose()
        data_Set = Nothing
        data_Adapter = Nothing
        myConnection.Close()
        ' Callers use this id to link preplanmatch, muleventinfo and planmatch rows to the event.
        Return j
    End Function
    '写分组数据
    Sub write_preplanmatch(ByVal MEID As Integer, ByVal GRID As Integer, ByVal SEX As Integer, ByVal ETID As Integer, ByVal QETID As Integer)
        Dim mySQLstr As String
        mySQLstr = "server=" & server_ip & ";uid=" & Server_user & ";pwd=" & Server_pass & ";database=athletics; pooling=false"
        Dim myConnection As MySqlConnection

        myConnection = New MySqlConnection(mySQLstr)
        myConnection.Open()
        '判断是否已经登记
        Dim sqlstr As String
        Dim data_Adapter As MySqlDataAdapter
        Dim data_Set As DataSet
        Dim n As Integer

        ' Records one pairing of an event with its qualifying event (QETID) for a meet, group and
        ' sex. All five values form the duplicate check.
        sqlstr = "select * from preplanmatch where  MEID =" & MEID & " and GRID=" & GRID & " and SEX=" & SEX & " and  ETID=" & ETID & " and  QETID=" & QETID
        data_Adapter = New MySqlDataAdapter(sqlstr, myConnection)
        data_Set = New DataSet
        data_Adapter.Fill(data_Set, "preplanmatch")
        n = data_Set.Tables("preplanmatch").Rows.Count
        Dim sql As String
        ' An identical row already exists, so nothing is written. Calling the method again with
        ' the same values has no further effect.
        If n > 0 Then
        Else
            sql = "insert into preplanmatch(MEID,GRID,SEX,ETID,QETID) values(" & _
            MEID & "," & GRID & _
            "," & SEX & "," & ETID & _
            "," & QETID & ")"

            Dim Command As New MySqlCommand(sql, myConnection)
            Command.ExecuteNonQuery()
            Command.Dispose()
        End If
        data_Set = Nothing
        data_Adapter = Nothing

        myConnection.Close()
    End Sub
    '   写入项目组(混合)
    Sub write_muleventinfo(ByVal ETID As Integer, ByVal ETNAME As String, ByVal ET_ID As Integer, ByVal MEID As Integer)
        Dim mySQLstr As String
        mySQLstr = "server=" & server_ip & ";uid=" & Server_user & ";pwd=" & Server_pass & ";database=athletics; pooling=false"
        Dim myConnection As MySqlConnection

        myConnection = New MySqlConnection(mySQLstr)
        myConnection.Open()
        '判断是否已经登记
        Dim sqlstr As String
        Dim data_Adapter As MySqlDataAdapter
        Dim data_Set As DataSet
        Dim n As Integer

        ' Each (ETID, MEID) row holds up to ten member event ids in columns ET1_ID to ET10_ID.
        ' This method adds ET_ID to the first free slot unless it is already present.
        sqlstr = "select * from muleventinfo where  ETID =" & ETID & " and MEID=" & MEID
        data_Adapter = New MySqlDataAdapter(sqlstr, myConnection)
        data_Set = New DataSet
        data_Adapter.Fill(data_Set, "muleventinfo")
        n = data_Set.Tables("muleventinfo").Rows.Count
        Dim i As Integer
        ' ETstr collects the non-null slot values between # marks. For example, slots holding 4
        ' and 12 give "#4#12#".
        Dim ETstr As String = "#"
        Dim Sql As String
        If n > 0 Then
            For i = 1 To 10
                If IsDBNull(data_Set.Tables("muleventinfo").Rows(0).Item("ET" & i & "_ID")) Then
                Else
                    ETstr = ETstr & data_Set.Tables("muleventinfo").Rows(0).Item("ET" & i & "_ID") & "#"
                End If

            Next
            Sql = ""

            ' The # delimiters stop partial matches. Looking for 2 searches for "#2#", which is
            ' absent from "#4#12#", so 2 is added even though "12" contains the digit 2.
            If InStr(ETstr, "#" & ET_ID & "#") <= 0 Then
                ' The first NULL slot receives the id, and ETNAME is refreshed in the same
                ' statement. When all ten slots are filled, Sql stays empty and nothing is
                ' written.
                For i = 1 To 10
                    If IsDBNull(data_Set.Tables("muleventinfo").Rows(0).Item("ET" & i & "_ID")) Then
                        Sql = "UPDATE muleventinfo SET " & "ETNAME=@ETNAME" & _
                             ",ET" & i & "_ID=" & ET_ID & " where  ETID =" & ETID & " and MEID=" & MEID & ""
                        Exit For
                    End If
                Next i
            End If
        Else
            ' A new composite starts with its first member in ET1_ID; the other nine slots are not
            ' named in the insert.
            Sql = "insert into muleventinfo(ETID,ETNAME,ET1_ID,MEID) values(" & _
            ETID & ",@ETNAME," & ET_ID & "," & MEID & ")"
        End If
        ' An empty Sql means either the id was already listed or no slot was free. In both cases
        ' no command runs.
        If Sql <> "" Then
            Dim Command As New MySqlCommand(Sql, myConnection)
            Command.Parameters.AddWithValue("@ETNAME", If(ETNAME, ""))
            Command.ExecuteNonQuery()
            Command.Dispose()
        End If

        data_Set = Nothing
        data_Adapter = Nothing
        myConnection.Close()
    End Sub
    '   添加学校(队)
    Sub write_teaminfo(ByVal MEID As Integer, ByVal TMID As Integer, ByVal TMNAME As String, ByVal GRID As Integer)
        Dim mySQLstr As String
        mySQLstr = "server=" & server_ip & ";uid=" & Server_user & ";pwd=" & Server_pass & ";database=athletics; pooling=false"
        Dim myConnection As MySqlConnection

        myConnection = New MySqlConnection(mySQLstr)
        myConnection.Open()
        '判断是否已经登记
        Dim sqlstr As String
        Dim data_Adapter As MySqlDataAdapter
        Dim data_Set As DataSet

        ' Teams are keyed by meet, team id and group together, so the same TMID can exist
        ' separately under different groups or meets.
        sqlstr = "select * from teaminfo where  MEID =" & MEID & " and TMID=" & TMID & " and GRID=" & GRID
        data_Adapter = New MySqlDataAdapter(sqlstr, myConnection)
        data_Set = New DataSet
        data_Adapter.Fill(data_Set, "teaminfo")

        Dim Sql As String
        If data_Set.Tables("teaminfo").Rows.Count > 0 Then
            Sql = "UPDATE teaminfo SET TMNAME=@TMNAME where  MEID =" & MEID & " and TMID=" & TMID & " and GRID=" & GRID
        Else
            ' New teams get empty TMTAG1 and TMTAG2 and a TMFLAG of 0. An update touches only
            ' TMNAME and leaves these three columns as they are.
            Sql = "insert into teaminfo(MEID,TMID,TMNAME,GRID,TMTAG1,TMTAG2,TMFLAG) values(" & _
                 MEID & "," & _
                TMID & ",@TMNAME," & _
                GRID & ",'','',0)"

        End If
        Dim Command As New MySqlCommand(Sql, myConnection)
        Command.Parameters.AddWithValue("@TMNAME", If(TMNAME, ""))
        Command.ExecuteNonQuery()
        Command.Dispose()
        myConnection.Close()
    End Sub
    '写性别数据
    Sub write_sexinfo()
        '定义数据库连接语句
        Dim mySQLstr As String
        mySQLstr = "server=" & server_ip & ";uid=" & Server_user & ";pwd=" & Server_pass & ";database=athletics; pooling=false"
        Dim myConnection As MySqlConnection

        myConnection = New MySqlConnection(mySQLstr)
        myConnection.Open()

        '判断是否已经登记
        Dim sqlstr, sql, iCid As String
        Dim data_Adapter As MySqlDataAdapter
        Dim data_Set As DataSet
        Dim n As Integer

        Dim I_step, I_Cname() As String
        ' Seeds sexinfo with three fixed names that map in order to SEX ids 1, 2 and 3, the third
        ' being the combined category.
        I_Cname = {"男", "女", "男女"}
        For Each I_step In I_Cname
            Select Case I_step
                Case "男" : iCid = "1"
                Case "女" : iCid = "2"
                Case Else : iCid = "3"
            End Select
            ' The existence check is by name, not by SEX id. A row whose name differs but whose id
            ' collides would not be detected here.
            sqlstr = "select * from sexinfo where SEXNAME='" & I_step & "'"
            data_Adapter = New MySqlDataAdapter(sqlstr, myConnection)
            data_Set = New DataSet
            data_Adapter.Fill(data_Set, "sexinfo")
            n = data_Set.Tables("sexinfo").Rows.Count
            ' Only missing names are inserted, and existing rows are never modified, so repeated
            ' calls leave the table unchanged.
            If n < 1 Then
                sql = "insert into sexinfo(SEX,SEXNAME) values(" & _
              iCid & ",'" & I_step & "')"
                Dim Command_Con As New MySqlCommand(sql, myConnection)
                Command_Con.ExecuteNonQuery()
                Command_Con.Dispose()
            End If
            data_Set = Nothing
            data_Adapter = Nothing
        Next
        myConnection.Close()
    End Sub
    '写入竞赛阶段
    Sub write_stepinfo(ByVal MEID As Integer)
        Dim mySQLstr As String
        mySQLstr = "server=" & server_ip & ";uid=" & Server_user & ";pwd=" & Server_pass & ";database=athletics; pooling=false"
        Dim myConnection As MySqlConnection

        myConnection = New MySqlConnection(mySQLstr)
        myConnection.Open()

        Dim n As Integer
        Dim iCid, iCHAR As String
        Dim sql, sqlstr As String
        Dim data_Adapter As MySqlDataAdapter
        Dim data_Set As DataSet

        Dim I_step, I_Cname() As String
        ' Seeds the three competition stages with STEPID 1, 2 and 3, each pairing an English
        ' STEPNAME with a native STNAME.
        I_Cname = {"预赛", "半决赛", "决赛"}
        For Each I_step In I_Cname
            Select Case I_step
                Case "预赛"
                    iCid = "1"
                    iCHAR = "Preliminary"
                Case "半决赛"
                    iCid = "2"
                    iCHAR = "semifinal"
                Case Else
                    iCid = "3"
                    iCHAR = "Final"
            End Select
            ' Unlike write_sexinfo, this checks by id and updates rows that already exist. Every
            ' call therefore rewrites all three stages, and their MEID becomes the last meet
            ' passed in.
            sqlstr = "select * from stepinfo where STEPID='" & iCid & "'"
            data_Adapter = New MySqlDataAdapter(sqlstr, myConnection)
            data_Set = New DataSet
            data_Adapter.Fill(data_Set, "stepinfo")
            n = data_Set.Tables("stepinfo").Rows.Count
            If n < 1 Then
                sql = "insert into stepinfo(STEPID,STEPNAME,STNAME,MEID) values(" & _
               iCid & ",'" & iCHAR & "','" & I_step & "'," & MEID & ")"
            Else
                sql = "UPDATE stepinfo SET " & _
                   "STEPNAME='" & iCHAR & "',STNAME='" & I_step & "',MEID=" & MEID & " where STEPID='" & iCid & "'"

            End If
            Dim Command_Con As New MySqlCommand(sql, myConnection)
            Command_Con.ExecuteNonQuery()
            Command_Con.Dispose()
            data_Set = Nothing
            data_Adapter = Nothing
        Next
        myConnection.Close()
    End Sub
    '   编排数据
    Sub write_planmatch(ByVal MEID As Integer, ByVal CHNO As Integer, ByVal MANO As Integer, ByVal GRID As Integer, ByVal SEX As Integer, _
                        ByVal ETID As Integer, ByVal QETID As Integer, _
                        ByVal STEPID As Integer, ByVal PLAYERCOUNT As Integer, ByVal HEATCOUNT As Integer, _
                        ByVal PICKNUM As Integer, ByVal STAGE As Integer, ByVal CONSUME As Integer, _
                        ByVal Sdate As DateTime, ByVal STARTTIME As String, ByVal AM_PM As String)
        Dim mySQLstr As String
        mySQLstr = "server=" & server_ip & ";uid=" & Server_user & ";pwd=" & Server_pass & ";database=athletics; pooling=false"
        Dim myConnection As MySqlConnection

        myConnection = New MySqlConnection(mySQLstr)
        myConnection.Open()
        '判断是否已经登记
        Dim sqlstr As String
        Dim data_Adapter As MySqlDataAdapter
        Dim data_Set As DataSet

        ' A schedule entry is keyed by meet, group, sex and event. STEPID and QETID are not part
        ' of the key, so one event has one planmatch row per group and sex.
        sqlstr = "select * from planmatch where  MEID =" & MEID & " and GRID=" & GRID & " and SEX=" & SEX & " and ETID=" & ETID
        data_Adapter = New MySqlDataAdapter(sqlstr, myConnection)
        data_Set = New DataSet
        data_Adapter.Fill(data_Set, "planmatch")

        Dim Sql As String
        If data_Set.Tables("planmatch").Rows.Count > 0 Then
            ' The update refreshes every scheduling column except QETID, which is set only when
            ' the row is first inserted.
            Sql = "UPDATE planmatch SET " & "CHNO=" & CHNO & ",MANO=" & MANO & ",STEPID=" & STEPID & _
            ",PLAYERCOUNT=" & PLAYERCOUNT & ",HEATCOUNT=" & HEATCOUNT & ",PICKNUM=" & PICKNUM & ",STAGE=" & STAGE & _
            ",CONSUME=" & CONSUME & _
                ",DATE=@SDATE,STARTTIME=@STARTTIME,AM_PM=@AM_PM"
            Sql = Sql & " where  MEID =" & MEID & " and GRID=" & GRID & " and SEX=" & SEX & " and ETID=" & ETID
        Else
            ' All integer columns are written directly into the SQL text; only the date, start
            ' time and AM/PM text are passed as parameters.
            Sql = "insert into planmatch(MEID,CHNO,MANO,GRID,SEX,ETID,QETID,STEPID,PLAYERCOUNT,HEATCOUNT,PICKNUM,STAGE,CONSUME,DATE,STARTTIME,AM_PM) values(" & _
            MEID & "," & CHNO & "," & MANO & "," & GRID & "," & SEX & "," & ETID & "," & QETID & "," & STEPID & "," & PLAYERCOUNT & "," & HEATCOUNT & _
            "," & PICKNUM & "," & STAGE & "," & CONSUME & ",@SDATE,@STARTTIME,@AM_PM)"
        End If
        Dim Command As New MySqlCommand(Sql, myConnection)
        ' The date is stored as the text CStr produces from the DateTime rather than as a typed
        ' date value, so its format follows the current culture settings.
        Command.Parameters.AddWithValue("@SDATE", CStr(Sdate))
        Command.Parameters.AddWithValue("@STARTTIME", If(STARTTIME, ""))
        Command.Parameters.AddWithValue("@AM_PM", If(AM_PM, ""))
        Command.ExecuteNonQuery()
        Command.Dispose()

        myConnection.Close()
    End Sub

    ''' <summary>
    ''' Creates or updates a player, keyed by meet and PLNO, together with up to ten entered events
    ''' from the comma-separated ItemStr. Each event slot gets an ETID and a default record text. In
    ''' Visual Basic, Nothing compares equal to "", so a Nothing or empty PLNO skips all work apart
    ''' from opening and closing the connection.
    ''' </summary>
    Sub write_playerinfo(ByVal PLNO As String, ByVal MEID As Integer, ByVal TMID As Integer, ByVal GRID As Integer, ByVal PLID As String, ByVal PLSEX As Integer, ByVal PLNAME As String, ByVal ItemStr As String)
        Dim mySQLstr As String
        mySQLstr = "server=" & server_ip & ";uid=" & Server_user & ";pwd=" & Server_pass & ";database=athletics; pooling=false"
        Dim myConnection As MySqlConnection

        myConnection = New MySqlConnection(mySQLstr)
        myConnection.Open()
        If PLNO <> "" Then
            Dim sqlstr As String = " MEID =" & MEID & " and PLNO=@PLNO"
            '判断是否已经登记
            Dim selectStr As String = "select * from playerinfo where" & sqlstr
            Dim data_Adapter As New MySqlDataAdapter(selectStr, myConnection)
            data_Adapter.SelectCommand.Parameters.AddWithValue("@PLNO", PLNO)
            Dim data_Set As New DataSet
            data_Adapter.Fill(data_Set, "playerinfo")
            Dim j, ETID As Integer
            ' Splitting on commas keeps empty pieces, for example "a,,b" yields three entries. The
            ' loops below skip empty pieces without using up a slot number.
            Dim itemNames() As String = ItemStr.Split(","c)
            Dim i As Integer = 0
            Dim [Type] As Integer

            Dim str As String = ""
            Dim RmsStr As String
            If data_Set.Tables("playerinfo").Rows.Count > 0 Then
                RmsStr = "UPDATE playerinfo SET PLID=@PLID"

                ' i counts only the non-empty names and so numbers the slots 1, 2, 3 and onward.
                ' Each name costs two extra connections, through get_ETID and get_ETTYPE.
                For j = 0 To UBound(itemNames)
                    If itemNames(j) <> "" Then
                        ETID = get_ETID(itemNames(j))
                        i = i + 1
                        ' The column names are zero-padded to two digits: slots 1 to 9 become
                        ' ETID01 to ETID09 and REC01 to REC09, and slot 10 becomes ETID10 and
                        ' REC10. The code relies on at most ten non-empty names, matching the ten
                        ' column pairs.
                        If i < 10 Then
                            RmsStr = RmsStr & ", ETID0" & i & "=" & ETID
                            [Type] = get_ETTYPE(itemNames(j))
                            ' Types below 3 and type 5 get the time-style placeholder '99:99.99',
                            ' and all other types get '000.00'. An unknown event name yields type
                            ' 0 and therefore the time-style text.
                            If [Type] < 3 Or [Type] = 5 Then
                                RmsStr = RmsStr & ",REC0" & i & "= '99:99.99'"
                            Else
                                RmsStr = RmsStr & ",REC0" & i & "= '000.00'"
                            End If
                        Else
                            RmsStr = RmsStr & ", ETID" & i & "=" & ETID
                            [Type] = get_ETTYPE(itemNames(j))
                            If [Type] < 3 Or [Type] = 5 Then
                                RmsStr = RmsStr & ",REC" & i & "= '99:99.99'"
                            Else
                                RmsStr = RmsStr & ",REC" & i & "= '000.00'"
                            End If
                        End If
                    End If
                Next
                ' Unused slots after the last entered event have their ETID reset to 0. For
                ' example, two events clear ETID03 to ETID10, while their REC columns keep
                ' whatever they held.
                If i < 10 Then
                    For j = i + 1 To 10
                        If j < 10 Then
                            RmsStr = RmsStr & ", ETID0" & j & "=0"
                        Else
                            RmsStr = RmsStr & ", ETID" & j & "=0"
                        End If
                    Next
                End If

                If PLNO <> "" Then
                    ' The update rewrites group, sex and team and resets ETYPE to 0. PLNAME is not
                    ' part of the update, so a name change only takes effect when the row is first
                    ' inserted.
                    RmsStr = RmsStr & ",ETYPE=0,GRID=" & GRID & ",PLSEX=" & PLSEX & ",GRID=" & GRID & ",TMID=" & TMID & " where  "
                Else
                    RmsStr = RmsStr & ",ETYPE=0 where "
                End If
                RmsStr = RmsStr & sqlstr
            Else
                ' The insert lists ten ETID values followed by ten REC values. The ETIDs are
                ' appended to RmsStr, while the record texts are collected separately in str and
                ' joined at the end so the values line up with the column order.
                RmsStr = "insert into playerinfo(MEID,TMID,GRID,ETYPE,PLID,PLSEX,PLNAME,PLNO,ETID01,ETID02,ETID03,ETID04,ETID05,ETID06,ETID07,ETID08,ETID09,ETID10,REC01,REC02,REC03,REC04,REC05,REC06,REC07,REC08,REC09,REC10) values(" & _
                MEID & "," & TMID & "," & GRID & ",0,@PLID," & PLSEX & ",@PLNAME,@PLNO"
                i = 0
                For j = 0 To UBound(itemNames)
                    If itemNames(j) <> "" Then
                        ETID = get_ETID(itemNames(j))
                        i = i + 1
                        RmsStr = RmsStr & "," & ETID
                        [Type] = get_ETTYPE(itemNames(j))
                        If [Type] < 3 Or [Type] = 5 Then
                            str = str & ",'99:99.99'"
                        Else
                            str = str & ",'000.00'"
                        End If
                    End If
                Next
                ' Padding brings both lists up to ten entries. For example, three events add seven
                ' ",0" ETIDs and seven '000.00' records.
                If i < 10 Then
                    For j = i + 1 To 10
                        RmsStr = RmsStr & ",0"
                        str = str & ",'000.00'"
                    Next
                End If
                RmsStr = RmsStr & str & ")"

            End If
            Dim Cmd As New MySqlCommand(RmsStr, myConnection)
            Cmd.Parameters.AddWithValue("@PLID", If(PLID, ""))
            Cmd.Parameters.AddWithValue("@PLNAME", If(PLNAME, ""))
            Cmd.Parameters.AddWithValue("@PLNO", PLNO)
            ' On failure, the command and connection are released before the original exception is
            ' rethrown unchanged to the caller.
            Try
                Cmd.ExecuteNonQuery()
            Catch
                Cmd.Dispose()
                myConnection.Close()
                Throw
            End Try
            Cmd.Dispose()
        End If

        myConnection.Close()
    End Sub
    ''' <summary>
    ''' Assigns a player to a heat and lane for one stage of an event, keyed by meet, group, sex,
    ''' event, PLAYERNO and STEPID, so the same player has a separate row for each stage.
    ''' </summary>
    Sub write_matchplayer(ByVal MEID As Integer, ByVal PLID As String, ByVal GRID As Integer, ByVal SEX As Integer, ByVal ETID As Integer, ByVal QETID As Integer, ByVal STEPID As Integer, ByVal HEATNO As Integer, ByVal LANENO As Integer, ByVal PLAYERNO As String, ByVal TMID As Integer)
        Dim mySQLstr As String
        mySQLstr = "server=" & server_ip & ";uid=" & Server_user & ";pwd=" & Server_pass & ";database=athletics; pooling=false"
        Dim myConnection As MySqlConnection

        myConnection = New MySqlConnection(mySQLstr)
        myConnection.Open()
        '判断是否已经登记
        Dim sqlstr As String
        Dim data_Adapter As MySqlDataAdapter
        Dim data_Set As DataSet

        sqlstr = "select * from matchplayer where  MEID =" & MEID & " and GRID=" & GRID & " and SEX=" & SEX & " and ETID=" & ETID & _
            " and PLAYERNO=@PLAYERNO and STEPID=" & STEPID
        data_Adapter = New MySqlDataAdapter(sqlstr, myConnection)
        data_Adapter.SelectCommand.Parameters.AddWithValue("@PLAYERNO", If(PLAYERNO, ""))
        data_Set = New DataSet
        data_Adapter.Fill(data_Set, "matchplayer")

        Dim Sql As String
        If data_Set.Tables("matchplayer").Rows.Count > 0 Then
            ' Re-running only moves the player: HEATNO and LANENO change, while PLID, QETID and
            ' TMID keep the values from the first insert.
            Sql = "UPDATE matchplayer SET HEATNO=" & HEATNO & ",LANENO=" & LANENO
            Sql = Sql & " where  MEID =" & MEID & " and GRID=" & GRID & _
                        " and SEX=" & SEX & " and ETID=" & ETID & " and PLAYERNO=@PLAYERNO and STEPID=" & STEPID
        Else
            Sql = "insert into matchplayer(MEID,PLID,GRID,SEX,ETID,QETID,STEPID,HEATNO,LANENO,PLAYERNO,TMID) values(" & MEID & _
                          ",@PLID," & GRID & _
                          "," & SEX & "," & ETID & "," & QETID & _
                          "," & STEPID & _
                          "," & HEATNO & "," & LANENO & _
                          ",@PLAYERNO" & _
                          "," & TMID & ")"
        End If
        Dim Command As New MySqlCommand(Sql, myConnection)
        Command.Parameters.AddWithValue("@PLID", If(PLID, ""))
        Command.Parameters.AddWithValue("@PLAYERNO", If(PLAYERNO, ""))
        Command.ExecuteNonQuery()
        Command.Dispose()

        myConnection.Close()
    End Sub

    ''' <summary>
    ''' Returns the recorded results for one stage of an event as a DataSet with a "matchplayer"
    ''' table of SCORE, TMID and PLAYERNO.
    ''' </summary>
    Function get_Source(ByVal MEID As Integer, ByVal GRID As Integer, ByVal SEX As Integer, ByVal ETID As Integer, ByVal STEPID As Integer) As DataSet
        Dim mySQLstr As String
        mySQLstr = "server=" & server_ip & ";uid=" & Server_user & ";pwd=" & Server_pass & ";database=athletics; pooling=false"
        Dim myConnection As MySqlConnection

        myConnection = New MySqlConnection(mySQLstr)
        myConnection.Open()
        '判断是否已经登记
        Dim sqlstr As String
        Dim data_Adapter As MySqlDataAdapter
        Dim data_Set As DataSet

        ' SCORE<>'' drops both empty and NULL scores, because a NULL comparison is never true in
        ' SQL. NOTE is null keeps only rows without a note.
        sqlstr = "select SCORE,TMID,PLAYERNO from matchplayer where  MEID =" & MEID & " and GRID=" & GRID & " and SEX=" & SEX & " and ETID=" & ETID & " and STEPID=" & STEPID & " and SCORE<>'' and NOTE is null"
        data_Adapter = New MySqlDataAdapter(sqlstr, myConnection)
        data_Set = New DataSet
        data_Adapter.Fill(data_Set, "matchplayer")
        ' The DataSet is filled in memory by the adapter, so closing the connection before
        ' returning leaves the rows available to the caller.
        myConnection.Close()
        get_Source = data_Set
    End Function

End Class
