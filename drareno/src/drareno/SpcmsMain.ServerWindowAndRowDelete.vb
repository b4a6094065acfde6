' Handles several commands of the main form. A label click probes a hardware key, reads
' registration fields out of its memory into the shared RegUnit, RegUsername and RegUserCode, runs
' two license checks, and then shows MorServer and brings the matching top-level window forward
' through FindAndOpenWindow. A toolbar button deletes the selected grid rows from the current
' table by their column-1 keys, after a confirmation and after isnull_Result has checked for
' pending reservation records, and then rebinds and re-sorts the grid. The other handlers save the
' grid or open a fixed web page.
Imports FlexCell
Imports System.Data.OleDb
Imports morfungnet

Namespace drareno
Partial Public Class SpcmsMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The NT calls are treated as succeeding only when they return 0, and each failure clears
    ''' NT888. Whatever the probe sets, the license gate near the end still runs, because NT888 is
    ''' tested only on entry.
    ''' </summary>
    Private Sub Label45_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label_35.Click
        Dim i As Integer
        If NT888 Then
            Dim HDId As String
            HDId = "NTKey9"


            Dim ret As Long
            Dim ret2 As Long

            ' A nonzero result means no key answered the search, so the handler skips straight to
            ' the license checks.
            ret = NTFindFirst(HDId)
            If ret <> 0 Then
                NT888 = False
            Else
                ' The buffer holds 33 bytes and is passed by its first element, so the call fills
                ' it in place.
                Dim hid(32) As Byte
                ret = NTGetHardwareID(hid(0))
                If ret <> 0 Then
                    MsgBox("ЇфИНИіНїШЁЙўМўКХТыУЛгаеввЛИіЙЋЫО" & ret.ToString, MsgBoxStyle.Critical, "ЛТаХДзЬсЪОЃЁ")
                    NT888 = False
                Else
                    HardCode = ConvertByteArrayToString(hid)
                    Dim code As Long

                    Dim UserName As String
                    UserName = "peldafen"
                    code = NTLogin(UserName)

                    ' This overwrites the value set just above with the trimmed text; a trailing
                    ' Chr(0) is then cut off so that later comparisons and stored names hold no
                    ' null terminator.
                    HardCode = Trim(ConvertByteArrayToString(hid))
                    Dim ASCData As Integer
                    ASCData = Asc(Microsoft.VisualBasic.Right(HardCode, 1))
                    If ASCData = 0 Then HardCode = Microsoft.VisualBasic.Left(HardCode, HardCode.Length - 1)


                    Dim Mornet1 As New mornet
                    ' NTLogin is called twice with the same name, and only this second result is
                    ' tested.
                    code = NTLogin(UserName)
                    If code <> 0 Then
                        MsgBox("дкЭЈЙ§секЗўЕЦЕЦЪЇАмЃЁЦеФци§АІЪЇАм" & code.ToString, MsgBoxStyle.Critical, "ЛТаХДзЬсЪОЃЁ")
                        NT888 = False
                    Else
                        ' The result of notok on the MD5CODE of the hardware ID chooses between
                        ' two memory layouts: a 1024-byte one where the ID and user code are
                        ' scattered through the record, and a 256-byte one where they are stored
                        ' contiguously.
                        If Not Mornet1.notok(MD5.MD5CODE(HardCode, 16)) Then
                            Dim StartAddr As Long
                            StartAddr = 0
                            Dim Length As Long

                            Length = 1024
                            Dim Data1(1024) As Byte
                            ' The array has 1025 elements (0 to 1024), one more than the requested
                            ' length.
                            ret2 = NTRead(StartAddr, Length, Data1(0))

                            Dim Angle1 As Integer
                            Dim Angle2 As Integer
                            Dim DataByte As Byte
                            Angle1 = 0
                            Angle2 = 0

                            ' This finds the first "##" pair; if none is found, Angle1 stays 0.
                            For i = 0 To 1024
                                DataByte = Data1(i)
                                If DataByte = Asc("#") Then
                                    If Data1(1 + i) = Asc("#") Then
                                        Angle1 = i
                                        Exit For
                                    End If
                                End If
                            Next
                            ' The second search starts just past the first pair. For data
                            ' "ABC##XYZ##", Angle1 is 3 and Angle2 is 8.
                            i = Angle1 + 2

                            While i <= 1024
                                DataByte = Data1(i)
                                If DataByte = Asc("#") Then
                                    If Data1(1 + i) = Asc("#") Then
                                        Angle2 = i
                                        Exit While
                                    End If
                                End If
                                i = i + 1
                            End While

                            ' In that example StrData gets 4 elements and copies "ABC" into the
                            ' first three, leaving a zero byte last. StrData1 gets
                            ' Angle2-3-Angle1+1 = 3 elements for "XYZ", and StrDataOK holds the
                            ' same bytes as a string.
                            Dim StrData(Angle1) As Byte
                            For i = 0 To Angle1 - 1
                                StrData(i) = Data1(i)
                            Next

                            Dim StrData1(Angle2 - 3 - Angle1) As Byte
                            Dim StrDataOK As String
                            StrDataOK = ""
                            For i = Angle1 + 2 To Angle2 - 1
                                StrData1(i - Angle1 - 2) = Data1(i)
                                StrDataOK = StrDataOK + Chr(Data1(i))
                            Next

                            ' Because of that trailing zero byte, the decoded name can end in
                            ' Chr(0), which the success branch strips.
                            Dim sr As String = System.Text.Encoding.UTF8.GetString(StrData)

                            ' Fifteen is the UnRegID length until the loop reaches position 24,
                            ' where the record supplies its own length.
                            Dim len1 As Integer
                            len1 = 15
                            ' The UnRegID characters sit at FixAreaStart1 plus these offsets.
                            ' Starting from 32, they are positions 37, 39, 51, 60, 68, 73 and 89.
                            ' After the seventh, the base moves to that position (89) and the
                            ' offsets repeat: 94, 96 and so on.
                            Dim IndexArea() As Integer = {5, 7, 19, 28, 36, 41, 57}

                            Dim IndexMaohao() As Integer = {23, 35, 54, 79, _
                                                            151, 162, 168, 179, 193, _
                                                            237, 251, _
                                                            264, 321, 347, 362, 377, 412}
                            Dim MaohaoIndex As Integer
                            Dim AreaIndex As Integer
                            Dim Temp1 As String
                            Dim UnRegID As String
                            Dim UnRegIDIndex As Integer
                            Dim UserIDIndex As Integer
                            Dim UserID As String
                            Dim FixAreaStart1 As Integer

                            MaohaoIndex = 0
                            AreaIndex = 0
                            UnRegIDIndex = 0
                            UserIDIndex = 0
                            UserID = ""

                            UnRegID = ""
                            FixAreaStart1 = 32


                            ' Each position is tested in turn: first for the length byte, then for
                            ' the next UnRegID character, then, once UnRegID is complete, for the
                            ' next UserID character. Any other position is ignored.
                            For i = 0 To UBound(StrData1)
                                If i = 24 Then

                                    Temp1 = Mid(StrDataOK, i + 1, 1)
                                    ' The length is the character code minus 32, so a "/" (code
                                    ' 47) gives 15.
                                    len1 = Asc(Temp1) - 32
                                ElseIf i = FixAreaStart1 + IndexArea(AreaIndex) And _
                                            UnRegIDIndex < len1 Then

                                    Temp1 = Mid(StrDataOK, i + 1, 1)
                                    UnRegID = UnRegID + Temp1
                                    UnRegIDIndex = UnRegIDIndex + 1
                                    AreaIndex = AreaIndex + 1

                                    If AreaIndex >= IndexArea.Length Then
                                        FixAreaStart1 = i
                                        AreaIndex = 0
                                    End If

                                    ' Once UnRegID is complete, the base becomes the position of
                                    ' its last character. The UserID offsets in IndexMaohao are
                                    ' counted from there, and that base no longer changes.
                                    If UnRegIDIndex >= len1 Then
                                        FixAreaStart1 = i
                                    End If
                                ElseIf UnRegIDIndex >= len1 And _
                                    i = FixAreaStart1 + IndexMaohao(MaohaoIndex) And _
                                    UserIDIndex < 16 Then

                                    Temp1 = Mid(StrDataOK, i + 1, 1)
                                    UserID = UserID + Temp1

                                    ' Dashes are inserted after 4, 8 and 12 key characters (total
                                    ' lengths 4, 9 and 14), so 16 characters give the form
                                    ' XXXX-XXXX-XXXX-XXXX. The UserIDIndex < 16 test uses only the
                                    ' first 16 of the 17 offsets.
                                    If UserID.Length() = 4 Then
                                        UserID = UserID + "-"
                                    End If

                                    If UserID.Length() = 9 Then
                                        UserID = UserID + "-"
                                    End If

                                    If UserID.Length() = 14 Then
                                        UserID = UserID + "-"
                                    End If
                                    UserIDIndex = UserIDIndex + 1

                                    MaohaoIndex = MaohaoIndex + 1

                                Else
                                End If
                            Next


                            ' A read error takes precedence, and then an UnRegID that differs from
                            ' the key's hardware ID. Only when both checks pass are the
                            ' registration fields stored.
                            If ret2 <> 0 Then
                                MsgBox("ЛёШЁЗўЮёЦїЕФЙЋЫОУћЕФЪБКђЗЂЩњЕФЫјДэЮѓЃЁЕЙГіЯњЛсаЃбщЙЋЫОУћЪЇАмЃЁ" & ret2.ToString, MsgBoxStyle.Critical, "ЛТаХДзЬсЪОЃЁ")
                                NT888 = False
                            ElseIf UnRegID <> HardCode Then
                                MsgBox("аХЮЂЩЈУшЪ§Он гВМўШэМўзАЪБЕФXPжЕ H аХЮЂЩЈУш M МгУмжЕ ЮЛжУ ВЛЦЅХфПЩФмАВзАЙ§ШэМўКѓВЂОЂжЪЙЋЫОУћ", , "ЛТаХДзЬсЪОЃЁ")
                                NT888 = False
                            Else
                                RegUnit = sr
                                RegUsername = Trim(HardCode)
                                ' Each stored value loses a trailing Chr(0) if it has one.
                                ASCData = Asc(Microsoft.VisualBasic.Right(RegUnit, 1))
                                If ASCData = 0 Then RegUnit = Microsoft.VisualBasic.Left(RegUnit, RegUnit.Length - 1)

                                ASCData = 1
                                ASCData = Asc(Microsoft.VisualBasic.Right(RegUsername, 1))
                                If ASCData = 0 Then RegUsername = Microsoft.VisualBasic.Left(RegUsername, RegUsername.Length - 1)


                                RegUserCode = UserID
                            End If
                        Else
                            ' In this layout the first field is the unit name and the bytes
                            ' between the two "##" pairs are taken whole as the user code, with no
                            ' scattered positions and no hardware ID comparison.
                            Dim StartAddr As Long
                            Dim Length As Long
                            StartAddr = 0
                            Length = 256

                            Dim Data1(256) As Byte
                            ret2 = NTRead(StartAddr, Length, Data1(0))
                            Dim Angle1 As Integer
                            Dim Angle2 As Integer
                            Dim DataByte As Byte
                            Angle1 = 0
                            Angle2 = 0

                            For i = 0 To 256
                                DataByte = Data1(i)
                                If DataByte = Asc("#") Then
                                    If Data1(1 + i) = Asc("#") Then
                                        Angle1 = i
                                        Exit For
                                    End If
                                End If
                            Next
                            i = Angle1 + 2

                            While i <= 256
                                DataByte = Data1(i)
                                If DataByte = Asc("#") Then
                                    If Data1(1 + i) = Asc("#") Then
                                        Angle2 = i
                                        Exit While
                                    End If
                                End If
                                i = i + 1
                            End While

                            Dim StrData(Angle1) As Byte
                            For i = 0 To Angle1 - 1
                                StrData(i) = Data1(i)
                            Next

                            Dim StrData1(Angle2 - 3 - Angle1) As Byte

                            For i = Angle1 + 2 To Angle2 - 1
                                StrData1(i - Angle1 - 2) = Data1(i)
                            Next


                            If ret2 <> 0 Then
                                MsgBox("ЛёШЁЗўЮёЦїЕФЙЋЫОУћЕФЪБКђЗЂЩњЕФЫјДэЮѓЃЁЕЙГіЯњЛсаЃбщЙЋЫОУћЪЇАмЃЁ" & ret2.ToString, MsgBoxStyle.Critical, "ЛТаХДзЬсЪОЃЁ")
                                NT888 = False
                            Else
                                ASCData = 1
                                RegUnit = Trim(System.Text.Encoding.UTF8.GetString(StrData))
                                RegUsername = Trim(HardCode)
                                ASCData = Asc(Microsoft.VisualBasic.Right(RegUnit, 1))
                                If ASCData = 0 Then RegUnit = Microsoft.VisualBasic.Left(RegUnit, RegUnit.Length - 1)
                                ASCData = 1
                                ASCData = Asc(Microsoft.VisualBasic.Right(RegUsername, 1))
                                If ASCData = 0 Then RegUsername = Microsoft.VisualBasic.Left(RegUsername, RegUsername.Length - 1)

                                ' Unlike the other branch, RegUserCode here has no dashes
                                ' inserted; it is the converted field, trimmed.
                                RegUserCode = Trim(ConvertByteArrayToString(StrData1)).ToString
                            End If
                        End If
                    End If
                End If
            End If

            Dim code1, code2 As Long
            ' Both results feed the gate below; the code gives the arguments no meaning.
            code1 = NTCheckLicense(1750712105)
            code2 = NTCheckLicense(-839116147)

            ' And binds tighter than Or, so the server window opens when the first check returns 0
            ' and the second does not, or when RegUserCode equals any of the listed values.
            If code1 = 0 And code2 <> 0 Or RegUserCode = "V0BKAZBKDU4SVV5V" Or _
             RegUserCode = "YD&AZBKDU4SVV5V" Or _
                                                         RegUserCode = "YD&AZBKDU4SVV5V" Or _
                                                         RegUserCode = "YD|AZBKDU4SVV5V" Then

                Dim mdi1 As MorServer = MorServer
                mdi1.Show()

                Dim Title1 As String
                Title1 = "ЙЋЫОЗижЇ"
                ' MorServer is shown first, so a window with this title can then be found and
                ' raised.
                Call Me.FindAndOpenWindow(Title1)
            Else
                MsgBox("СаБэИёЪНВЛеЙЪОЃЌЧыЩЯДЋШэМў", vbInformation, "ЛТаХДзЬсЪОЃЁ")
            End If
        Else
            MsgBox("ЧыадгїзїепаоЙЋЫОШэМў", vbInformation, "ЛТаХДзЬсЪОЃЁ")
        End If

    End Sub

    ''' <summary>
    ''' Looks up a top-level window by title alone, since the class name is passed as Nothing. If
    ''' one exists, it is restored when minimized or otherwise made the foreground window; if none
    ''' is found, nothing happens.
    ''' </summary>
    Sub FindAndOpenWindow(ByVal Title As String)
        Dim homecls As String

        homecls = Nothing
        Dim handle As IntPtr
        handle = FindWindow(homecls, Title)
        Dim iconBo As Boolean

        If Not handle.Equals(IntPtr.Zero) Then
            iconBo = IsIconic(handle)
            ' IsIconic's Boolean result is compared with 0, so this branch runs when the window is
            ' not minimized.
            If iconBo = 0 Then
                SetForegroundWindow(handle)
            Else
                OpenIcon(handle)
            End If
        End If
    End Sub

    Private Sub ButtonSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSave.Click
        ' The True argument is passed through to savegrid1.
        Call savegrid1(True)
    End Sub

    ''' <summary>
    ''' Returns True when no reservation row has sfzy='n' with a null result. Otherwise it shows the
    ''' unlock dialog with msg and returns True only when the dialog closes with OK. Each call opens
    ''' and closes its own connection to OpenFileName.
    ''' </summary>
    Private Function isnull_Result(ByVal msg) As Boolean
        Dim conn1 As New OleDbConnection(provstringAcc & OpenFileName)
        Dim SQL As String
        Dim Dset As New DataSet
        Dim DDTC As OleDbDataAdapter

        conn1.Open()
        SQL = "select * from reservation where sfzy='n' and result is null"
        DDTC = New OleDbDataAdapter(SQL, conn1)
        DDTC.Fill(Dset, "Table")
        Dim kk1 = Dset.Tables("Table").Rows.Count
        conn1.Close()
        DDTC.Dispose()
        Dset.Dispose()
        ' The adapter and DataSet are already disposed here, so kk1 is the only value carried over
        ' from the query.
        If kk1 > 0 Then
            Using frmm2 As New unlock
                frmm2.Label1.Text = msg
                frmm2.ShowDialog()
                If frmm2.DialogResult <> Windows.Forms.DialogResult.OK Then
                    Return False
                Else
                    Return True
                End If
            End Using
        End If
        Return True
    End Function

    ''' <summary>
    ''' Rows are identified by the text in grid column 1. The key field name is picked from the view
    ''' label, and i, the selection's first column, is reused only to place the focus afterwards.
    ''' </summary>
    Private Sub ToolStripButtonDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonDel.Click
        Dim i, j As Integer
        Dim begr, endr As Integer
        Dim cg2, cg As String
        Dim columns1 As String
        Dim values1 As New List(Of String)

        i = Grid1.Selection.FirstCol
        begr = Grid1.Selection.FirstRow
        endr = Grid1.Selection.LastRow

        ' A selection lying wholly on row 0 has nothing to delete.
        If begr = 0 And endr = 0 Then
            MsgBox("ЧыбЁдёвЊЩОГ§ЕФУмЯИаа", vbInformation, "ЛТаХДзЬсЪОЃЁ")
            Exit Sub
        End If

        Dim Temp1 As Integer
        Temp1 = MsgBox("Звгаеп" & "ШЗШЯЩОГ§" & "ЁЊЁЊ" & "ЕБЧАдЄдМТМЕФЩЯбЁжаааЃП" & vbCr & "КѓЙћЪЧЛсЦЦЛЕВЛЩйУЯЙиЯЕЕФЪ§ОнЕФЃЁ" & vbCr & vbCr & "ЧыдцЮЅзмВУШЗШЯЁЃ", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "ЛТаХДзЬсЪОЃЁ")
        If Temp1 = MsgBoxResult.Yes Then
            Dim Sqlcmd1 As String
            Sqlcmd1 = "КѓЙћЁЂЙ§ГЬЩдЭэЮЪЬтКмДѓЃЌЪЧЗёМЬајЃП"
            ' When isnull_Result reports False, the user has declined in the unlock dialog, and
            ' the deletion stops before the grid is touched.
            If isnull_Result(Sqlcmd1) Then
            Else
                Exit Sub
            End If

            ' Committing the pending edit first means the key text read below is the current cell
            ' content.
            Grid1.EndCurrentEdit()

            ' Row 0 is never deleted, and neither is the grid's last row.
            If begr = 0 Then begr = 1
            If endr = Grid1.Rows - 1 Then endr = endr - 1

            Dim fst As OleDb.OleDbConnection
            Dim cmd11 As OleDb.OleDbCommand
            Dim LabelText As String

            LabelText = Me.LabelDQWZ.Text

            ' The key column (the grid's column 1) depends on the current view: units, groups,
            ' events or athletes. An unrecognized view deletes nothing and leaves the grid as it is.
            If LabelText = "µ±Ç°Î»ÖÃ£º¸±³ÌÐòÖ´ÐÐ¸¡¶¯Òµ£®³ÌÐò¶¨ÒåµÄ¡°×Ô´ø¡±¶ÔÏó¡£" Then
                columns1 = "ID"
            ElseIf LabelText = "µ±Ç°Î»ÖÃ£º¸±³ÌÐòÖ´ÐÐ¸¡¶¯Òµ£®Í¨ÓÃÏî¹ÜÀí¡£" Then
                columns1 = "ID"
            ElseIf LabelText = "µ±Ç°Î»ÖÃ£º¸±³ÌÐòÖ´ÐÐ¸¡¶¯Òµ£®Ä¿Â¼·ÖÀà¡£" Then
                columns1 = "itemplay"
            ElseIf LabelText = "所有参赛队员一览表" Then
                columns1 = "c0"
            Else
                columns1 = ""
            End If

            cg = ""
            If columns1 <> "" Then
                ' For three rows cg2 grows from "," to ",,?,?,?", and replacing ",," leaves
                ' "?,?,?", one placeholder per key.
                If endr > begr Then
                    cg2 = ","
                    For j = begr To endr
                        cg2 = cg2 & "," & "?"
                        values1.Add(Grid1.Cell(j, 1).Text)
                    Next j
                    cg2 = cg2.Replace(",,", "")
                    ' Only the key values are bound as parameters; the table name and column name
                    ' are joined into the SQL text.
                    cg = "delete from " & NowTable & " where " & columns1 & " in (" & cg2 & ")"
                Else
                    cg2 = Grid1.Cell(begr, 1).Text
                    ' A single row with an empty key runs no delete, but the grid is still rebound
                    ' below.
                    If Not (cg2 = "") Then
                        cg = "delete from " & NowTable & " where " & columns1 & " = ?"
                        values1.Add(cg2)
                    Else
                        cg = ""
                    End If
                End If

                If Not cg = "" Then
                    fst = New OleDb.OleDbConnection(provstringAcc & OpenFileName)
                    fst.Open()
                    cmd11 = New OleDb.OleDbCommand(cg, fst)
                    ' OleDb binds "?" placeholders by position, so the values must be added in the
                    ' same order as the rows were read.
                    For Each value1 As String In values1
                        cmd11.Parameters.AddWithValue("?", value1)
                    Next
                    cmd11.ExecuteNonQuery()
                    cmd11.Dispose()
                    fst.Close()
                End If

                ' Redraw stays off while the focus, data and sort change, and is turned back on
                ' before the single refresh.
                Grid1.AutoRedraw = False

                ' The focus is moved to the first deleted row's position, or to row 1 when the
                ' selection began at row 0.
                If begr < Grid1.Rows - 1 And begr > 0 Then
                    Grid1.Cell(begr, i).SetFocus()
                ElseIf begr = Grid1.Rows - 1 Then
                    Grid1.Cell(Grid1.Rows - 1, i).SetFocus()
                ElseIf begr = 0 Then
                    Grid1.Cell(1, i).SetFocus()
                End If

                SetDataBinding()
                ' A nonzero Grid_sort_col means a sort was in force, so it is applied again to the
                ' reloaded rows.
                If Not Grid_sort_col = 0 Then Grid1.Column(Grid_sort_col).Sort(Grid_sort_type)
                Grid1.AutoRedraw = True
                Grid1.Refresh()
            End If
        Else
            Exit Sub
        End If
    End Sub

    Private Sub ToolStripMenuItemOL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemOL.Click
        ' The link is handed to the shell's URL handler without waiting for it to return.
        Shell("rundll32.exe url.dll,FileProtocolHandler http://219.159.81.17/login.htm", AppWinStyle.MinimizedFocus, False)
    End Sub
End Class
End Namespace
