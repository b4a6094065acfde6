Imports System.Net.Sockets
Imports Aspose.Cells


Namespace drareno
Partial Public Class MorServer
    Inherits System.Windows.Forms.Form

    '比赛文件和用户库 (dat\mormsg.mdb) 的连接串前缀
    Private Const lstr_DBConn1 As String = ConnStr1

#Region "load game DB"
    Private Function loadGametable(ByVal msg As String)

        msg = msg.Replace("&lt;" & "br" & "&gt;", "")
        msg = un_code(msg)
        msg = msg.Replace("<br>", "")
        msg = msg.Replace("&gt;", "#")
        msg = msg.Replace("&lt;", "#")
        Dim tmp As String
        tmp = msg
        Dim gameid, TeamPlay, tVoice As String, i As Integer

        Dim itemresult As Object
        Dim teamlibrary() As String = tmp.Split("#")


        Dim t1myDataAdapter As System.Data.OleDb.OleDbDataAdapter
        Dim t1Connection As New System.Data.OleDb.OleDbConnection(lstr_DBConn1 & ModuleMain.OpenFileName)
        Dim t1DataSet As New System.Data.DataSet
        Dim strtTaskSql As String

        Dim gida, gidb As String
        t1Connection.Open()

        strtTaskSql = "SELECT playID,teamaName ,teambName,format(playtime,""MM月dd日hh時mm分"") as playtm FROM gameTable where sportsname=?  and match=?  and playtype=?   order by playtm "
        t1myDataAdapter = New System.Data.OleDb.OleDbDataAdapter(strtTaskSql, t1Connection)
        t1myDataAdapter.SelectCommand.Parameters.AddWithValue("sportsname", teamlibrary(1))
        t1myDataAdapter.SelectCommand.Parameters.AddWithValue("match", teamlibrary(0))
        t1myDataAdapter.SelectCommand.Parameters.AddWithValue("playtype", teamlibrary(2))
        t1myDataAdapter.Fill(t1DataSet, "Table")
        itemresult = ""
        gida = "99"
        gidb = ""
        For i = 0 To t1DataSet.Tables("Table").Rows.Count - 1
            gidb = t1DataSet.Tables("Table").Rows(i).Item(3)
            If (i > 0) And (gidb <> gida) Then
                itemresult = itemresult & "<br>"
            End If
            gida = t1DataSet.Tables("Table").Rows(i).Item(3)
            '取賽事ID
            If IsDBNull(t1DataSet.Tables("Table").Rows(i).Item(0)) Then
                gameid = ""
            Else
                gameid = t1DataSet.Tables("Table").Rows(i).Item(0)
            End If
            '取隊伍A名稱
            If IsDBNull(t1DataSet.Tables("Table").Rows(i).Item(1)) Then
                TeamPlay = ""
            Else
                TeamPlay = IdToName(t1DataSet.Tables("Table").Rows(i).Item(1))
            End If
            '取隊伍B名稱
            If IsDBNull(t1DataSet.Tables("Table").Rows(i).Item(2)) Then
                tVoice = ""
            Else
                tVoice = NumtoVioce(t1DataSet.Tables("Table").Rows(i).Item(2))
            End If
            If gameid <> "" Then itemresult = itemresult & "<item id='" & gameid & "'>"

            If tVoice = TeamPlay Then itemresult = itemresult & tVoice & "</item>" Else itemresult = itemresult & tVoice & "&nbsp;vs&nbsp;&nbsp;" & TeamPlay & "</item>"

        Next i

        If itemresult = "" Then
            itemresult = "<item id='' >-----開賽時間無賽事----</item>"
        Else

            itemresult = "<item id='' >----請選擇賽事----</item>" & teamlibrary(0) & teamlibrary(1) & teamlibrary(2) & vbCrLf & "," & "<item id='' >" & teamlibrary(0) & teamlibrary(1) & teamlibrary(2) & "</item><br>" & itemresult
        End If


        t1Connection.Close()
        t1Connection = Nothing
        Return itemresult
    End Function
#End Region

#Region "時間獲取"
    Private Function getItemTimeSet()
        Dim TotalNum As Integer, i As Integer

        Dim NItime As String, NIname As String, Run As String, matchs As String, slt As String
        Dim myDataAdapter As System.Data.OleDb.OleDbDataAdapter
        Dim NewServerConnection As New System.Data.OleDb.OleDbConnection(lstr_DBConn1 & ModuleMain.OpenFileName)
        Dim NewServerDataSet As New System.Data.DataSet
        Dim strtTaskSql As String
        Dim itemresult
        NewServerConnection.Open()
        strtTaskSql = "SELECT datemonth,dateweek,dateday,playTime FROM  gameTime order by datemonth,dateweek,dateday"
        myDataAdapter = New System.Data.OleDb.OleDbDataAdapter(strtTaskSql, NewServerConnection)
        myDataAdapter.Fill(NewServerDataSet, "Table")

        TotalNum = NewServerDataSet.Tables("Table").Rows.Count
        NewServerConnection.Close()
        itemresult = ""
        For i = 0 To TotalNum - 1
            If IsDBNull(NewServerDataSet.Tables("Table").Rows(i).Item(0)) Then
                NItime = ""
            Else
                NItime = NewServerDataSet.Tables("Table").Rows(i).Item(0)
            End If
            If IsDBNull(NewServerDataSet.Tables("Table").Rows(i).Item(1)) Then
                NIname = ""
            Else
                NIname = NewServerDataSet.Tables("Table").Rows(i).Item(1)
            End If
            If IsDBNull(NewServerDataSet.Tables("Table").Rows(i).Item(2)) Then
                Run = ""
            Else
                Run = NewServerDataSet.Tables("Table").Rows(i).Item(2)
            End If
            If IsDBNull(NewServerDataSet.Tables("Table").Rows(i).Item(3)) Then
                matchs = ""
            Else
                matchs = NewServerDataSet.Tables("Table").Rows(i).Item(3)
            End If

            If NewServerDataSet.Tables("Table").Columns.Count <= 4 OrElse IsDBNull(NewServerDataSet.Tables("Table").Rows(i).Item(4)) Then
                slt = ""
            Else
                slt = NewServerDataSet.Tables("Table").Rows(i).Item(4)
            End If

            itemresult = itemresult & NItime & "," & NIname & "," & Run & "," & matchs & "," & slt & "<br>"
        Next i
        If itemresult = "" Then
            itemresult = "<item id='' >-----時間段1無資料---</item>"
        Else


            itemresult = "<item id='' >----請選擇時間----</item>" & itemresult
        End If

        Return itemresult
    End Function
#End Region


#Region "獲取用戶信息"
    Private Function CheckUser(ByVal msg As String) As String

        Try

        Catch ex As Exception

        End Try
        Dim itemid As Integer
        Dim Messagetmp As String()
        Dim userName, userPassword As String
        Dim userMrValueDataSet As New DataSet
        Dim userMrValueConnection As System.Data.OleDb.OleDbConnection
        Dim userMrValueDataAdapter As System.Data.OleDb.OleDbDataAdapter
        Dim DBConnstr As String
        Messagetmp = msg.Split("@")
        userName = Messagetmp(0)
        userPassword = Messagetmp(1)

        DBConnstr = Application.StartupPath & "\dat\mormsg.mdb"
        userMrValueConnection = New System.Data.OleDb.OleDbConnection(lstr_DBConn1 & DBConnstr)
        userMrValueConnection.Open()
        userMrValueDataAdapter = New System.Data.OleDb.OleDbDataAdapter("select userid from userTable where username=? and password=?;", userMrValueConnection)
        userMrValueDataAdapter.SelectCommand.Parameters.AddWithValue("username", userName)
        userMrValueDataAdapter.SelectCommand.Parameters.AddWithValue("password", userPassword)
        userMrValueDataAdapter.Fill(userMrValueDataSet, "Table")

        itemid = userMrValueDataSet.Tables("Table").Rows.Count
        userMrValueConnection.Close()
        If itemid > 0 Then
            If IsDBNull(userMrValueDataSet.Tables("Table").Rows(0).Item(0)) Then
                Return "0000"
            Else
                Return "user" & userMrValueDataSet.Tables("Table").Rows(0).Item(0)
            End If
        Else
            Return "0000"
        End If
    End Function
#End Region

    Private Function FindBuf(ByVal Str As String) As Integer
        Dim i As Integer
        For i = 0 To 19
            If BufStr(i, 1) = Str Then
                Return i
            End If
        Next

        For i = 0 To 19
            If BufStr(i, 1) = "" Then
                Return i
            End If
        Next
        Return 99
    End Function

#Region "平臺信息"
    Private Sub taskmsg(ByVal ClIP As String, ByVal Msg As String)
        Dim tmp() As String
        Dim n As Integer
        Dim dtm As Date
        Dim nGameID, nRount, nNumber, nProc As String
        Dim nID As Integer
        Msg = un_code(Msg)
        dtm = Now()

        Msg = Msg.Replace(ControlChars.Cr, "")
        Msg = Msg.Replace(ControlChars.Lf, "")
        n = Msg.Length
        tmp = Msg.Split("|")
        If tmp.Length >= 5 Then
            nGameID = tmp(0)
            nRount = tmp(1)
            nNumber = tmp(2)
            nProc = tmp(3)
            Dim tmp4 As String
            tmp4 = tmp(4)
            If nProc = "接收數據" Then
                nID = FindBuf(nGameID & nRount & nNumber)
                If Not nID = 99 Then
                    tmp4 = BufStr(nID, 2) & tmp4
                    BufStr(nID, 2) = ""
                    BufStr(nID, 1) = ""
                End If
                Grid1.AddItem(ClIP & "," & nGameID & "," & nRount & "," & nNumber & "," & tmp4 & "," & Format(dtm, "yyyy-MM-dd HH:mm:ss"), True)
                If CheckBoxSave.Checked = True Then
                    If savecj(Grid1.Cell(Grid1.Rows - 1, 6).Text) = True Then
                        Grid1.Cell(Grid1.Rows - 1, 8).Text() = "已入庫"
                        Grid1.Range(Grid1.Rows - 1, 1, Grid1.Rows - 1, 8).BackColor = Color.Coral
                    Else
                        Grid1.Cell(Grid1.Rows - 1, 8).Text() = "對戰結束"
                        Grid1.Range(Grid1.Rows - 1, 1, Grid1.Rows - 1, 8).BackColor = Color.White
                    End If
                End If
            Else
                nID = FindBuf(nGameID & nRount & nNumber)
                If Not nID = 99 Then
                    BufStr(nID, 1) = nGameID & nRount & nNumber
                    BufStr(nID, 2) = BufStr(nID, 2) & tmp4
                End If
            End If

        End If
    End Sub
#End Region


#Region "把採集的入庫"
    Private Function savecj(ByVal cjstr As String) As Boolean
        Dim tmp4 As String()
        Dim tmp As String()
        Dim i As Integer
        Dim MyConnection As System.Data.OleDb.OleDbConnection
        Dim strNewTaskSql As String
        Dim strinto As String
        Dim strTail As String
        Dim d2 As String
        Dim pro As Mpross
        pro = New Mpross
        pro.Show(Me)
        tmp4 = cjstr.Split("$")
        strNewTaskSql = ""
        strinto = ""

        MyConnection = New System.Data.OleDb.OleDbConnection(lstr_DBConn1 & ModuleMain.OpenFileName)
        pro.ProgressBar1.Maximum = tmp4.Length + 1
        pro.Label1.Text = "正在入庫..."
        For Each d2 In tmp4
            pro.ProgressBar1.Value = i
            Application.DoEvents()
            i = i + 1

            If Not d2 = "" Then
                tmp = d2.Split("@")
                strNewTaskSql = ""
                If tmp.Length >= 4 Then

                    If Not tmp(3) = "" Then
                        ' A record is id@var@min@amount, as daldevia's netserver.savecj reads it: the
                        ' amount is added to the bet of the gamelist row with that id, var and min,
                        ' each value a parameter (an empty var or min matches '').
                        strTail = " where id=?"
                        If tmp(1) = "" Then
                            strTail = strTail & " and var=''"
                        Else
                            strTail = strTail & " and var=?"
                        End If
                        If tmp(2) = "" Then
                            strTail = strTail & " and min=''"
                        Else
                            strTail = strTail & " and min=?"
                        End If
                        If tmp(0) = "" Then
                            strNewTaskSql = "update gamelist set bet=bet+?"
                        Else
                            strNewTaskSql = "update gamelist set bet=bet+?" & strTail
                        End If
                    End If
                End If

                If Not strNewTaskSql = "" Then
                    MyConnection.Open()
                    Dim MycommandSave As New System.Data.OleDb.OleDbCommand(strNewTaskSql, MyConnection)
                    Try
                        MycommandSave.Parameters.AddWithValue("?", CDbl(tmp(3)))
                        If tmp(0) <> "" Then
                            MycommandSave.Parameters.AddWithValue("?", tmp(0))
                            If tmp(1) <> "" Then MycommandSave.Parameters.AddWithValue("?", tmp(1))
                            If tmp(2) <> "" Then MycommandSave.Parameters.AddWithValue("?", tmp(2))
                        End If
                        MycommandSave.ExecuteNonQuery()
                    Catch
                        MyConnection.Close()
                        pro.Close()
                        pro.Dispose()
                        Throw
                    End Try

                    MycommandSave = Nothing
                    MyConnection.Close()
                End If


            End If

        Next d2
        savecj = True
        pro.Close()
        pro.Dispose()

    End Function
#End Region

End Class
End Namespace
