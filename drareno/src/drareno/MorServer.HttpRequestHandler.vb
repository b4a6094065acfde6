Imports peldafen.ProgramFunction
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports System.IO
Imports System.Text
Imports System.Xml.Linq
Imports peldafen.ComputeCorrelationCoefficient

Namespace drareno
Partial Public Class MorServer
    Inherits System.Windows.Forms.Form

    Private Sub HttpThread(sockets As Socket)
        Try
            Dim buffer As String, mimeType As String = "", requestedFile As String = "", debugText As String = ""
            Dim HttpRoot As String = "", Command As String = "", protocol As String = GetNewServerDate(198876)
            Dim FileLength As Integer = errorMessage.Length
            Dim FileLength2 As Integer = badRequest.Length
            Dim remoteID As String = ""


            If (sockets.Connected) Then
                remoteID = sockets.RemoteEndPoint.ToString()
                HistoryRichText.AppendText(GetNewServerDate(198896) & remoteID)
                Dim receivedBytes() As Byte = New [Byte](1024) {}

                Dim num As Integer = sockets.Receive(receivedBytes, receivedBytes.Length, 0)
                buffer = Encoding.ASCII.GetString(receivedBytes, 0, num)
                If buffer = "" Then
                    sockets.Close()
                    Return
                End If

                Dim p As Integer = buffer.IndexOf(GetNewServerDate(198916), 1)

                If p = -1 Then
                    SendHeader(protocol, "", FileLength2, GetNewServerDate(198928), sockets)
                    SendData(badRequest, sockets)
                    sockets.Close()
                    Exit Sub
                End If
                protocol = buffer.Substring(p, 8)

                Dim tmparr() As String = buffer.Split(vbCr)
                Dim cookie As String = "", tmpstr As String
                Dim ip As String = ""
                For Each tmpstr In tmparr

                    If tmpstr.Trim.StartsWith(GetNewServerDate(198962)) Then
                        cookie = tmpstr.Substring(12)
                    ElseIf tmpstr.Trim.StartsWith(GetNewServerDate(198986)) Then
                        ip = tmpstr.Trim.Substring(9)
                    End If
                Next

                Command = buffer.Substring(0, buffer.IndexOf(GetNewServerDate(2370)))
                Dim start As Integer = buffer.IndexOf("/"c) + 1
                Try
                    HttpRoot = buffer.Substring(start, p - start - 1)
                Catch ex As Exception
                    HttpRoot = ""
                End Try

                Select Case Command
                    Case GetNewServerDate(168016)
                        requestedFile = HttpRoot.Replace(GetNewServerDate(6198), GetNewServerDate(2156)).Trim()
                        debugText = tmparr(tmparr.Length - 1).Trim()
                    Case GetNewServerDate(199004)
                        start = HttpRoot.IndexOf("?"c)
                        If start > 0 Then
                            requestedFile = HttpRoot.Substring(0, start).Replace(GetNewServerDate(6198), GetNewServerDate(2156))
                            debugText = (HttpRoot.Substring(start + 1))
                        Else
                            requestedFile = HttpRoot.Substring(0).Replace(GetNewServerDate(6198), GetNewServerDate(2156))
                        End If
                    Case GetNewServerDate(199014)
                    Case Else
                        SendHeader(protocol, "", FileLength2, GetNewServerDate(198928), sockets)
                        SendData(badRequest, sockets)
                        sockets.Close()
                        Exit Sub
                End Select

                If requestedFile.Length = 0 Then
                    requestedFile = Get_DefaultPage(serverRoot)
                    If requestedFile = "" Then
                        SendHeader(protocol, "", FileLength, GetNewServerDate(199026), sockets)
                        SendData(errorMessage, sockets)
                        sockets.Close()
                        Exit Sub
                    End If
                End If

                Dim fileName As String = serverRoot & GetNewServerDate(2156) & requestedFile
                HistoryRichText.AppendText(GetNewServerDate(199056) & fileName)

                If Not IsInsideRoot(serverRoot & GetNewServerDate(2156), fileName) Then
                    SendHeader(protocol, "", FileLength, GetNewServerDate(199026), sockets)
                    SendData(errorMessage, sockets)
                    sockets.Close()
                    Exit Sub
                End If

                For Each CompareElement As XElement In xdoc.Element(GetNewServerDate(198296)).Element(GetNewServerDate(199094)).Elements(GetNewServerDate(198630))
                    If fileName.StartsWith(CompareElement.Value) Then
                        SendHeader(protocol, "", FileLength, GetNewServerDate(199026), sockets)
                        SendData(errorMessage, sockets)
                        sockets.Close()
                        Exit Sub
                    End If
                Next

                If WebOK = False And (requestedFile = GetNewServerDate(199116) Or requestedFile = GetNewServerDate(199142) Or requestedFile = GetNewServerDate(199142) Or requestedFile = GetNewServerDate(199166) Or requestedFile = GetNewServerDate(199200) Or requestedFile = GetNewServerDate(199228)) Then
                    Dim readmsg As String = System.IO.File.ReadAllText(fileName.Replace(requestedFile, GetNewServerDate(199260)))
                    sendmessage(readmsg, sockets)
                ElseIf System.IO.File.Exists(fileName) = False Then

                    If requestedFile = GetNewServerDate(199290) Then
                        sendmessage(GetNewServerDate(199314), sockets)
                    ElseIf requestedFile = GetNewServerDate(199334) Then
                        If Sportifo.Length > 18 Then
                            sendmessage(Microsoft.VisualBasic.Left(Sportifo, 17) & GetNewServerDate(199366), sockets)
                        Else
                            sendmessage(Sportifo, sockets)
                        End If
                    ElseIf requestedFile = GetNewServerDate(199372) Or requestedFile = GetNewServerDate(199402) Then
                        Dim allitem As String = GetNewServerDate(199438) & allgroupnames()
                        sendmessage(allitem, sockets)
                    ElseIf requestedFile = GetNewServerDate(199476) Then
                        Dim returnmsg As String = GetNewServerDate(199504) & load_group()
                        sendmessage(returnmsg, sockets)
                    ElseIf InStr(requestedFile, GetNewServerDate(199534)) > 0 Or requestedFile = GetNewServerDate(199562) Then
                        Dim grouptype As String = un_code(debugText.Replace(GetNewServerDate(199596), ""))
                        If grouptype <> "" Then
                            sendmessage(GetNewServerDate(199620) & LoadListItem(grouptype), sockets)
                        Else
                            sendmessage(GetNewServerDate(199656), sockets)
                        End If
                    ElseIf requestedFile = GetNewServerDate(199686) Then
                        Dim unittype As String = un_code(debugText.Replace(GetNewServerDate(199596), ""))
                        If unittype <> "" Then
                            sendmessage(GetNewServerDate(199720) & LoadUnitItem(unittype), sockets)
                        Else
                            sendmessage(GetNewServerDate(199756), sockets)
                        End If
                    ElseIf requestedFile = GetNewServerDate(199786) Then
                        Dim itemtype As String = un_code(debugText.Replace(GetNewServerDate(199812), ""))
                        itemtype = itemtype.Replace(GetNewServerDate(199828), GetNewServerDate(706))
                        If itemtype <> "" Then
                            sendmessage(GetNewServerDate(199620) & LoadItem(itemtype), sockets)
                        Else
                            sendmessage(GetNewServerDate(199656), sockets)
                        End If
                    ElseIf InStr(requestedFile, GetNewServerDate(199846)) > 0 Or requestedFile = GetNewServerDate(199874) Then
                        Dim listitem As String = un_code(debugText.Replace(GetNewServerDate(199596), ""))
                        listitem = listitem.Replace(GetNewServerDate(199908), GetNewServerDate(706))
                        Dim itemlist As String() = listitem.Split("#"c)
                        If itemlist.Length > 1 Then
                            Dim itemcjs As String = LoadListItemtype(itemlist(0), itemlist(1))
                            If itemcjs = "" Then
                                sendmessage(GetNewServerDate(199932), sockets)
                            Else
                                sendmessage(GetNewServerDate(199962) & itemcjs & GetNewServerDate(4560) & GetItemCJGS(itemlist(0), itemlist(1)), sockets)
                            End If
                        Else
                            sendmessage(GetNewServerDate(199998), sockets)
                        End If
                    ElseIf InStr(requestedFile, GetNewServerDate(200032)) > 0 Then
                        Dim getNews As String = load_top_Score()
                        sendmessage(getNews, sockets)
                    ElseIf InStr(requestedFile, GetNewServerDate(200060)) > 0 Then
                        Dim getteam As String = load_group()
                        If InStr(getteam, GetNewServerDate(706)) > 0 Then
                            Dim teamlist() As String = getteam.Split("#"c)
                            Dim idx As Integer
                            SyncLock randObj
                                If Gr_n < 0 Or Gr_n >= teamlist.Length Then Gr_n = 0
                                idx = Gr_n
                                Gr_n = Gr_n + 1
                                If Gr_n >= teamlist.Length Then Gr_n = 0
                            End SyncLock
                            Dim returnmsg As String = GetNewServerDate(200090) & teamlist(idx) & GetNewServerDate(200128) & Load_allUnitFs(teamlist(idx))
                            sendmessage(returnmsg, sockets)
                        ElseIf getteam <> GetNewServerDate(706) And getteam <> "" Then
                            Dim returnmsg As String = GetNewServerDate(200090) & getteam & GetNewServerDate(200128) & Load_allUnitFs(getteam)
                            sendmessage(returnmsg, sockets)
                        Else
                            sendmessage(GetNewServerDate(200134), sockets)
                        End If
                    ElseIf requestedFile = GetNewServerDate(200168) Then
                        Dim unitname As String = un_code(debugText.Replace(GetNewServerDate(199596), ""))
                        Dim unititemtype As String = Load_allUnitFs(unitname)
                        Dim rstring As String = System.IO.File.ReadAllText(fileName.Replace(GetNewServerDate(200168), GetNewServerDate(200198)))
                        Dim unititemtype2 As String = Load_itemUnitFs(unitname)
                        Dim rstring2 As String, rstring3 As String
                        Dim r As Double
                        r = InStr(rstring, GetNewServerDate(200230))
                        rstring2 = Microsoft.VisualBasic.Left(rstring, r + 18)
                        rstring3 = Microsoft.VisualBasic.Right(rstring, rstring.Length - r - 18)
                        rstring = rstring2 & unititemtype2 & rstring3
                        sendmessage(rstring, sockets)
                    ElseIf InStr(requestedFile, GetNewServerDate(200270)) > 0 Then
                        Dim listitem As String = un_code(debugText.Replace(GetNewServerDate(199596), ""))
                        listitem = listitem.Replace(GetNewServerDate(199908), GetNewServerDate(706))
                        listitem = listitem.Replace(GetNewServerDate(200298), GetNewServerDate(706))
                        Dim itemlist As String() = listitem.Split("#"c)
                        If itemlist.Length > 2 Then
                            Dim refrush As String = LoadAllTeam(itemlist(0), itemlist(1), itemlist(2))
                            If refrush = "" Then
                                sendmessage(GetNewServerDate(199656), sockets)
                            Else
                                sendmessage(GetNewServerDate(200322) & refrush, sockets)
                            End If

                        Else
                            sendmessage(GetNewServerDate(200358), sockets)
                        End If
                    ElseIf InStr(requestedFile, GetNewServerDate(200392)) > 0 Then
                        Dim listitem As String = un_code(debugText.Replace(GetNewServerDate(199596), ""))
                        listitem = listitem.Replace(GetNewServerDate(199908), GetNewServerDate(706))
                        listitem = listitem.Replace(GetNewServerDate(200298), GetNewServerDate(706))
                        Dim itemlist As String() = listitem.Split("#"c)
                        If itemlist.Length > 2 Then
                            Dim refrush As String = CheckCJ(itemlist(0), itemlist(1), itemlist(2))
                            If refrush = GetNewServerDate(196610) Then
                                sendmessage(GetNewServerDate(200412), sockets)
                            Else
                                sendmessage(GetNewServerDate(200438), sockets)
                            End If
                        Else
                            sendmessage(GetNewServerDate(199998), sockets)
                        End If
                    ElseIf InStr(requestedFile, GetNewServerDate(200464)) > 0 Then
                        Dim listitem As String = un_code(debugText)
                        listitem = listitem.Replace(GetNewServerDate(199596), "")
                        listitem = listitem.Replace(GetNewServerDate(200492), GetNewServerDate(706))
                        listitem = listitem.Replace(GetNewServerDate(200518), GetNewServerDate(706))
                        listitem = listitem.Replace(GetNewServerDate(200544), GetNewServerDate(706))
                        Dim itemlist As String() = listitem.Split("#"c)
                        If itemlist.Length > 3 Then
                            Dim refrush As String = LoadGameList(itemlist(0), itemlist(1), itemlist(2), itemlist(3))
                            If refrush <> "" Then
                                sendmessage(GetNewServerDate(200566) & refrush, sockets)
                            Else
                                sendmessage(GetNewServerDate(200602), sockets)
                            End If
                        Else
                            sendmessage(GetNewServerDate(200602), sockets)
                        End If
                    ElseIf InStr(requestedFile, GetNewServerDate(200630)) > 0 Then
                        Dim listitem As String = un_code(debugText)
                        listitem = listitem.Replace(GetNewServerDate(199596), "")
                        listitem = listitem.Replace(GetNewServerDate(200492), GetNewServerDate(706))
                        listitem = listitem.Replace(GetNewServerDate(200518), GetNewServerDate(706))
                        Dim itemlist As String() = listitem.Split("#"c)
                        If itemlist.Length > 2 Then
                            Dim refrush As String = LoadAllGameList(itemlist(0), itemlist(1), itemlist(2))
                            If refrush <> "" Then
                                sendmessage(GetNewServerDate(200668) & refrush, sockets)
                            Else
                                sendmessage(GetNewServerDate(200602), sockets)
                            End If
                        End If
                    ElseIf InStr(requestedFile, GetNewServerDate(200716)) > 0 Then
                        Dim listitem As String = un_code(debugText)
                        listitem = listitem.Replace(GetNewServerDate(199596), "")
                        listitem = listitem.Replace(GetNewServerDate(200492), GetNewServerDate(706))
                        listitem = listitem.Replace(GetNewServerDate(200518), GetNewServerDate(706))
                        Dim itemlist As String() = listitem.Split("#"c)
                        If itemlist.Length > 2 Then
                            Dim refrush As String = LoadResultList(itemlist(0), itemlist(1), itemlist(2))
                            If refrush <> "" Then
                                sendmessage(GetNewServerDate(200748) & refrush, sockets)
                            Else
                                sendmessage(GetNewServerDate(200602), sockets)
                            End If
                        End If
                    ElseIf requestedFile = GetNewServerDate(200788) Then
                        Dim listitem As String = un_code(debugText)
                        listitem = listitem.Replace(GetNewServerDate(199596), "")
                        listitem = listitem.Replace(GetNewServerDate(200492), GetNewServerDate(706))
                        listitem = listitem.Replace(GetNewServerDate(200518), GetNewServerDate(706))
                        Dim itemlist As String() = listitem.Split("#"c)
                        If itemlist.Length > 2 Then
                            Dim refrush As String = Show_webMatchResult(itemlist(0), itemlist(1), itemlist(2))
                            If refrush <> "" Then
                                sendmessage(GetNewServerDate(200748) & refrush, sockets)
                            Else
                                sendmessage(GetNewServerDate(200602), sockets)
                            End If
                        End If
                    ElseIf requestedFile = GetNewServerDate(200820) Then
                        Dim listitem As String = un_code(debugText)
                        listitem = listitem.Replace(GetNewServerDate(200852), "")
                        listitem = listitem.Replace(GetNewServerDate(200874), GetNewServerDate(706))
                        listitem = listitem.Replace(GetNewServerDate(199908), GetNewServerDate(706))
                        listitem = listitem.Replace(GetNewServerDate(200900), GetNewServerDate(706))
                        Dim itemlist As String() = listitem.Split("#"c)
                        If itemlist.Length > 3 Then
                            Dim returnmsg As String = show_webMatchPro(itemlist(0), itemlist(1), itemlist(2), itemlist(3))
                            sendmessage(returnmsg, sockets)
                        Else
                            sendmessage(GetNewServerDate(200602), sockets)
                        End If
                    ElseIf requestedFile = GetNewServerDate(199228) Then
                        Dim readmsg As String = System.IO.File.ReadAllText(fileName.Replace(GetNewServerDate(199228), GetNewServerDate(200926)))
                        Dim speed As String = Getspeed()
                        Dim c As Double
                        Dim c2 As String, c3 As String
                        c = InStr(readmsg, GetNewServerDate(200230))
                        c2 = Microsoft.VisualBasic.Left(readmsg, c + 18)
                        c3 = Microsoft.VisualBasic.Right(readmsg, readmsg.Length - c - 18)
                        readmsg = c2 & speed & c3
                        sendmessage(readmsg, sockets)
                    ElseIf requestedFile = GetNewServerDate(200960) Then
                        Dim inputstr As String = un_code(debugText)
                        inputstr = inputstr.Replace(GetNewServerDate(200990), "")
                        inputstr = inputstr.Replace(GetNewServerDate(197072), GetNewServerDate(706))
                        inputstr = inputstr.Replace(GetNewServerDate(201012), GetNewServerDate(706))
                        inputstr = inputstr.Replace(GetNewServerDate(201038), GetNewServerDate(706))
                        Dim inputstrlist As String() = inputstr.Split("#"c)
                        Dim loginResult As String = Unit_Login(inputstrlist(2), inputstrlist(0), inputstrlist(1))
                        If loginResult <> GetNewServerDate(196610) Then
                            Dim alert As String = errAlert.Replace(GetNewServerDate(201062), loginResult.Replace(GetNewServerDate(201078), ""))
                            sendmessage(alert, sockets)
                        Else
                            Dim readmsg As String = System.IO.File.ReadAllText(fileName.Replace(GetNewServerDate(200960), GetNewServerDate(200198)))
                            Dim rule As String = GetsiginRule(inputstrlist(2), inputstrlist(0))
                            Dim c As Double
                            Dim c2 As String, c3 As String
                            c = InStr(readmsg, GetNewServerDate(200230))
                            c2 = Microsoft.VisualBasic.Left(readmsg, c + 18)
                            c3 = Microsoft.VisualBasic.Right(readmsg, readmsg.Length - c - 18)
                            readmsg = c2 & rule & c3
                            sendmessage(readmsg, sockets)
                        End If
                    ElseIf requestedFile = GetNewServerDate(201090) Then
                        If WebOK Then
                            Dim inputstr As String = un_code(debugText)
                            inputstr = inputstr.Replace(GetNewServerDate(201122), "")
                            inputstr = inputstr.Replace(GetNewServerDate(201144), GetNewServerDate(4560))
                            inputstr = inputstr.Replace(GetNewServerDate(199908), GetNewServerDate(4560))
                            inputstr = inputstr.Replace(GetNewServerDate(200298), GetNewServerDate(4560))
                            inputstr = inputstr.Replace(GetNewServerDate(201170), GetNewServerDate(4560))
                            inputstr = inputstr.Replace(GetNewServerDate(201190), GetNewServerDate(4560))
                            inputstr = inputstr.Replace(GetNewServerDate(201214), GetNewServerDate(4560))
                            inputstr = inputstr.Replace(GetNewServerDate(201240), GetNewServerDate(4560))
                            Dim str As String() = inputstr.Split("|"c)
                            If str.Length >= 7 Then

                                Dim _gameid As String = str(0)
                                Dim _username As String = str(1)
                                Dim _theid As String = str(2)
                                Dim _validate As String = Trim(str(3))
                                Dim _bet As String = Trim(str(4))
                                Dim _favourite As String = Trim(str(5))
                                Dim _peachequite As String = Trim(str(6))

                                Dim readmsg As String = System.IO.File.ReadAllText(fileName.Replace(GetNewServerDate(201090), GetNewServerDate(201260)))
                                Dim edtext As String = GetNewServerDate(201292) & WebUtility.HtmlEncode(_gameid) & GetNewServerDate(201412)
                                edtext = edtext & GetNewServerDate(201420) & WebUtility.HtmlEncode(_username) & GetNewServerDate(201412)
                                edtext = edtext & GetNewServerDate(201544) & WebUtility.HtmlEncode(_theid) & GetNewServerDate(201412)
                                edtext = edtext & GetNewServerDate(201664) & WebUtility.HtmlEncode(_validate) & GetNewServerDate(201412)
                                edtext = edtext & GetNewServerDate(201784) & WebUtility.HtmlEncode(_bet) & GetNewServerDate(201412)
                                edtext = edtext & GetNewServerDate(201896) & WebUtility.HtmlEncode(_favourite) & GetNewServerDate(201412)
                                edtext = edtext & GetNewServerDate(202016) & WebUtility.HtmlEncode(_peachequite) & GetNewServerDate(201412)
                                Dim c As Double
                                Dim c2 As String, c3 As String
                                c = InStr(readmsg, GetNewServerDate(202140))
                                c2 = Microsoft.VisualBasic.Left(readmsg, c + 5)
                                c3 = Microsoft.VisualBasic.Right(readmsg, readmsg.Length - c - 5)
                                readmsg = c2 & edtext & c3
                                sendmessage(readmsg, sockets)
                            End If
                        Else
                            sendmessage(GetNewServerDate(202156), sockets)
                        End If


                    ElseIf InStr(requestedFile, GetNewServerDate(202242)) > 0 Then
                        sendmessage(loadGametable(un_code(debugText)), sockets)
                    ElseIf InStr(requestedFile, GetNewServerDate(202272)) > 0 Then
                        sendmessage(loadgameCg(un_code(debugText)), sockets)
                    ElseIf InStr(requestedFile, GetNewServerDate(202296)) > 0 Then
                        sendmessage(loadgameJZ(un_code(debugText)), sockets)
                    ElseIf InStr(requestedFile, GetNewServerDate(202320)) > 0 Then
                        sendmessage(getItemTimeSet(), sockets)
                    ElseIf InStr(requestedFile, GetNewServerDate(202354)) > 0 Or requestedFile = GetNewServerDate(202378) Then
                        taskmsg(remoteID, debugText)

                        If InStr(debugText, GetNewServerDate(202410)) > 0 Then
                            sendmessage(GetNewServerDate(202428), sockets)
                            Dim path As String = Application.StartupPath & GetNewServerDate(202452)
                            My.Computer.Audio.Play(path)
                        Else
                            sendmessage(GetNewServerDate(202492), sockets)
                        End If
                    ElseIf InStr(requestedFile, GetNewServerDate(202508)) > 0 Or requestedFile = GetNewServerDate(202524) Then
                        Dim textmsg As String = CheckUser(un_code(debugText.Replace(GetNewServerDate(202546), "")))

                        sendmessage(textmsg, sockets)
                    ElseIf InStr(requestedFile, GetNewServerDate(202560)) > 0 Then

                        HistoryRichText.SelectionColor = Color.Blue
                        HistoryRichText.AppendText(remoteID & GetNewServerDate(202580))
                        HistoryRichText.SelectionColor = Color.Black
                        HistoryRichText.AppendText(requestedFile & GetNewServerDate(5670))
                        HistoryRichText.ScrollToCaret()
                        Dim path2 As String = Application.StartupPath & GetNewServerDate(202596)
                        My.Computer.Audio.Play(path2)
                    Else
                        SendHeader(protocol, "", FileLength, GetNewServerDate(199026), sockets)
                        SendData(errorMessage, sockets)
                    End If
                Else

                    Dim ext As String = New FileInfo(fileName).Extension
                    Dim ext2 As String = ext.ToLower
                    mimeType = GetMimeType(ext2)
                    Select Case ext2
                        Case GetNewServerDate(202634)
                            Dim sHost As New Host
                            Dim getafile As String = sHost.CreateHost(requestedFile, serverRoot, debugText)
                            FileLength = getafile.Length()
                            SendHeader(protocol, mimeType, FileLength, GetNewServerDate(202648), sockets)
                            SendData(getafile, sockets)
                        Case GetNewServerDate(198608), GetNewServerDate(202666)
                            Dim returnmsg As String = GetCgiData(fileName, debugText, ext2, remoteID, protocol, ip, Command, cookie, HttpRoot)
                            If returnmsg = errorMessage Then
                                SendHeader(protocol, "", FileLength, GetNewServerDate(199026), sockets)
                                SendData(errorMessage, sockets)
                            Else
                                FileLength = returnmsg.Length()
                                SendHeader(protocol, mimeType, FileLength, GetNewServerDate(202648), sockets)
                                SendData(returnmsg, sockets)
                            End If
                        Case Else
                            Dim fs2 As New FileStream(fileName, FileMode.Open, FileAccess.Read, FileShare.Read)
                            Dim bytes(fs2.Length - 1) As Byte
                            FileLength = CInt(bytes.Length)
                            fs2.Read(bytes, 0, FileLength)
                            fs2.Close()
                            SendHeader(protocol, mimeType, FileLength, GetNewServerDate(202678), sockets)
                            SendData(bytes, sockets)
                    End Select
                End If
                sockets.Close()
                Monitor.Enter(randObj)
                Try
                Dim writers As New StreamWriter(GetNewServerDate(202694), True)
                writers.WriteLine(Date.Now.ToString)
                writers.WriteLine(GetNewServerDate(202718), remoteID)
                Dim logPath As String = HttpRoot
                If logPath.IndexOf("?"c) >= 0 Then logPath = logPath.Substring(0, logPath.IndexOf("?"c))
                writers.WriteLine(GetNewServerDate(202754), logPath)
                writers.WriteLine(GetNewServerDate(202794), FileLength)
                writers.Flush()
                writers.Close()
                Finally
                Monitor.Exit(randObj)
                End Try
            End If

        Catch ex As Exception
            sockets.Close()
        End Try

    End Sub

    Private Shared Function IsInsideRoot(rootPrefix As String, candidate As String) As Boolean
        Dim basePath As String = Path.GetFullPath(rootPrefix)
        If Not basePath.EndsWith(Path.DirectorySeparatorChar.ToString()) Then
            basePath &= Path.DirectorySeparatorChar
        End If
        Dim fullPath As String = Path.GetFullPath(candidate)
        Return fullPath.StartsWith(basePath, StringComparison.OrdinalIgnoreCase) OrElse
            String.Equals(fullPath & Path.DirectorySeparatorChar, basePath, StringComparison.OrdinalIgnoreCase)
    End Function

End Class
End Namespace
