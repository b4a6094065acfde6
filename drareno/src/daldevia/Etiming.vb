' Builds event and schedule records from the form's grid and two Jet databases, then writes them
' through a joy.joyi instance. Lookups read either sports.mdb under the application's startup
' folder or the database named by OpenFileName. Each lookup opens its own OleDb connection, so
' methods share no connection. Qnpro expands one Project_info name into one event per matching
' Project_match row and classifies each into score type 0 to 4. write_itemifo walks Grid2 row by
' row and writes one plan-match record per row. Both build a fresh joy.joyi from the server, user
' and password text boxes before writing, so those boxes must be filled first.
Imports FlexCell
Imports System.Drawing.Printing
Imports ADODB
Imports System.Data.OleDb

Namespace daldevia
Partial Public Class Etiming
    Inherits System.Windows.Forms.Form

    Friend WithEvents joyi_Server_ip As System.Windows.Forms.TextBox
    Friend WithEvents Grid2 As FlexCell.Grid
    Friend WithEvents joyi_userpass As System.Windows.Forms.TextBox
    Friend WithEvents joyi_username As System.Windows.Forms.TextBox
    Friend WithEvents Labelmsg As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar


#Region "获取奇男项ID"

    ''' <summary>
    ''' Returns the projy_id of the first Project_info row whose projy_name equals qnname. It
    ''' returns 0 when the name is empty or no row matches.
    ''' </summary>
    Private Function getQNID(ByVal qnname As String)

        If qnname <> "" Then
            Dim strname As String = Application.StartupPath + "\sources\sports.mdb"

            Dim adocnn As System.Data.OleDb.OleDbConnection = _
            New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + strname)


            Dim myset As DataSet = New DataSet

            adocnn.Open()

            Dim adoadt As System.Data.OleDb.OleDbDataAdapter = _
            New System.Data.OleDb.OleDbDataAdapter("select projy_id from Project_info where projy_name=?", adocnn)
            ' OleDb binds ? markers by position, not by name, so each AddWithValue call fills the
            ' next ? in the SQL.
            adoadt.SelectCommand.Parameters.AddWithValue("?", qnname)

            adoadt.Fill(myset, "Toda")
            adocnn.Close()
            ' Only the first matching row is used; any further rows with the same name are
            ' ignored.
            If myset.Tables("Toda").Rows.Count > 0 Then

                Return myset.Tables("Toda").Rows(0).Item(0)

            Else

                Return 0

            End If

        Else

            Return 0

        End If
    End Function

#End Region



#Region "分析奇男名称并写入数据库"

    ''' <summary>
    ''' Looks up the projy_id for qnname, then reads every Project_match row whose Mp_appy equals
    ''' qnname. For each row it writes an event, links it to MEID and writes a pre-plan match.
    ''' Nothing is written when qnname is empty or absent from Project_info.
    ''' </summary>
    Private Sub Qnpro(ByVal qnname As String, ByVal MEID As Integer, ByVal itemGroup As String)


        If qnname <> "" Then
            Dim strname As String = Application.StartupPath + "\sources\sports.mdb"

            Dim adocnn As System.Data.OleDb.OleDbConnection = _
            New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + strname)


            Dim myset As DataSet = New DataSet

            adocnn.Open()

            Dim adoadt As System.Data.OleDb.OleDbDataAdapter = _
            New System.Data.OleDb.OleDbDataAdapter("select projy_id from Project_info where projy_name=?", adocnn)
            adoadt.SelectCommand.Parameters.AddWithValue("?", qnname)

            ' Finally closes the connection even when Fill or a joy.joyi call throws; the
            ' exception still reaches the caller.
            Try
            adoadt.Fill(myset, "Toda")

            If myset.Tables("Toda").Rows.Count > 0 Then

                Dim qnID As Integer = myset.Tables("Toda").Rows(0).Item(0)

                ' Clearing the rows drops the Project_info row, so the count taken after the
                ' second Fill into the same "Toda" table covers only Project_match rows.
                myset.Clear()

                adoadt = _
                New System.Data.OleDb.OleDbDataAdapter("select * from Project_match where Mp_appy=?", adocnn)
                adoadt.SelectCommand.Parameters.AddWithValue("?", qnname)

                adoadt.Fill(myset, "Toda")
                Dim sr As Integer = myset.Tables("Toda").Rows.Count

                If sr > 0 Then

                    For j As Integer = 0 To sr - 1

                        ' The event name is the entry name, a space, then Mp_sportsname, e.g. "X"
                        ' and "Y" give "X Y"; getItemTime splits names like this at the first
                        ' space.
                        Dim projyName As String = qnname & " " & myset.Tables("Toda").Rows(j).Item("Mp_sportsname")
                        Dim projyID As Integer = myset.Tables("Toda").Rows(j).Item("mp_id")
                        Dim MPnum As Integer
                        ' A null mp_total defaults the count to 3.
                        If IsDBNull(myset.Tables("Toda").Rows(j).Item("mp_total")) Then

                            MPnum = 3

                        Else

                            MPnum = myset.Tables("Toda").Rows(j).Item("mp_total")

                        End If

                        Dim point As Integer
                        Dim point_str As String
                        '判断成绩类型
                        Dim scoretype As Integer
                        ' A "径赛" row gets its type from the number getnum returns for the name. A
                        ' number at or below SportJFFS gives 0; above it, projyID above SportWD
                        ' gives 1, otherwise 2. The same number becomes point.
                        If myset.Tables("Toda").Rows(j).Item("mp_scoortype") = "径赛" Then


                            Dim btresult As String = getnum(projyName)
                            If Int(btresult) > Int(SportJFFS) Then

                                If projyID > SportWD Then
                                    scoretype = 1
                                    point_str = "优胜次序按名次排定分数和成绩，同一共同名次者以钟表计时成绩排定名次（第一名和第二名为共同名次，则第一名为02分，第二名为01分）。"


                                Else
                                    scoretype = 2
                                    point_str = "优胜次序按平均成绩排定分数和成绩。少于三个运动员者，不取前二名（成绩按测量结果，如前二名为0.99和1.30，测量单位为米，成绩记0.99）。"

                                End If
                            Else
                                scoretype = 0
                                point_str = "只取前三名，以钟表计时成绩排定名次（第二、三名同成绩，则第二、三名分数平分）。"

                            End If
                            point = btresult
                        Else
                            ' Any other row gets type 3 when its name contains "正赛", else type 4,
                            ' and point 0 in both cases.
                            If InStr(projyName, "正赛") > 0 Then
                                '单淘汰赛
                                scoretype = 3
                                point_str = "少于五个运动员者，采用集体计时赛。"
                                point = 0
                            Else
                                scoretype = 4
                                point_str = "只取前三名，以钟表计时成绩排定名次，同成绩分数平分。"
                                point = 0
                            End If
                        End If


                        Dim jinru As New joy.joyi()
                        jinru.server_ip = joyi_Server_ip.Text
                        jinru.Server_user = joyi_username.Text
                        jinru.Server_pass = joyi_userpass.Text
                        ' The eventid returned here ties together the three writes made for this
                        ' row.
                        Dim eventid As Integer = jinru.write_eventinfo(scoretype, point_str, projyName, point, MPnum, projyID)

                        ''    写入奇男记录

                        jinru.write_muleventinfo(qnID, qnname, eventid, MEID)
                        Dim projyGroup_id As Integer
                        Dim agID As Integer
                        If InStr(itemGroup, "大") > 0 Then
                            agID = 1
                        ElseIf InStr(itemGroup, "中") > 0 Then
                            agID = 2
                        Else
                            agID = 3
                        End If

                        Dim groupName As String = itemGroup.Replace("大", "")
                        groupName = groupName.Replace("中", "")
                        groupName = groupName.Replace("小", "")

                        projyGroup_id = jinru.Get_groupID(groupName)

                        jinru.write_preplanmatch(MEID, projyGroup_id, agID, eventid, qnID)


                    Next


                End If
            End If
            Finally
            adocnn.Close()
            End Try

        End If

    End Sub


#End Region


#Region "获取项目类型"
    ''' <summary>
    ''' Maps an item type name to a numeric type. "径赛" gives 0, 1 or 2 by the same thresholds as
    ''' Qnpro, but compares teamNum with SportWD. "竞走" gives 3 when the name contains "正赛", else 4.
    ''' "接力赛" gives 5, "跳高" 6, "跳远" 7, and any other type 4.
    ''' </summary>
    Private Function getITTYPE(ByVal Itemname As String, ByVal ITEM_TypeName As String, ByVal teamNum As Integer) As Integer


        If ITEM_TypeName = "径赛" Then
            Dim point_str As String
            point_str = getnum(Itemname)
            If Int(point_str) > Int(SportJFFS) Then

                If teamNum > SportWD Then

                    Return 1
                Else
                    Return 2

                End If
            Else
                Return 0

            End If
        ElseIf ITEM_TypeName = "竞走" Then
            If InStr(Itemname, "正赛") > 0 Then
                Return 3
            Else
                Return 4
            End If
        ElseIf ITEM_TypeName = "接力赛" Then
            Return 5
        ElseIf ITEM_TypeName = "跳远" Then
            Return 7
        ElseIf ITEM_TypeName = "跳高" Then
            Return 6
        Else
            Return 4
        End If
    End Function

#End Region

#Region "获取项目录取名次"
    ''' <summary>
    ''' Reads itemlqmc from the first sp_item row matching both name and group in the OpenFileName
    ''' database, and falls back to 3 when no row matches.
    ''' </summary>
    Private Function getitemLQMC(ByVal Tname As String, ByVal Tgroup As String) As Integer
        Dim adocnn As System.Data.OleDb.OleDbConnection = _
        New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + OpenFileName)
        Dim myset As DataSet = New DataSet

        adocnn.Open()

        Dim adoadt As System.Data.OleDb.OleDbDataAdapter = _
                New System.Data.OleDb.OleDbDataAdapter("select itemlqmc from sp_item where item_name=? and item_group=?", adocnn)
        ' If(x, "") turns a Nothing argument into an empty string, so each positional parameter
        ' always gets a value.
        adoadt.SelectCommand.Parameters.AddWithValue("?", If(Tname, ""))
        adoadt.SelectCommand.Parameters.AddWithValue("?", If(Tgroup, ""))

        adoadt.Fill(myset, "Toda")
        Dim sr As Integer = myset.Tables("Toda").Rows.Count
        Dim itemtime As Integer
        If sr > 0 Then
            itemtime = myset.Tables("Toda").Rows(0).Item(0)
        Else
            itemtime = 3
        End If
        adocnn.Close()
        Return itemtime
    End Function

#End Region

#Region "获取项目计时录取名次"
    ''' <summary>
    ''' Returns itemlq for the name and group pair from the OpenFileName database. If none matches
    ''' and Tname contains a space, it retries in sports.mdb using the two halves of Tname. It
    ''' returns 3 when that also fails or Tname has no space.
    ''' </summary>
    Public Function getItemTime(ByVal Tname As String, ByVal Tgroup As String) As Integer
        Dim adocnn As System.Data.OleDb.OleDbConnection = _
        New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + OpenFileName)
        Dim myset As DataSet = New DataSet

        adocnn.Open()

        Dim adoadt As System.Data.OleDb.OleDbDataAdapter = _
                New System.Data.OleDb.OleDbDataAdapter("select itemlq from sp_item where item_name=? and item_group=?", adocnn)
        adoadt.SelectCommand.Parameters.AddWithValue("?", If(Tname, ""))
        adoadt.SelectCommand.Parameters.AddWithValue("?", If(Tgroup, ""))

        adoadt.Fill(myset, "Toda")
        Dim sr As Integer = myset.Tables("Toda").Rows.Count
        Dim itemtime As Integer
        If sr > 0 Then
            itemtime = myset.Tables("Toda").Rows(0).Item(0)
        ElseIf InStr(Tname, " ") > 0 Then

            Dim strname As String = Application.StartupPath + "\sources\sports.mdb"
            Dim adocnn1 As System.Data.OleDb.OleDbConnection = _
                        New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + strname)
            Dim item_Name, item_ext As String

            ' Splits at the first space only: for Tname "A B C", InStr gives 2, Left keeps 1
            ' character ("A"), and Right keeps 5 − 2 = 3 characters ("B C").
            item_Name = Strings.Left(Tname, InStr(Tname, " ") - 1)
            item_ext = Strings.Right(Tname, Len(Tname) - InStr(Tname, " "))

            myset.Clear()
            myset = New DataSet

            ' adocnn1 is never opened here; DataAdapter.Fill opens a closed connection itself and
            ' closes it again. The parameters follow the SQL order: item_ext first, then
            ' item_Name.
            adoadt = New System.Data.OleDb.OleDbDataAdapter("Select Itemlq from Sp_Item where Item_ext=? And Item_name=?", adocnn1)
            adoadt.SelectCommand.Parameters.AddWithValue("?", item_ext)
            adoadt.SelectCommand.Parameters.AddWithValue("?", item_Name)
            adoadt.Fill(myset, "Toda")
            sr = myset.Tables("Toda").Rows.Count
            If sr > 0 Then
                itemtime = myset.Tables("Toda").Rows(0).Item(0)
            Else
                itemtime = 3
            End If
        Else
            itemtime = 3
        End If
        ' Only the first connection needs closing; Fill has already closed adocnn1.
        adocnn.Close()
        Return itemtime
    End Function

#End Region


#Region "写入项目信息"
    ''' <summary>
    ''' Writes one plan-match record for meet MEID per Grid2 row. Columns 1 to 9 supply the date,
    ''' stage, start text, item, entry, school level, column 7, count and numbering key. Group and
    ''' numbering counters carry from row to row, so rows must stay in schedule order.
    ''' </summary>
    Private Sub write_itemifo(ByVal MEID As Integer)


        Dim Itemname As String
        Dim point As Integer


        Dim jinru As New joy.joyi()
        jinru.server_ip = joyi_Server_ip.Text
        jinru.Server_user = joyi_username.Text
        jinru.Server_pass = joyi_userpass.Text

        Dim MPnum As Integer
        Dim IF_Lq As Integer
        Dim Projy_id As Integer
        Dim Timepro As Integer
        Dim qnID As Integer
        Dim groupID As Integer
        Dim agID As Integer
        Dim qnname As String
        Dim iren As Integer
        Dim teamNum As Integer
        Dim grID As Integer = 1
        Dim itemNumber As Integer = 0
        Me.Labelmsg.Text = "正在进行数据写入把键盘和鼠标已锁定。。。"
        Me.Labelmsg.Refresh()
        ' The loop starts at row 1, so row 0 is never written. Maximum is Rows and Value is pi +
        ' 1, so the last row (pi = Rows − 1) fills the bar exactly.
        Me.ProgressBar1.Maximum = Grid2.Rows
        For pi As Integer = 1 To Grid2.Rows - 1
            ProgressBar1.Value = pi + 1

            ' groupID gives each grID a pair of ids. With grID = 1, a row whose column 7 contains
            ' "径赛" gets 1 and others get 2; at grID = 2 they get 3 and 4.
            If InStr(Grid2.Cell(pi, 7).Text, "径赛") <> 0 Then

                groupID = grID * 2 - 1

            Else

                groupID = grID * 2

            End If

            ''记场次的起止号
            itemNumber = itemNumber + 1

            Itemname = Grid2.Cell(pi, 4).Text
            qnname = Grid2.Cell(pi, 5).Text
            iren = getItemAuNum(qnname, Itemname)
            IF_Lq = getitemLQMC(qnname, Itemname)
            Timepro = getItemTime(qnname, Itemname)
            Projy_id = jinru.get_ETID(qnname)

            ' Same age-band codes as Qnpro, but only the matched character is removed. The
            ' resulting Itemname is what Get_groupID receives.
            If InStr(Itemname, "大") > 0 Then
                Itemname = Replace(Itemname, "大", "")
                agID = 1
            ElseIf InStr(Itemname, "中") > 0 Then
                Itemname = Replace(Itemname, "中", "")
                agID = 2
            Else
                Itemname = Replace(Itemname, "小", "")
                agID = 3
            End If
            qnID = jinru.Get_groupID(Itemname)

            Dim qnname1 As Integer
            ' School-level code: "中学组" gives 1, "小学组" gives 2, anything else 3.
            If Grid2.Cell(pi, 6).Text = "中学组" Then
                qnname1 = 1
            ElseIf Grid2.Cell(pi, 6).Text = "小学组" Then
                qnname1 = 2
            Else
                qnname1 = 3
            End If

            If InStr(qnname, " ") > 0 Then
                Dim time1 As String = Strings.Left(qnname, InStr(qnname, " ") - 1)
                teamNum = getQNID(time1)
            Else
                teamNum = 0
            End If
            ' An empty column 7 gives point 0 and an empty column 8 gives MPnum 1. Other text is
            ' converted implicitly to Integer, so non-numeric text throws.
            If Grid2.Cell(pi, 7).Text = "" Then
                point = 0
            Else
                point = Grid2.Cell(pi, 7).Text

            End If

            If Grid2.Cell(pi, 8).Text = "" Then
                MPnum = 1
            Else
                MPnum = Grid2.Cell(pi, 8).Text
            End If
            Dim timepro1 As String
            ' Keeps the column 3 text up to its first space, e.g. "A B" gives "A".
            timepro1 = Strings.Left(Grid2.Cell(pi, 3).Text, InStr(Grid2.Cell(pi, 3).Text, " ") - 1)
            Dim lqtimes As String
            ' Stage label: "团体赛" in column 2 maps to "第一阶段"; any other value maps to "第二阶段".
            If Grid2.Cell(pi, 2).Text = "团体赛" Then
                lqtimes = "第一阶段"
            Else
                lqtimes = "第二阶段"
            End If
            ' Column 1 must parse with CDate, or the call throws before anything is written for
            ' this row.
            jinru.write_planmatch(MEID, groupID, itemNumber, qnID, agID, Projy_id, 0, qnname1, point, MPnum, IF_Lq, 1, Timepro, CDate(Grid2.Cell(pi, 1).Text), timepro1, lqtimes)

            ' The guard stops the look-ahead from reading past the last row. A change in column 2
            ' at the next row advances grID, moving that row to the next id pair. A change in
            ' column 9 resets itemNumber to 0, so the next row is numbered 1.
            If pi + 1 < Grid2.Rows Then

                If Grid2.Cell(pi + 1, 2).Text <> Grid2.Cell(pi, 2).Text Then
                    grID = grID + 1
                End If

                If Grid2.Cell(pi + 1, 9).Text <> Grid2.Cell(pi, 9).Text Then
                    itemNumber = 0
                End If
            End If

        Next

    End Sub


#End Region

End Class
End Namespace
