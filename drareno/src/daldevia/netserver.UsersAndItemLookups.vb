' Provides the server form's login check, message logging, outbound sending and the lookups that
' build item, subtype and team lists from Access databases. Login checks and the second lookup in
' GetItemCJGS use 参战队员.mdb beside the executable; the other lookups use the database named by
' OpenFileName. Lookups return tab-prefixed strings, for example vbTab & "A" & vbTab & "B".
' Outbound text goes through sendmessage, which splits it into 1024-character pieces, each sent
' over its own short TCP connection to port 2346 through the shared MytoClient field.
Imports System.Data.OleDb
Imports drareno

Namespace daldevia
Partial Public Class netserver
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Replaced by a new client for each chunk sent by sendmessage; WithEvents lets the form handle
    ''' that client's events.
    ''' </summary>
    Public WithEvents MytoClient As TCPClient

    ''' <summary>
    ''' Expects msg as "account@password"; a msg without "@" leaves KJ with one element, so reading
    ''' KJ(1) throws. Returns "Y" plus the first column of the first matching row, or "null" when
    ''' nothing matches or that column is DBNull.
    ''' </summary>
    Private Function CheckUser(ByVal msg As String, ByVal Ipstr As String) As String
        Dim Kcount As Integer
        Dim KJ() As String
        Dim txtzh As String
        Dim txtmm As String
        Dim oda As OleDbDataAdapter
        Dim cona As OleDbConnection
        Dim DsADD As DataSet

        Dim fileName As String
        Dim Result As String

        Try

        Catch ex As Exception

        End Try
        KJ = msg.Split("@")
        txtzh = KJ(0)
        txtmm = KJ(1)
        DsADD = New DataSet
        fileName = Application.StartupPath & "\参战队员.mdb"
        cona = New OleDbConnection("PROVIDER=Microsoft.Jet.OLEDB.4.0; DATA SOURCE=" & fileName)
        cona.Open()
        ' Jet's OleDb provider binds "?" parameters by position, so the account must be added
        ' before the password.
        oda = New OleDbDataAdapter("SELECT * FROM 标准1 WHERE 会员帐号=? AND 会员密码=?", cona)
        oda.SelectCommand.Parameters.AddWithValue("?", txtzh)
        oda.SelectCommand.Parameters.AddWithValue("?", txtmm)
        oda.Fill(DsADD, "Item")
        Kcount = DsADD.Tables("Item").Rows.Count
        cona.Close()
        If Kcount > 0 Then
            If IsDBNull(DsADD.Tables("Item").Rows(0)(0)) Then
                Result = "null"
            Else
                Result = "Y" & DsADD.Tables("Item").Rows(0)(0)
                ' Only a successful login is recorded in GridUser, as IP, time, account and the
                ' looked-up value separated by tabs.
                GridUser.AddItem((Ipstr & vbTab & Now & vbTab & txtzh & vbTab) + DsADD.Tables("Item").Rows(0)(0), True)
            End If
        Else
            Result = "null"
        End If

        Return Result
    End Function
    Private Sub taskmsg(ByVal ClIP As String, ByVal Msg As String)

        '加载消息窗口事件
        Dim ts As DateTime
        ts = Now
        ' Replacing CRLF with tabs turns each line of the client message into its own grid column,
        ' so the saved result is read from column 6 of the new last row.
        Grid1.AddItem(ClIP & vbTab & Msg.Replace(vbCrLf, vbTab) & vbTab & Format(ts, "yyyy-MM-dd HH:mm:ss"), True)
        If CheckBoxSave.Checked Then
            If savecj(Grid1.Cell(Grid1.Rows - 1, 6).Text) Then
                Grid1.Cell(Grid1.Rows - 1, 8).Text = "成绩写入成功"
                Grid1.Range(Grid1.Rows - 1, 1, Grid1.Rows - 1, 8).BackColor = Color.Coral
            Else
                Grid1.Cell(Grid1.Rows - 1, 8).Text = "成绩写入失败"
                Grid1.Range(Grid1.Rows - 1, 1, Grid1.Rows - 1, 8).BackColor = Color.White
            End If
        End If
    End Sub
    Private Sub sendmessage(ByVal SendIP As String, ByVal messages As String)
        Dim i As Integer, Rms As String, sms As String
        '发送信息给客户端
        If messages = "" Then
            MsgBox("数据不能为空~~", MsgBoxStyle.OkOnly)
        ElseIf SendIP = "" Then
            MsgBox("接收端不能为空~~", MsgBoxStyle.OkOnly)
        Else
            i = messages.Length
            ' Recursion sends the first 1024 characters, then calls itself with the rest; 2500
            ' characters go out as 1024, 1024 and 452 in that order.
            If i > 1024 Then  '大于1024个才分包  
                Rms = Microsoft.VisualBasic.Left(messages, 1024)
                MytoClient = New TCPClient(SendIP, 2346, 1024, 30)
                MytoClient.ConnectHost() '连接到服务器。
                ' Unicode here is UTF-16, so a 1024-character chunk becomes 2048 bytes.
                MytoClient.SendData((System.Text.Encoding.Unicode.GetBytes(Rms)))
                MytoClient.Close()
                sms = Microsoft.VisualBasic.Right(messages, i - 1024)
                sendmessage(SendIP, sms)
            Else
                messages = messages & vbNullString '结束符
                MytoClient = New TCPClient(SendIP, 2346, 1024, 30)
                MytoClient.ConnectHost() '连接到服务器。
                '发送数据。
                MytoClient.SendData((System.Text.Encoding.Unicode.GetBytes(messages)))
                '断开连接。
                MytoClient.Close()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Builds a six-part, dot-joined format string from the project settings table, or returns a
    ''' string starting "ERROR!" when no settings row is found.
    ''' </summary>
    Private Function GetItemCJGS(ByVal Gname As String, ByVal Iname As String)
        '重载 获取成绩格式
        Dim GSS As String = ""
        Dim i As Integer = 0
        Dim Gname2 As String = ""
        Dim itemname2 As String = ""
        Dim b1 As String
        Dim b2 As String
        Dim b3 As String
        Dim b4 As String
        Dim b5 As String
        Dim b6 As String
        Dim oda As System.Data.OleDb.OleDbDataAdapter
        Dim cona As OleDbConnection = New OleDbConnection("PROVIDER=Microsoft.Jet.OLEDB.4.0; DATA SOURCE=" & OpenFileName)
        Dim cona1 As OleDbConnection

        Dim DsADD As DataSet = New DataSet
        Dim fileName1 As String = Application.StartupPath & "\参战队员.mdb"

        cona1 = New OleDbConnection("PROVIDER=Microsoft.Jet.OLEDB.4.0; DATA SOURCE=" & fileName1)
        cona.Open()
        ' Items are first looked up by their full name in the group Gname.
        oda = New OleDbDataAdapter("select 成绩格式,对应查询表,对应工作表 from 项目设置表 where 项目名=? and 组别=?", cona)
        oda.SelectCommand.Parameters.AddWithValue("?", Iname)
        oda.SelectCommand.Parameters.AddWithValue("?", Gname)
        oda.Fill(DsADD, "Item")
        i = DsADD.Tables("Item").Rows.Count
        cona.Close()
        If i > 0 Then
            b1 = DsADD.Tables("Item").Rows(0)(0)
            b2 = DsADD.Tables("Item").Rows(0)(1)
            b3 = DsADD.Tables("Item").Rows(0)(2)
            b4 = DsADD.Tables("Item").Rows(0)(4)
            b5 = DsADD.Tables("Item").Rows(0)(5)
            b6 = DsADD.Tables("Item").Rows(0)(6)
            GSS = b1 & "." & b2 & "." & b3 & "." & b4 & "." & b5 & "." & b6
            DsADD.Clear()
        Else
            ' For a name like "跳远[甲", itemname2 becomes "跳远" and Gname2 becomes "甲". With no "[",
            ' InStr is 0, so itemname2 is empty and Gname2 is the whole name.
            itemname2 = Microsoft.VisualBasic.Left(Iname, Math.Max(InStr(Iname, "[") - 1, 0))
            Gname2 = Microsoft.VisualBasic.Right(Iname, Len(Iname) - InStr(Iname, "["))
            cona.Open()
            oda = New OleDbDataAdapter("select 成绩格式,对应查询表,对应工作表 from 项目设置表 where 项目名=? and 组别=?", cona)
            oda.SelectCommand.Parameters.AddWithValue("?", itemname2)
            oda.SelectCommand.Parameters.AddWithValue("?", Gname)
            oda.Fill(DsADD, "ItemAll")
            i = DsADD.Tables("ItemAll").Rows.Count
            cona.Close()
            If i > 0 Then
                ' Only parts 3 and 5 are taken from the base item's row in the main database; the
                ' other parts come from the class row looked up next.
                b3 = DsADD.Tables("ItemAll").Rows(0)(2)
                b5 = DsADD.Tables("ItemAll").Rows(0)(5)
                cona1.Open()
                oda = New OleDbDataAdapter("select 对应查询表,对应工作表 from 项目设置表 where 项目名=? and 组别=?", cona1)
                oda.SelectCommand.Parameters.AddWithValue("?", itemname2)
                oda.SelectCommand.Parameters.AddWithValue("?", Gname2)
                oda.Fill(DsADD, "ItemAll")
                i = DsADD.Tables("ItemAll").Rows.Count
                cona1.Close()

                If i > 0 Then
                    b1 = DsADD.Tables("ItemAll").Rows(0)(0)
                    b2 = DsADD.Tables("ItemAll").Rows(0)(1)
                    b4 = DsADD.Tables("ItemAll").Rows(0)(3)
                    b6 = DsADD.Tables("ItemAll").Rows(0)(4)
                    GSS = b1 & "." & b2 & "." & b3 & "." & b4 & "." & b5 & "." & b6
                Else
                    GSS = "ERROR!没有设置对应的查询表1"
                End If
            Else
                GSS = "ERROR!没有设置对应的查询表2"
            End If
            DsADD.Clear()
        End If
        Return GSS

    End Function
    ''' <summary>
    ''' Returns the distinct item names for a group as a tab-prefixed list, or an empty string when
    ''' there are none.
    ''' </summary>
    Private Function LoadListItem(ByVal groupname As String)

        ' 加载项目列表

        Dim i As Integer
        Dim i1 As Integer
        Dim ItemList As Object
        Dim oda As System.Data.OleDb.OleDbDataAdapter
        Dim fileName1 As String
        Dim fileName As String

        fileName1 = Application.StartupPath & "\参战队员.mdb"
        fileName = OpenFileName
        Dim conb As OleDbConnection = New OleDbConnection("PROVIDER=Microsoft.Jet.OLEDB.4.0; DATA SOURCE=" & fileName)
        Dim DsADD As DataSet = New DataSet
        conb.Open()
        Try
        ' LIKE lets groupname carry Jet wildcards; without any, it matches the trimmed name
        ' exactly.
        oda = New System.Data.OleDb.OleDbDataAdapter("select distinct 项目名 from 项目设置表  where 组别 like ?", conb)
        oda.SelectCommand.Parameters.AddWithValue("?", Trim(groupname))
        oda.Fill(DsADD, "Item")
        ItemList = ""
        For i = 0 To DsADD.Tables("Item").Rows.Count - 1
            ' The item 跳远 is expanded into one entry per class from 类型项目表, written as
            ' "item[class".
            If DsADD.Tables("Item").Rows(i)(0) <> "跳远" Then
                ItemList = ItemList & vbTab & DsADD.Tables("Item").Rows(i)(0)
            Else
                ' When the members database is missing, a message box is shown and this item adds
                ' nothing to the list, while the other items are still listed.
                If Dir(fileName1, vbNormal) = "" Then
                    MsgBox("没有[参战队员.mdb]该文件，请检查", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "错误！")
                Else

                    Dim conc1 As OleDbConnection = New OleDbConnection("PROVIDER=Microsoft.Jet.OLEDB.4.0; DATA SOURCE=" & fileName1)
                    Dim Dsadd1 As DataSet = New DataSet
                    conc1.Open()
                    Dim odb1 As System.Data.OleDb.OleDbDataAdapter
                    odb1 = New System.Data.OleDb.OleDbDataAdapter("select distinct classname from 类型项目表  where 项目名 like ?", conc1)
                    odb1.SelectCommand.Parameters.AddWithValue("?", DsADD.Tables("Item").Rows(i)(0))
                    odb1.Fill(Dsadd1, "Item")
                    conc1.Close()
                    For i1 = 0 To Dsadd1.Tables("Item").Rows.Count - 1
                        ItemList = ItemList & vbTab & DsADD.Tables("Item").Rows(i)(0) + "[" + Dsadd1.Tables("Item").Rows(i1)(0)
                    Next
                    Dsadd1.Dispose()
                    odb1.Dispose()
                End If
            End If

        Next
        Finally
            ' Closing in Finally releases the main database even if a query or the expansion fails
            ' partway.
            conb.Close()
        End Try
        conb = Nothing

        Return ItemList

    End Function

    ''' <summary>
    ''' Returns the distinct subtype names for an item in a group as a tab-prefixed list, sorted by
    ''' the same expression the query selects.
    ''' </summary>
    Private Function LoadListItemtype(ByVal Gname As String, ByVal Iname As String)


        Dim i1 As Integer
        Dim ItemList As Object
        Dim oda As System.Data.OleDb.OleDbDataAdapter
        Dim conb As OleDbConnection = New OleDbConnection("PROVIDER=Microsoft.Jet.OLEDB.4.0; DATA SOURCE=" & OpenFileName)
        Dim DsADD As DataSet = New DataSet
        conb.Open()
        oda = New System.Data.OleDb.OleDbDataAdapter("select  distinct iif(组别 like'正柜正组 ',  groupname,   iname) from 项目设置表  where iname = ? and 组别 =? order by iif(组别 like'正柜正组 ',  groupname,   iname)", conb)
        oda.SelectCommand.Parameters.AddWithValue("?", Iname.Trim)
        oda.SelectCommand.Parameters.AddWithValue("?", Gname.Trim)
        oda.Fill(DsADD, "Item")
        ItemList = ""
        For i1 = 0 To DsADD.Tables("Item").Rows.Count - 1
            ItemList = ItemList & vbTab & DsADD.Tables("Item").Rows(i1)(0)
        Next
        conb.Close()
        conb = Nothing
        ' If any returned name contains "汇总", the whole list is discarded and an empty string is
        ' returned.
        If InStr(ItemList, "汇总") > 0 Then ItemList = ""
        Return ItemList
    End Function

    ''' <summary>
    ''' Returns the unit names registered for one item, group and subitem, ordered by unit number,
    ''' as a tab-prefixed list; all three inputs are trimmed before binding.
    ''' </summary>
    Private Function LoadAllTeam(ByVal Gname As String, ByVal Iname As String, ByVal Itype As String)


        Dim i1 As Integer
        Dim ItemList As Object
        Dim oda As System.Data.OleDb.OleDbDataAdapter
        Dim conb As OleDbConnection = New OleDbConnection("PROVIDER=Microsoft.Jet.OLEDB.4.0; DATA SOURCE=" & OpenFileName)
        Dim DsADD As DataSet = New DataSet
        conb.Open()
        oda = New System.Data.OleDb.OleDbDataAdapter("select  单位名 from 单位表  where 项目名 = ? and 组别 =? and 小项目=? order by 单位号", conb)
        oda.SelectCommand.Parameters.AddWithValue("?", Iname.Trim)
        oda.SelectCommand.Parameters.AddWithValue("?", Gname.Trim)
        oda.SelectCommand.Parameters.AddWithValue("?", Itype.Trim)
        oda.Fill(DsADD, "Item")
        ItemList = ""
        For i1 = 0 To DsADD.Tables("Item").Rows.Count - 1
            ItemList = ItemList & vbTab & DsADD.Tables("Item").Rows(i1)(0)
        Next
        conb.Close()
        conb = Nothing
        Return ItemList
    End Function
End Class
End Namespace
