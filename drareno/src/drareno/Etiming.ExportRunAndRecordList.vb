Imports System.Data.OleDb
Namespace drareno
Partial Public Class Etiming
    Inherits System.Windows.Forms.Form

    Private Function fpdb_Addgame(ByVal dbname As String) As Boolean
        If dbname = "" Then
            MsgBox("", MsgBoxStyle.Critical, "")
            Return False
        End If
        Dim cn As OleDb.OleDbConnection = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & OpenFileName)
        Dim con As OleDb.OleDbConnection = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & dbname)
        Dim ds As DataSet = New DataSet
        Dim da As OleDb.OleDbDataAdapter
        Dim sql As String
        con.Open()
        sql = "select id from time_record where id = (select max(id) from time_record)" 'id+1
        da = New OleDb.OleDbDataAdapter(sql, con)
        da.Fill(ds, "time_record")
        Dim maxid As Integer
        If ds.Tables("time_record").Rows.Count < 1 Then
            maxid = 0
        Else
            If IsDBNull(ds.Tables("time_record").Rows(0).Item(0)) Then
                maxid = 0
            Else
                maxid = ds.Tables("time_record").Rows(0).Item(0) + 1
            End If

        End If
        ds.Clear()

        cn.Open()
        sql = "select min(datetime),max(datetime) from record_onetable"
        da = New OleDb.OleDbDataAdapter(sql, cn)
        da.Fill(ds, "record_onetable")
        If IsDBNull(ds.Tables("record_onetable").Rows(0).Item(0)) Or IsDBNull(ds.Tables("record_onetable").Rows(0).Item(1)) Then
            MsgBox("", MsgBoxStyle.Critical, "")
            con.Close()
            cn.Close()
            Return False
        End If
        Dim endtime As String = Format(CDate(ds.Tables("record_onetable").Rows(0).Item(0)), "yyyy/MM/dd HH:mm:ss")
        Dim starttime As String = Format(CDate(ds.Tables("record_onetable").Rows(0).Item(1)), "yyyy/MM/dd HH:mm:ss")
        ds.Clear()

        sql = "select min(datetime) from record_onetable where auto_check_good < 2"
        da = New OleDb.OleDbDataAdapter(sql, cn)
        da.Fill(ds, "record_onetable")
        If ds.Tables("record_onetable").Rows.Count < 1 Then
            endtime = endtime + "='' "
        Else
            If IsDBNull(ds.Tables("record_onetable").Rows(0).Item(0)) Then
                endtime = endtime + "='' "
            Else
                endtime = endtime & "=" & ds.Tables("record_onetable").Rows(0).Item(0) & ""
            End If
        End If
        ds.Clear()
        sql = "select max(datetime) from record_onetable where auto_check_good < 2"
        da = New OleDb.OleDbDataAdapter(sql, cn)
        da.Fill(ds, "record_onetable")
        If ds.Tables("record_onetable").Rows.Count < 1 Then
            starttime = starttime + "='' "
        Else
            If IsDBNull(ds.Tables("record_onetable").Rows(0).Item(0)) Then
                starttime = starttime + "='' "
            Else
                starttime = starttime & "=" & ds.Tables("record_onetable").Rows(0).Item(0) & ""
            End If
        End If

        Dim sql_sportname As String
        Dim sportcd As String
        sql_sportname = ModuleMain.Sportifo
        sportcd = ModuleMain.SportCD

        sql = "insert into time_record (id,game_name,start_time,end_time,sportcd) values " & "(" & maxid & ",'" & sql_sportname & "'" & ",'" & Replace(endtime, "'", "''") & "'" & ",'" & Replace(starttime, "'", "''") & "'" & ",'" & sportcd & "')"
        Dim com As OleDb.OleDbCommand = New OleDb.OleDbCommand(sql, con)
        com.ExecuteNonQuery()
        Dim creatGamesql As String
        creatGamesql = "create table [" & sql_sportname & "] ([id] integer,[datetime_01] datetime,[str_dis_01] varchar(20),[str_place_01] varchar(20),[str_match_01] varchar(20)," & _
      "[str_sub_01] varchar(20),[str_ath_01] varchar(4),[str_unit_01] varchar(20),[aim_01] integer,[str_rec_01] varchar(20),[str_score_01] varchar(5)," & _
      "[start_time_01] datetime,[end_time_01] datetime,[str_unit_01_echo] varchar(20),[str_rank_01] varchar(20),[str_NF_01] varchar(10),[str_NL_01] varchar(10)," & _
       "[str_GR_01] varchar(10)," & _
      "[str_CF_01] varchar(10),[str_CL_01] varchar(10),[str_Spe1_01] varchar(50),[str_Spe2_01] varchar(50),[str_Spe3_01] varchar(50),[str_Spe4_01] varchar(50)," & _
      "[str_Spe5_01] varchar(50),[str_Spe6_01] varchar(50),[str_Spe7_01] varchar(50),[str_Spe8_01] varchar(50),[str_Spe9_01] varchar(50),[str_Spe10_01] varchar(50))"
        com = New OleDb.OleDbCommand(creatGamesql, con)
        com.ExecuteNonQuery()

        com.Dispose()
        con.Close()
        cn.Close()
        Return True
    End Function

    Private Sub Etiming_Invalidated(ByVal sender As Object, ByVal e As System.Windows.Forms.InvalidateEventArgs) Handles Me.Invalidated
        ItemList()
    End Sub

    Private Function MaxNum() As Integer
        Dim x As Integer
        Dim cn As OleDb.OleDbConnection = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & OpenFileName)
        Dim ds As DataSet = New DataSet
        Dim da As OleDb.OleDbDataAdapter
        cn.Open()
        da = New OleDb.OleDbDataAdapter("select max(id) from time_record", cn)
        da.Fill(ds, "time_record")
        cn.Close()
        x = ds.Tables("time_record").Rows.Count - 1
        If x >= 0 Then
            Dim Cols As Boolean = IsDBNull(ds.Tables("time_record").Rows(0).Item(0))
            If (Cols = True) Then
                MsgBox("", MsgBoxStyle.Critical, "")
                Return 0
            Else
                Dim shutU As Boolean
                shutU = IsNumeric(ds.Tables("time_record").Rows(0).Item(0))
                If shutU = True Then
                    Return CInt(ds.Tables("time_record").Rows(0).Item(0))
                Else
                    MsgBox("", MsgBoxStyle.Critical, "")
                    Return 0
                End If
            End If
        Else
            Return 0
        End If
    End Function

    Private Sub WriteFP_DB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WriteFP_DB.Click
        Dim gameID As Integer
        If FP_DBPath.Text <> "" Then
            gameID = getgameID(FP_DBPath.Text)
            If gameID = -1 Then
                fpdb_Addgame(FP_DBPath.Text)
            End If
            Panel2.Visible = True
            gameID = getgameID(FP_DBPath.Text)
            fpdb_writeSort(FP_DBPath.Text, gameID)
            fpdb_writeunit(FP_DBPath.Text, gameID)
            fpdb_writeItem(FP_DBPath.Text, gameID)
            fpdb_writeTeam(FP_DBPath.Text, gameID)
            fpdb_writeSporter(FP_DBPath.Text, gameID)
            Panel2.Visible = False
        Else
            MsgBox("", MsgBoxStyle.Critical, "")
        End If
    End Sub

    '登记单位: 把比赛文件 Unit 表的参赛单位写入计时库的 unit 表 (figurecode = 比赛号), 已有的不重复写
    Private Sub fpdb_writeunit(ByVal dbname As String, ByVal GID As Integer)
        If dbname = "" Then
            MsgBox("没有任何数据文件名，不合并！", MsgBoxStyle.Critical, myname)
            Exit Sub
        End If
        If GID = -1 Then
            MsgBox("没有组别，不合并！", MsgBoxStyle.Critical, myname)
            Exit Sub
        End If

        Labelmsg.Text = "正在写入参赛单位...."
        Panel2.Refresh()

        Dim conn As New OleDbConnection(ConnStr1 & OpenFileName)
        Dim oledbdata As New DataSet
        Dim odapter1 As New OleDbDataAdapter("SELECT DISTINCT UnitCode, UnitName FROM Unit", conn)
        odapter1.Fill(oledbdata, "Unit")
        If oledbdata.Tables("Unit").Rows.Count > 0 Then
            Dim conn1ac As New OleDbConnection(ConnStr1 & dbname)
            Dim oledbdata1ac As New DataSet
            Dim cmd As OleDbCommand
            conn1ac.Open()
            Try
            ProgressBar1.Maximum = oledbdata.Tables("Unit").Rows.Count - 1
            For i As Integer = 0 To oledbdata.Tables("Unit").Rows.Count - 1
                ProgressBar1.Value = i
                ProgressBar1.Refresh()
                Dim unitname As String = oledbdata.Tables("Unit").Rows(i).Item(1).ToString()
                Dim odapter1ac As New OleDbDataAdapter("SELECT * FROM unit WHERE figurecode=? AND unitname=?", conn1ac)
                odapter1ac.SelectCommand.Parameters.AddWithValue("?", GID)
                odapter1ac.SelectCommand.Parameters.AddWithValue("?", unitname)
                oledbdata1ac.Clear()
                odapter1ac.Fill(oledbdata1ac, "unit")
                If oledbdata1ac.Tables("unit").Rows.Count < 1 Then
                    cmd = New OleDbCommand("INSERT INTO unit (figurecode, unitcode, unitname) VALUES (?,?,?)", conn1ac)
                    cmd.Parameters.AddWithValue("?", GID)
                    cmd.Parameters.AddWithValue("?", oledbdata.Tables("Unit").Rows(i).Item(0).ToString())
                    cmd.Parameters.AddWithValue("?", unitname)
                    cmd.ExecuteNonQuery()
                End If
            Next
            Finally
            conn1ac.Close()
            End Try
        Else
            MsgBox("没有参赛单位，不合并！", MsgBoxStyle.Critical, myname)
        End If
        odapter1.Dispose()
        oledbdata.Dispose()
    End Sub

    Private Sub Gridinitialize(ByVal gridm As FlexCell.Grid, ByVal type As String)
        With gridm
            .Cols = 1
            .Rows = 1

            .Locked = False
            .DataSource = Nothing
            .Cols = 12
            .Rows = 1
            .Column(0).Width = 30
            .Column(1).Width = 80
            .Column(2).Width = 60
            .Column(3).Width = 80
            .Column(4).Width = 60
            .Column(5).Width = 50
            .Column(6).Width = 60
            .Column(7).Width = 50
            .Column(8).Width = 50
            .Column(9).Width = 80
            .Column(10).Width = 80
            .Column(11).Width = 80
            .Column(10).CellType = FlexCell.CellTypeEnum.TimeEditor
            .Column(11).CellType = FlexCell.CellTypeEnum.TimeEditor
            .Column(0).Locked = True
            .Column(1).Locked = True
            .Column(2).Locked = True
            .Column(3).Locked = True
            .Column(4).Locked = True
            .Column(5).Locked = True
            .Column(6).Locked = True
            .Column(7).Locked = True
            .Column(8).Locked = True
            .Column(9).Locked = True

            .Cell(0, 1).Text = ""
            .Cell(0, 2).Text = ""
            .Cell(0, 3).Text = ""
            .Cell(0, 4).Text = ""
            .Cell(0, 5).Text = ""
            .Cell(0, 6).Text = ""
            .Cell(0, 7).Text = ""
            .Cell(0, 8).Text = ""
            .Cell(0, 9).Text = ""
            If type = "" Then
                .Cell(0, 10).Text = ""
            Else
                .Cell(0, 10).Text = ""
            End If
            .Cell(0, 11).Text = ""
        End With
    End Sub

    Private Sub ItemList()
        Try
            Gridinitialize(Grid1, "")
            Gridinitialize(Grid3, "")
            Dim cn As OleDb.OleDbConnection = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & OpenFileName)
            Dim ds As DataSet = New DataSet
            Dim da As OleDb.OleDbDataAdapter

            cn.Open()
            da = New OleDb.OleDbDataAdapter("select * from time_record order by end_time DESC", cn)
            da.Fill(ds, "time_record")
            cn.Close()
            Dim str As String
            For i As Integer = 0 To ds.Tables("time_record").Rows.Count - 1
                If IsDBNull(ds.Tables("time_record").Rows(i).Item(6)) Then
                    str = ds.Tables("time_record").Rows(i).Item(4) & ChrW(9) & "" & ChrW(9) & ds.Tables("time_record").Rows(i).Item(5) & ChrW(9) & ds.Tables("time_record").Rows(i).Item(0) & ChrW(9) & ds.Tables("time_record").Rows(i).Item(1) & ChrW(9) & ds.Tables("time_record").Rows(i).Item(2) & ChrW(9) & ds.Tables("time_record").Rows(i).Item(3) & ChrW(9) & ds.Tables("time_record").Rows(i).Item(8) & ChrW(9) & ds.Tables("time_record").Rows(i).Item(7)
                    Grid1.AddItem(str, True)
                    Grid3.AddItem(str, True)
                Else
                    str = ds.Tables("time_record").Rows(i).Item(4) & ChrW(9) & ds.Tables("time_record").Rows(i).Item(6) & ChrW(9) & ds.Tables("time_record").Rows(i).Item(5) & ChrW(9) & ds.Tables("time_record").Rows(i).Item(0) & ChrW(9) & ds.Tables("time_record").Rows(i).Item(1) & ChrW(9) & ds.Tables("time_record").Rows(i).Item(2) & ChrW(9) & ds.Tables("time_record").Rows(i).Item(3) & ChrW(9) & ds.Tables("time_record").Rows(i).Item(8) & ChrW(9) & ds.Tables("time_record").Rows(i).Item(7)
                    Grid1.AddItem(str, True)
                    Grid3.AddItem(str, True)
                End If

            Next
        Catch ex As Exception
            MsgBox("" + CStr(Err.Number) + "", MsgBoxStyle.Critical, "")
        End Try

    End Sub
End Class
End Namespace
