' Builds the text replies the server sends to clients asking for game data, and records logged-in
' clients in a speaking list. Each request has a fixed prefix removed and is split on '#' into
' game name, schedule and type. Those fields drive OleDb queries against the file formed from
' DB.OpenGame and OpenFileName. loadgameJZ must finish its schedule lookup before calling getJZ,
' because the ScheduleID it finds is stored in the shared field ItemLQMC, which getJZ's query
' reads. Rows are joined into one string, and an empty result is replaced by a fixed
' GetStringEncrypt value.
Imports daldevia.JS_InsertUnitSorts
Imports System.Data.OleDb
Imports Microsoft.Win32
Imports Aspose.Words
Imports System.Management
Imports System.Security.Cryptography
Imports Aspose.Cells
Imports Interop.ADOX
Imports drareno

Namespace daldevia
Partial Public Class netserver
    Inherits System.Windows.Forms.Form

    '比赛文件的连接串前缀 (DB.OpenGame & OpenFileName)
    Private NotInheritable Class DB
        ''' <summary>
        ''' Every connection in this file is opened with this constant followed by OpenFileName.
        ''' </summary>
        Public Const OpenGame As String = ConnStr1
    End Class

#Region "获取键值"
    ''//****************************************************************************
    ''功能：带回需要加载的数据
    ''参数：msg:客户端发送的信息
    ''返回：键值
    ''日期：2009-03
    ''//****************************************************************************

    Private Function loadgameJZ(ByVal msg As String)
        ' Strips the request prefix. The rest must hold at least three '#'-separated fields,
        ' because SplitString(0), (1) and (2) are indexed without a length check.
        msg = msg.Replace(GetStringEncrypt("ubFPue2oWC6WpObUEQe5o8OyZbKraQJs3RWvOyO1TH2u7vVj0j6vCqUd431Yg+euZHIPMNQBPH21Fc3De4ag3u0wRtcQbD61zrPuXBaVtAs="), "")

        Dim sItem As String = msg
        Dim sCount As Integer
        ' Chr(35) is '#'. For example, "A#B#C" gives game name "A", schedule "B" and type "C".
        Dim SplitString() As String = sItem.Split(Chr(35))
        Dim sitem2 As Object
        Dim Adp As OleDbDataAdapter
        Dim cn As OleDbConnection
        Dim ds As DataSet
        cn = New OleDbConnection(DB.OpenGame & OpenFileName)
        ds = New DataSet
        cn.Open()
        ' Single quotes in each value are doubled so the value stays inside its SQL literal, so
        ' O'Neil becomes 'O''Neil'.
        Adp = New OleDbDataAdapter("Select ScheduleID from Game_Schedule where Schedule='" & Replace(SplitString(1), "'", "''") & "' and Gname='" & Replace(SplitString(0), "'", "''") & "'", cn)
        Adp.Fill(ds, "app")
        sCount = ds.Tables("app").Rows.Count
        ' ItemLQMC keeps 6 when neither lookup finds a row, and getJZ then filters with LQMC=6.
        ItemLQMC = 6
        If sCount > 0 Then
            ItemLQMC = ds.Tables("app").Rows(0).Item(0)
            ' Clearing the DataSet leaves the "app" table empty, so any later Fill into it does
            ' not mix in old rows.
            ds.Clear()
        Else
            ' When the exact schedule is not found, it is retried with the text before the first
            ' "vs". For "AvsB", InStr gives 2 and Left keeps "A". With no "vs", the whole schedule
            ' is retried unchanged.
            Dim GName As String = If(InStr(SplitString(1), "vs") > 0, Strings.Left(SplitString(1), InStr(SplitString(1), "vs") - 1), SplitString(1))
            Dim GName1 As String = Strings.Right(ItemName, Len(ItemName) - InStr(ItemName, "vs"))
            Adp = New OleDbDataAdapter("Select ScheduleID from Game_Schedule where Schedule='" & Replace(GName, "'", "''") & "' and Gname='" & Replace(SplitString(0), "'", "''") & "'", cn)
            Adp.Fill(ds, "app")
            sCount = ds.Tables("app").Rows.Count
            If sCount > 0 Then
                ItemLQMC = ds.Tables("app").Rows(0).Item(0)
            End If
            ds.Clear()
        End If
        cn.Close()

        ' This call must stay after the lookup above, since getJZ filters on the ItemLQMC value
        ' set there.
        sitem2 = getJZ(SplitString(0), SplitString(1), SplitString(2))
        ' An empty reply from getJZ means no matching row had a non-empty fourth column.
        If sitem2 = "" Then
            sitem2 = GetStringEncrypt("QKSUoDwlfDqNGs9trd/RVA==")
        Else
            ' The three request fields are joined with no separator between them, and '$'
            ' separates this header from the row data.
            sitem2 = GetStringEncrypt("gCyJ68ULcWj/O9bVtqSAjA==") & SplitString(0) & SplitString(1) & SplitString(2) & GetStringEncrypt("oCpEITDW2+LPECIgtmowoA==") & "$" & sitem2
        End If
        Return sitem2
    End Function

    ''' <summary>
    ''' Reads the Game_Ball rows for one game, schedule and type, using the LQMC value left in
    ''' ItemLQMC. Each kept row becomes ten '#'-separated fields ending in '$'.
    ''' </summary>
    Private Function getJZ(ByVal Gname As String, ByVal Iname As String, ByVal Itype As String) As String
        Dim IPaveGold, Iowner As String
        Dim ItemName, ItemSport, ItemName2, ItemDate, ItemCount, SFDZ, RegUnit1, IPend As String
        Dim ItemName1 As String
        Dim strSql As String
        Dim Adp As OleDbDataAdapter
        Dim cn As OleDbConnection
        Dim ds As DataSet
        cn = New OleDbConnection(DB.OpenGame & OpenFileName)
        ds = New DataSet
        cn.Open()
        ' LQMC is compared without quotes, so ItemLQMC must hold a number. Ordering by id fixes
        ' the order of records in the reply.
        strSql = "Select * from Game_Ball where ScheduleID='" & Replace(Iname, "'", "''") & "' and Gname='" & Replace(Gname, "'", "''") & "' and LX='" & Replace(Itype, "'", "''") & "' and LQMC=" & ItemLQMC & " order by id asc"
        Adp = New OleDbDataAdapter(strSql, cn)
        Adp.Fill(ds, "app")
        ItemName1 = ""
        ' Columns are read by position from Select *, so the reply depends on the table's column
        ' order. A DBNull value becomes an empty string.
        For Count As Integer = 0 To ds.Tables("app").Rows.Count - 1
            If IsDBNull(ds.Tables("app").Rows(Count).Item(0)) Then
                IPaveGold = ""
            Else
                IPaveGold = ds.Tables("app").Rows(Count).Item(0)
            End If
            If IsDBNull(ds.Tables("app").Rows(Count).Item(1)) Then
                ItemName = ""
            Else
                ' The second column is passed through IdToName instead of being sent as stored.
                ItemName = IdToName(ds.Tables("app").Rows(Count).Item(1))
            End If
            ' The sport field comes from Sportifo and is the same for every row.
            ItemSport = Sportifo

            If IsDBNull(ds.Tables("app").Rows(Count).Item(2)) Then
                Iowner = ""
            Else
                Iowner = ds.Tables("app").Rows(Count).Item(2)
            End If

            If IsDBNull(ds.Tables("app").Rows(Count).Item(3)) Then
                ItemName2 = ""
            Else
                ItemName2 = ds.Tables("app").Rows(Count).Item(3)
            End If

            If IsDBNull(ds.Tables("app").Rows(Count).Item(4)) Then
                ItemDate = ""
            Else
                ItemDate = ds.Tables("app").Rows(Count).Item(4)
            End If

            If IsDBNull(ds.Tables("app").Rows(Count).Item(5)) Then
                ItemCount = ""
            Else
                ItemCount = ds.Tables("app").Rows(Count).Item(5)
            End If

            If IsDBNull(ds.Tables("app").Rows(Count).Item(6)) Then
                SFDZ = ""
            Else
                SFDZ = ds.Tables("app").Rows(Count).Item(6)
            End If

            ' The unit field comes from RegUnit and is the same for every row.
            RegUnit1 = RegUnit

            If IsDBNull(ds.Tables("app").Rows(Count).Item(7)) Then
                IPend = ""
            Else
                IPend = ds.Tables("app").Rows(Count).Item(7)
            End If


            ' Rows whose fourth column is empty are left out. A kept row looks like
            ' "g#n#s#o#n2#d#c#f#r#p$".
            If ItemName2 <> "" Then

                ItemName1 = ItemName1 & IPaveGold & "#" & ItemName & "#" & ItemSport & "#" & Iowner & "#" & ItemName2 & "#" & ItemDate & "#" & ItemCount & "#" & SFDZ & "#" & RegUnit1 & "#" & IPend & "$"
            End If
        Next
        cn.Close()
        cn = Nothing
        Return ItemName1
    End Function
#End Region


#Region "读取赔率"
    ''*********************************************
    ''过程功能：取得基本点
    ''创建时间：2009-11-10
    ''**********************************************

    Private Function loadGametable(ByVal msg As String)
        ' Strips this request's prefix and then splits on '#' like loadgameJZ. Three fields are
        ' required here too.
        msg = msg.Replace(GetStringEncrypt("O/BOHIYNwwVcD6N9zBnNDZfEoyC9WGm0aR6ryiRd+P8="), "")
        Dim sItem As String = msg
        Dim SplitString() As String = sItem.Split(Chr(35))
        Dim IPaveGold As String
        Dim ItemName As String
        Dim ItemQTDM As String
        Dim strSql As String
        Dim sItem2
        Dim Adp As OleDbDataAdapter
        Dim cn As OleDbConnection
        Dim ds As DataSet
        cn = New OleDbConnection(DB.OpenGame & OpenFileName)
        ds = New DataSet
        cn.Open()
        ' Game_Time is matched on schedule, game name and type, using the same quote doubling as
        ' the other queries.
        strSql = "Select TimeID,Times from Game_Time where ScheduleID='" & Replace(SplitString(1), "'", "''") & "' and Gname='" & Replace(SplitString(0), "'", "''") & "' and LX='" & Replace(SplitString(2), "'", "''") & "'"
        Adp = New OleDbDataAdapter(strSql, cn)
        Adp.Fill(ds, "app")
        sItem2 = ""
        For Count As Integer = 0 To ds.Tables("app").Rows.Count - 1
            If IsDBNull(ds.Tables("app").Rows(Count).Item(0)) Then
                IPaveGold = ""
            Else
                IPaveGold = ds.Tables("app").Rows(Count).Item(0)
            End If
            If IsDBNull(ds.Tables("app").Rows(Count).Item(1)) Then
                ItemName = ""
            Else
                ItemName = IdToName(ds.Tables("app").Rows(Count).Item(1))
            End If
            If IsDBNull(ds.Tables("app").Rows(Count).Item(2)) Then
                ItemQTDM = ""
            Else
                ItemQTDM = MorServer.NumtoVioce(ds.Tables("app").Rows(Count).Item(2))
            End If
            ' The first column is written, framed by two GetStringEncrypt markers, only when it is
            ' not empty.
            If IPaveGold <> "" Then
                sItem2 = sItem2 & GetStringEncrypt("d8IM17WeUhWC9a3D91PB1A==") & IPaveGold & GetStringEncrypt("+t8jwugG3kihWL1I7m3E+g==")
            End If
            ' When the two derived values are equal, one copy is written. Otherwise both are
            ' written with a separator between them.
            If ItemQTDM <> ItemName Then

                sItem2 = sItem2 & ItemQTDM & GetStringEncrypt("Tatjrm1vLcE+OrLGEPmE2g==") & ItemName & GetStringEncrypt("3gIQfYSDjKU5XJKGddBiaA==")
            Else
                sItem2 = sItem2 & ItemQTDM & GetStringEncrypt("3gIQfYSDjKU5XJKGddBiaA==")
            End If
        Next
        If sItem2 = "" Then
            sItem2 = GetStringEncrypt("QKSUoDwlfDqNGs9trd/RVA==")
        Else
            ' The header repeats the three joined request fields twice, each time with different
            ' markers, and '$' comes between the two parts.
            sItem2 = GetStringEncrypt("9WmuCysaqy3PBhQEX0OYOQ==") & SplitString(0) & SplitString(1) & SplitString(2) & GetStringEncrypt("pS11EYnzUgGbfk0fwWNKNA==") & "$" & GetStringEncrypt("iCp5Q/qeadug6CBvZzT0bQ==") & SplitString(0) & SplitString(1) & SplitString(2) & GetStringEncrypt("e0e5fu80EhH31y/2sO3ksw==") & sItem2
        End If
        ' The connection stays open through the loop here. Closing it earlier would also work,
        ' because Fill leaves the DataSet disconnected.
        cn.Close()
        cn = Nothing
        Return sItem2
    End Function


    ''//****************************************************************************
    ''功能：取得比赛时间
    ''参数：
    ''返回：比赛名称
    ''日期：2009-11-10
    ''//****************************************************************************
    Private Function getItemTimeSet() '//获取赛区列表
        Dim ds As DataSet
        Dim Adp As OleDbDataAdapter
        Dim cn As OleDbConnection
        Dim IGameName As String
        Dim IGameTime As String
        Dim sCount As Integer
        Dim IgameMemu As String
        Dim sItem2
        Dim ITimeName As String
        Dim Itimes As String


        cn = New OleDbConnection(DB.OpenGame & OpenFileName)
        ds = New DataSet
        cn.Open()

        ' The query text comes from GetStringEncrypt. Its first five result columns are read by
        ' position in the loop below.
        Adp = New OleDbDataAdapter(GetStringEncrypt("gDdGi2uX/zXgTQFvghF8//eqfAzaPHHnVMFjiDf2tL0="), cn)
        Adp.Fill(ds, "app")
        sCount = ds.Tables("app").Rows.Count
        ' Closing before the loop is allowed because the rows are already copied into the DataSet.
        cn.Close()
        sItem2 = ""
        For Count As Integer = 0 To sCount - 1
            If IsDBNull(ds.Tables("app").Rows(Count).Item(0)) Then
                IGameName = ""
            Else
                IGameName = ds.Tables("app").Rows(Count).Item(0)
            End If
            If IsDBNull(ds.Tables("app").Rows(Count).Item(1)) Then
                IGameTime = ""
            Else
                IGameTime = ds.Tables("app").Rows(Count).Item(1)
            End If
            If IsDBNull(ds.Tables("app").Rows(Count).Item(2)) Then
                IgameMemu = ""
            Else
                IgameMemu = ds.Tables("app").Rows(Count).Item(2)
            End If
            If IsDBNull(ds.Tables("app").Rows(Count).Item(3)) Then
                ITimeName = ""
            Else
                ITimeName = ds.Tables("app").Rows(Count).Item(3)
            End If
            If IsDBNull(ds.Tables("app").Rows(Count).Item(4)) Then
                Itimes = ""
            Else
                Itimes = ds.Tables("app").Rows(Count).Item(4)
            End If
            ' Each of the five values is followed by a separator string. The separator after the
            ' last value differs, which marks the end of a row.
            sItem2 = sItem2 & IGameName & GetStringEncrypt("cTBc+ZE/UeQPrQTwE0xY9A==") & IGameTime & GetStringEncrypt("cTBc+ZE/UeQPrQTwE0xY9A==") & IgameMemu & GetStringEncrypt("cTBc+ZE/UeQPrQTwE0xY9A==") & ITimeName & GetStringEncrypt("cTBc+ZE/UeQPrQTwE0xY9A==") & Itimes & GetStringEncrypt("cTBc+ZE/UeQPrQTwE0xZ9g==")
        Next
        If sItem2 = "" Then
            sItem2 = GetStringEncrypt("QKSUoDwlfDqNGs9trd/RVA==")
        Else
            sItem2 = GetStringEncrypt("86vO4MqnySLOatQ04Z/jVA==") & sItem2
        End If
        Return sItem2
    End Function
#End Region

#Region "语音聊天"

    ''' <summary>
    ''' Checks a login and, when it succeeds, adds the client to speakClient. The check result is
    ''' always sent back to the client.
    ''' </summary>
    Private Sub UserLogin(ByVal strClientName As String, ByVal Nowmsg As String)
        Dim bak As String

        ' CheckUser receives the message with its prefix removed, together with the client name.
        bak = CheckUser(Nowmsg.Replace(GetStringEncrypt("lfNv1XwSt41qKq+JVbZqgA=="), ""), strClientName)

        If bak = GetStringEncrypt("o8IBQg4Bw/PChCrskwT1Uw==") Then ''//登陆成功才能加载数据

            ' speakClient holds names wrapped in pipes. An empty list plus "alice" gives
            ' "|alice|", and adding "bob" gives "|alice|bob|".
            If speakClient = "" Then
                speakClient = "|" & strClientName & "|"
            Else
                ' Searching for the name with pipes on both sides stops "al" from matching inside
                ' "|alice|".
                If InStr(speakClient, "|" & strClientName & "|") > 0 Then
                    ' A name already in the list gets this extra message and is not added again.
                    sendmessage(strClientName, GetStringEncrypt("Duw/eyAVN4b7gl74CD/XvBo/OID02SEfJ/l5ZVspoisA+Tec1xasA1a2kK1+rceL"))
                Else
                    speakClient = speakClient & strClientName & "|"
                End If
            End If

        End If


        ' Sent in every case, after any duplicate notice, so the client always receives the login
        ' result.
        sendmessage(strClientName, bak) ''必须要发生登陆信息
    End Sub

#End Region

End Class
End Namespace
