Imports MySqlConnector
Imports Xunit
Imports joy

' Runs against the MariaDB at 127.0.0.1 with athletics.sql loaded (user/password from JOY_DB_USER/JOY_DB_PASS,
' default athletics/athletics). Every test makes its own meet, group and event names, so leftovers do not matter.
Public Class MeetDataAccessTests
    Private Shared ReadOnly Rnd As New Random()

    Private Shared Function Db(Optional pass As String = Nothing) As MeetDataAccess
        Dim d As New MeetDataAccess
        d.server_ip = "127.0.0.1"
        d.Server_user = If(Environment.GetEnvironmentVariable("JOY_DB_USER"), "athletics")
        d.Server_pass = If(pass, If(Environment.GetEnvironmentVariable("JOY_DB_PASS"), "athletics"))
        Return d
    End Function

    Private Shared Function Unique(prefix As String) As String
        Return prefix & Guid.NewGuid().ToString("N")
    End Function

    Private Shared Function NewGrid() As Integer
        SyncLock Rnd
            Return Rnd.Next(100000, Integer.MaxValue)
        End SyncLock
    End Function

    ' Reads what the class wrote (or writes what the timing side would), through its own connection settings.
    Private Shared Function Query(sql As String, ParamArray args() As Object) As DataTable
        Dim d = Db()
        Using c As New MySqlConnection("server=" & d.server_ip & ";uid=" & d.Server_user & ";pwd=" & d.Server_pass & ";database=athletics; pooling=false")
            c.Open()
            Dim cmd As New MySqlCommand(sql, c)
            For i = 0 To args.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, args(i))
            Next
            Dim t As New DataTable
            t.Load(cmd.ExecuteReader())
            Return t
        End Using
    End Function

    Private Shared Function NewMeet() As Integer
        Dim name = Unique("meet")
        Db().write_meetinfo(name, "2026-05-01", "体育场", 2, 8, 0, "2026-05-02")
        Return Db().get_MEID(name)
    End Function

    <Fact>
    Public Sub TestSqlIsTrueOnlyWithTheRightPassword()
        Assert.Equal("True", Db().test_sql())
        Assert.Equal("False", Db("wrong-password").test_sql())
    End Sub

    <Fact>
    Public Sub MeetIsWrittenOnceAndFoundByName()
        Dim name = Unique("meet")
        Assert.Equal(-1, Db().get_MEID(name))
        Db().write_meetinfo(name, "2026-05-01", "体育场", 2, 8, 0, "2026-05-02")
        Dim meid = Db().get_MEID(name)
        Assert.True(meid > 0)
        Db().write_meetinfo(name, "2026-06-01", "体育馆", 3, 6, 1, "2026-06-03")
        Assert.Equal(meid, Db().get_MEID(name))
        Dim r = Query("select STARTDATE,MSITE,PERIOD,LANES,NOTE,BENDDATE from meetinfo where MNAME=@p0", name).Rows
        Assert.Equal(1, r.Count)
        Assert.Equal({"2026-06-01", "体育馆", "3", "6", "1", "2026-06-03"}, r(0).ItemArray.Select(Function(v) CStr(v)).ToArray())
    End Sub

    <Fact>
    Public Sub GroupAndTeamAreWrittenAndLookedUp()
        Dim meid = NewMeet(), grid = NewGrid(), grname = Unique("组")
        Db().write_groupinfo(meid, grid, grname)
        Assert.Equal(grid, Db().Get_groupID(grname))
        Db().write_teaminfo(meid, 7, "一中", grid)
        Db().write_teaminfo(meid, 7, "二中", grid)
        Assert.Equal(7, Db().Get_TMID(meid, grid, "二中"))
        Assert.Equal(0, Db().Get_TMID(meid, grid, "一中"))
        Assert.Equal("二中", Db().Get_teamname(meid, 7, grid))
        Assert.Equal("", Db().Get_teamname(meid, 8, grid))
    End Sub

    <Fact>
    Public Sub EventWithItsMultiRoundEntry()
        Dim meid = NewMeet(), grid = NewGrid(), name = Unique("100米")
        Dim etid = Db().write_eventinfo(1, "径赛", name, 100, 2, 8)
        Assert.True(etid > 0)
        Assert.Equal(etid, Db().write_eventinfo(1, "径赛", name, 100, 3, 8))
        Assert.Equal(etid, Db().get_ETID(name))
        Assert.Equal(1, Db().get_ETTYPE(name))
        Assert.Equal(3, CInt(Query("select ETTIMES from eventinfo where ETID=@p0", etid).Rows(0)(0)))

        ' 混合项目 etid collects the rounds 12 and 2 (2 is not taken for a part of 12); 12 again is ignored.
        For Each part In {12, 2, 12}
            Db().write_muleventinfo(etid, name, part, meid)
        Next
        Dim m = Query("select ET1_ID,ET2_ID,ET3_ID from muleventinfo where ETID=@p0 and MEID=@p1", etid, meid).Rows
        Assert.Equal(1, m.Count)
        Assert.Equal({12, 2}, {CInt(m(0)(0)), CInt(m(0)(1))})
        Assert.True(IsDBNull(m(0)(2)))

        Db().write_preplanmatch(meid, grid, 1, etid, etid + 1)
        Db().write_preplanmatch(meid, grid, 1, etid, etid + 1)
        Assert.Equal(1, Query("select * from preplanmatch where MEID=@p0", meid).Rows.Count)
    End Sub

    <Fact>
    Public Sub PlayerGetsHisEventsAndPlaceholderRecords()
        Dim meid = NewMeet(), grid = NewGrid()
        Dim run = Unique("跑"), jump = Unique("跳")
        Dim runId = Db().write_eventinfo(1, "径赛", run, 100, 2, 8)
        Dim jumpId = Db().write_eventinfo(4, "田赛", jump, 0, 3, 12)
        Const Cols = "select PLNAME,TMID,ETID01,REC01,ETID02,REC02,ETID03,REC03 from playerinfo where MEID=@p0 and PLNO=@p1"

        Db().write_playerinfo("0101", meid, 3, grid, "P1", 1, "张三", run & ",," & jump)
        Assert.Equal({"张三", "3", CStr(runId), "99:99.99", CStr(jumpId), "000.00", "0", "000.00"},
                     Query(Cols, meid, "0101").Rows(0).ItemArray.Select(Function(v) CStr(v)).ToArray())

        ' Written again: the events move up and the dropped slot is cleared; the name stays.
        Db().write_playerinfo("0101", meid, 4, grid, "P1", 1, "李四", jump)
        Assert.Equal({"张三", "4", CStr(jumpId), "000.00", "0"},
                     Query(Cols, meid, "0101").Rows(0).ItemArray.Take(5).Select(Function(v) CStr(v)).ToArray())
        Assert.Equal(1, Query("select * from playerinfo where MEID=@p0", meid).Rows.Count)
    End Sub

    <Fact>
    Public Sub PlanHasItsRoundsAndOneRowPerEvent()
        Dim meid = NewMeet(), grid = NewGrid()
        Db().write_sexinfo()
        Db().write_sexinfo()
        Assert.Equal({"男", "女", "男女"}, Query("select SEXNAME from sexinfo where SEX in (1,2,3) order by SEX").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToArray())
        Db().write_stepinfo(meid)
        Dim steps = Query("select STEPID,STNAME,MEID from stepinfo where STEPID in (1,2,3) order by STEPID").Rows
        Assert.Equal({"1预赛" & meid, "2半决赛" & meid, "3决赛" & meid},
                     steps.Cast(Of DataRow).Select(Function(r) r(0) & r(1) & r(2)).ToArray())

        Db().write_planmatch(meid, 1, 1, grid, 1, 5, 9, 1, 24, 3, 8, 1, 20, New DateTime(2026, 5, 1), "09:00", "第一阶段")
        Db().write_planmatch(meid, 2, 4, grid, 1, 5, 0, 3, 8, 1, 0, 1, 15, New DateTime(2026, 5, 2), "15:30", "第二阶段")
        Dim p = Query("select CHNO,MANO,QETID,STEPID,PLAYERCOUNT,CONSUME,STARTTIME,AM_PM from planmatch where MEID=@p0", meid).Rows
        Assert.Equal(1, p.Count)
        Assert.Equal({"2", "4", "9", "3", "8", "15", "15:30", "第二阶段"}, p(0).ItemArray.Select(Function(v) CStr(v)).ToArray())
    End Sub

    <Fact>
    Public Sub MatchPlayersAreSeatedAndTheirScoresReadBack()
        Dim meid = NewMeet(), grid = NewGrid()
        Db().write_matchplayer(meid, "P1", grid, 1, 5, 0, 1, 1, 3, "0101", 3)
        Db().write_matchplayer(meid, "P2", grid, 1, 5, 0, 1, 1, 4, "0102", 4)
        Db().write_matchplayer(meid, "P3", grid, 1, 5, 0, 1, 2, 5, "0103", 5)
        Db().write_matchplayer(meid, "P1", grid, 1, 5, 0, 1, 2, 6, "0101", 3)
        Dim lane = Query("select HEATNO,LANENO from matchplayer where MEID=@p0 and PLAYERNO='0101'", meid).Rows
        Assert.Equal(1, lane.Count)
        Assert.Equal({2, 6}, {CInt(lane(0)(0)), CInt(lane(0)(1))})

        ' The timing side fills SCORE, and NOTE for a player who did not finish; 0103 has no score yet.
        Query("update matchplayer set SCORE='12.34' where MEID=@p0 and PLAYERNO in ('0101','0102')", meid)
        Query("update matchplayer set NOTE='DNF' where MEID=@p0 and PLAYERNO='0102'", meid)
        Dim t = Db().get_Source(meid, grid, 1, 5, 1).Tables("matchplayer")
        Assert.Equal(1, t.Rows.Count)
        Assert.Equal({"12.34", "3", "0101"}, {CStr(t.Rows(0)("SCORE")), CStr(t.Rows(0)("TMID")), CStr(t.Rows(0)("PLAYERNO"))})
        Assert.Equal(0, Db().get_Source(meid, grid, 1, 5, 2).Tables("matchplayer").Rows.Count)
    End Sub
End Class
