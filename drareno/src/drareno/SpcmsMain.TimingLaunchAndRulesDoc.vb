' Handles several main-form clicks: a hardware-key check that decides whether the timing window
' opens, opening the backup location, two dialogs, and a Word report of groups, items and units
' built with Aspose.Words. The key check reads a block from the key through NT88API and splits it
' at "##" markers into a unit part and a user part. Depending on m.notok, it either gathers
' scattered characters to compare with the hardware ID or takes the user part whole, and stores
' results in the shared fields RegUnit, RegUsername and RegUserCode. The report asks all_Items and
' all_unit for text; each opens its own OleDb connection to the database in the OpenFileName field
' and joins the first column of its rows.
Imports System.IO
Imports System.Text
Imports System.Data.OleDb
Imports morfung.wordprint
Imports System.Data.SqlClient

Imports morfung.Communication
Imports System.Management

Namespace drareno
Partial Public Class SpcmsMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Does its work only while NT888 is True. Each failure shows a message, if any, and clears
    ''' NT888, but control still falls through to the license test at the end. That test reads
    ''' RegUnit, which is a shared field, so a value set by an earlier successful run still counts.
    ''' </summary>
    Private Sub Label46_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label_36.Click
        Dim PCID As Long
        Dim PCIDCheck As Long
        Dim i As Integer

        If NT888 = True Then
            Dim temp As String

            temp = ConvertString(21014)

            ' A nonzero result from NTFindFirst clears NT888 with no message, and the rest of the
            ' key reading is skipped.
            PCIDCheck = NT88API.NTFindFirst(temp)
            If PCIDCheck <> 0 Then
                NT888 = False
            Else
                ' The array is declared with upper bound 32, so it holds 33 bytes. Passing
                ' Buffer(0) by reference lets the API fill it from the start.
                Dim Buffer(32) As Byte

                PCID = NT88API.NTGetHardwareID(Buffer(0))

                If 0 <> PCID Then
                    MsgBox(ConvertString(21056) & PCID.ToString, MsgBoxStyle.Critical, ConvertString(376))
                    NT888 = False
                Else
                    HardCode = ConvertByteArrayToString(Buffer)

                    Dim szUserName As String
                    szUserName = ConvertString(21086)

                    PCID = NT88API.NTLogin(szUserName)

                    HardCode = Trim(ConvertByteArrayToString(Buffer))

                    Dim findelement As Integer

                    ' A byte array converted to text can end in Chr(0). Only one trailing NUL is
                    ' stripped, so that the comparison with AllName further down sees plain text.
                    findelement = Asc(Microsoft.VisualBasic.Right(HardCode, 1))
                    If findelement = 0 Then
                        HardCode = Microsoft.VisualBasic.Left(HardCode, HardCode.Length - 1)
                    End If

                    Dim m As New morfungnet.mornet
                    ' Only this login result is checked; the result of the earlier NTLogin call is
                    ' overwritten here.
                    PCID = NT88API.NTLogin(szUserName)
                    If 0 <> PCID Then
                        MsgBox(ConvertString(21154) & PCID.ToString, MsgBoxStyle.Critical, ConvertString(376))
                        NT888 = False
                    Else

                        ' The 16-character MD5 of the hardware ID chooses the layout. If m.notok
                        ' returns False, a 1024-byte area is read and the user part is decoded by
                        ' position. Otherwise a 256-byte area is read and the user part is used as
                        ' it stands.
                        If m.notok(MD5.MD5CODE(HardCode, 16)) = False Then

                            Dim Address As Long
                            Dim Size As Long

                            Size = 1024
                            Address = 0

                            Dim ttData(1024) As Byte

                            Dim fidpos As Integer = 0
                            Dim eidpos As Integer = 0

                            PCID = NT88API.NTRead(Address, Size, ttData(0))
                            ' Finds the first "##" pair; fidpos is the index of its first '#'. If
                            ' no pair is found, fidpos stays 0. Example: bytes "AB##xyz##" give
                            ' fidpos = 2 here and eidpos = 7 in the next scan.
                            For i = 0 To 1024
                                If ttData(i) = Asc("#") Then
                                    If ttData(i + 1) = Asc("#") Then
                                        fidpos = i
                                        Exit For
                                    End If
                                End If
                            Next

                            ' Starts two bytes past the first marker, so the same "##" pair is not
                            ' found again.
                            For i = fidpos + 2 To 1024
                                If ttData(i) = Asc("#") Then
                                    If ttData(i + 1) = Asc("#") Then
                                        eidpos = i
                                        Exit For
                                    End If
                                End If
                            Next

                            ' With upper bound fidpos, the array has fidpos + 1 bytes but only
                            ' fidpos are copied. Its last byte stays 0, which is why a trailing
                            ' NUL is stripped from RegUnit later.
                            Dim ProUnitByte(fidpos) As Byte

                            For i = 0 To fidpos - 1
                                ProUnitByte(i) = ttData(i)
                            Next
                            Dim ProUserByteSize As Integer
                            ' This value is the upper bound, so the array holds eidpos - fidpos -
                            ' 2 bytes, exactly the bytes between the markers. With fidpos = 2 and
                            ' eidpos = 7: bound 2, three bytes, copied from indexes 4 to 6.
                            ProUserByteSize = eidpos - 3 - fidpos

                            Dim ProUserByte(ProUserByteSize) As Byte
                            Dim ProUserName As String = ""

                            For i = fidpos + 2 To eidpos - 1
                                ProUserByte(i - fidpos - 2) = ttData(i)
                                ' Chr adds one character per byte, so character i + 1 of
                                ' ProUserName (Mid is 1-based) matches ProUserByte(i). The
                                ' position loop below depends on this.
                                ProUserName = ProUserName & Chr(ttData(i))
                            Next

                            Dim ProUnit As String
                            ProUnit = System.Text.Encoding.UTF8.GetString(ProUnitByte)

                            Dim MD5Pos(6) As Integer
                            Dim AllName As String = ""
                            Dim Kuohao As Integer
                            Dim GroupNamePos As Integer = 32
                            Dim UserName As String
                            Dim sCode As String
                            Dim KuoHaoCode As String = ""

                            ' This starting value is replaced at index 24 before it is ever used.
                            ' The first index that could match is 32 + 5 = 37, and until then
                            ' KHCount >= Kuohao is false.
                            Kuohao = 15
                            MD5Pos(0) = 5
                            MD5Pos(1) = 7
                            MD5Pos(2) = 19
                            MD5Pos(3) = 28
                            MD5Pos(4) = 36
                            MD5Pos(5) = 41
                            MD5Pos(6) = 57

                            Dim KuoHaoNamePos_Array(16) As Integer

                            KuoHaoNamePos_Array(0) = 23
                            KuoHaoNamePos_Array(1) = 35
                            KuoHaoNamePos_Array(2) = 54
                            KuoHaoNamePos_Array(3) = 79
                            KuoHaoNamePos_Array(4) = 151
                            KuoHaoNamePos_Array(5) = 162
                            KuoHaoNamePos_Array(6) = 168
                            KuoHaoNamePos_Array(7) = 179
                            KuoHaoNamePos_Array(8) = 193
                            KuoHaoNamePos_Array(9) = 237
                            KuoHaoNamePos_Array(10) = 251
                            KuoHaoNamePos_Array(11) = 264
                            KuoHaoNamePos_Array(12) = 321
                            KuoHaoNamePos_Array(13) = 347
                            KuoHaoNamePos_Array(14) = 362
                            KuoHaoNamePos_Array(15) = 377
                            KuoHaoNamePos_Array(16) = 412

                            Dim MD5PosCount As Integer = 0
                            Dim KHCount As Integer = 0

                            Dim CodeCount As Integer = 0
                            Dim KuoHaoCount As Integer = 0

                            ' Index 24 gives the number of characters to gather, as its code minus
                            ' 32. Characters at GroupNamePos + MD5Pos(k) then go into AllName.
                            ' After all seven offsets the base moves to the current index.
                            ' Example: starting from base 32, the indexes are 37, 39, 51, 60, 68,
                            ' 73 and 89, and the next round is based on 89. Once enough characters
                            ' are gathered, later characters at base + KuoHaoNamePos_Array(n) form
                            ' KuoHaoCode.
                            For i = 0 To UBound(ProUserByte, 1)

                                If i = 24 Then
                                    UserName = Mid(ProUserName, i + 1, 1)
                                    Kuohao = Asc(UserName) - 32
                                Else
                                    ' And evaluates every operand, so MD5Pos(MD5PosCount) is read
                                    ' on each pass. The reset to 0 below keeps that index between
                                    ' 0 and 6.
                                    If i = GroupNamePos + MD5Pos(MD5PosCount) And KHCount < Kuohao Then
                                        UserName = Mid(ProUserName, i + 1, 1)

                                        AllName = AllName & UserName
                                        KHCount = KHCount + 1
                                        MD5PosCount = MD5PosCount + 1

                                        If MD5PosCount >= MD5Pos.Length Then
                                            GroupNamePos = i
                                            MD5PosCount = 0
                                        End If

                                        If KHCount >= Kuohao Then
                                            GroupNamePos = i
                                        End If

                                    ElseIf KHCount >= Kuohao And i = GroupNamePos + KuoHaoNamePos_Array(CodeCount) And KuoHaoCount < 16 Then
                                        sCode = Mid(ProUserName, i + 1, 1)
                                        KuoHaoCode = KuoHaoCode & sCode

                                        ' The separator is added when the code reaches lengths 4,
                                        ' 9 and 14. This gives groups of four only when
                                        ' ConvertString(272) is one character long.
                                        If KuoHaoCode.Length = 4 Then KuoHaoCode = KuoHaoCode & ConvertString(272)
                                        If KuoHaoCode.Length = 9 Then KuoHaoCode = KuoHaoCode & ConvertString(272)
                                        If KuoHaoCode.Length = 14 Then KuoHaoCode = KuoHaoCode & ConvertString(272)

                                        KuoHaoCount = KuoHaoCount + 1
                                        CodeCount = CodeCount + 1

                                    Else

                                    End If

                                End If

                            Next

                            ' Here PCID holds the result of NTRead.
                            If PCID <> 0 Then
                                MsgBox(ConvertString(21184) & PCID.ToString, MsgBoxStyle.Critical, ConvertString(376))
                                NT888 = False
                            Else

                                ' The gathered characters must equal the hardware ID exactly. Only
                                ' then are the registration fields set.
                                If AllName <> HardCode Then
                                    MsgBox(ConvertString(21216), MsgBoxStyle.Critical, ConvertString(376))
                                    NT888 = False
                                Else
                                    RegUnit = ProUnit
                                    RegUsername = Trim(HardCode)
                                    findelement = Asc(Microsoft.VisualBasic.Right(RegUnit, 1))
                                    If findelement = 0 Then
                                        RegUnit = Microsoft.VisualBasic.Left(RegUnit, RegUnit.Length - 1)
                                    End If

                                    findelement = 1
                                    findelement = Asc(Microsoft.VisualBasic.Right(RegUsername, 1))
                                    If findelement = 0 Then
                                        RegUsername = Microsoft.VisualBasic.Left(RegUsername, RegUsername.Length - 1)
                                    End If

                                    ' Stores the position-decoded code, at most 16 characters plus
                                    ' separators.
                                    RegUserCode = KuoHaoCode

                                End If

                            End If

                        Else
                            ' In this layout, no characters are checked against HardCode. The
                            ' bytes before the first marker become the unit, and the whole user
                            ' part becomes the code.
                            Dim UberAddress As Long
                            Dim UberSize As Long

                            UberSize = 256
                            UberAddress = 0

                            ' The same marker scans as above are used, but over a 256-byte area
                            ' read from address 0.
                            Dim UberData(256) As Byte

                            Dim fidpos As Integer = 0
                            Dim eidpos As Integer = 0

                            PCID = NT88API.NTRead(UberAddress, UberSize, UberData(0))
                            For i = 0 To 256
                                If UberData(i) = Asc("#") Then
                                    If UberData(i + 1) = Asc("#") Then
                                        fidpos = i
                                        Exit For
                                    End If
                                End If
                            Next

                            For i = fidpos + 2 To 256
                                If UberData(i) = Asc("#") Then
                                    If UberData(i + 1) = Asc("#") Then
                                        eidpos = i
                                        Exit For
                                    End If
                                End If
                            Next

                            Dim ProUnitByte(fidpos) As Byte

                            For i = 0 To fidpos - 1
                                ProUnitByte(i) = UberData(i)
                            Next

                            Dim ProUserByteSize As Integer
                            ProUserByteSize = eidpos - 3 - fidpos

                            Dim ProUserByte(ProUserByteSize) As Byte

                            For i = fidpos + 2 To eidpos - 1
                                ProUserByte(i - fidpos - 2) = UberData(i)
                            Next

                            If PCID <> 0 Then
                                MsgBox(ConvertString(21184) & PCID.ToString, MsgBoxStyle.Critical, ConvertString(376))
                                NT888 = False
                            Else
                                findelement = 1

                                ' Trim runs before the NUL check, so the extra zero byte from
                                ' ProUnitByte is removed by the check below.
                                RegUnit = Trim(System.Text.Encoding.UTF8.GetString(ProUnitByte))
                                RegUsername = Trim(HardCode)
                                findelement = Asc(Microsoft.VisualBasic.Right(RegUnit, 1))

                                If findelement = 0 Then
                                    RegUnit = Microsoft.VisualBasic.Left(RegUnit, RegUnit.Length - 1)
                                End If

                                findelement = 1
                                findelement = Asc(Microsoft.VisualBasic.Right(RegUsername, 1))
                                If findelement = 0 Then
                                    RegUsername = Microsoft.VisualBasic.Left(RegUsername, RegUsername.Length - 1)
                                End If
                                ' The user part is converted whole and trimmed, so this
                                ' RegUserCode has no separators.
                                RegUserCode = Trim(ConvertByteArrayToString(ProUserByte)).ToString

                            End If
                        End If
                    End If
                End If
            End If

            ' Both license results are read every time NT888 was True, even after the key reading
            ' failed.
            PCID = NT88API.NTCheckLicense(-923197557)
            PCIDCheck = NT88API.NTCheckLicense(1300011535)

            ' The timing window opens when the first check returns 0 and the second returns
            ' nonzero, or when RegUnit equals any of three fixed strings.
            If (PCID = 0 And PCIDCheck <> 0) Or (RegUnit = ConvertString(54404)) Or (RegUnit = ConvertString(54426)) Or (RegUnit = ConvertString(54448)) Then
                Etiming.Show()
            Else
                MsgBox(ConvertString(53938), MsgBoxStyle.Information, ConvertString(376))
            End If
        Else
            MsgBox(ConvertString(53954), MsgBoxStyle.Information, ConvertString(376))
        End If

    End Sub

    ''' <summary>
    ''' Process.Start opens the path with the shell, so a folder or a file with a registered program
    ''' both open. An empty path only shows an error.
    ''' </summary>
    Private Sub OpenBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenBack.Click
        If FileBackPath = "" Then
            MsgBox(ConvertString(54466), MsgBoxStyle.Critical, ConvertString(376))
        Else
            System.Diagnostics.Process.Start(FileBackPath)
        End If

    End Sub

    Private Sub Label47_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label_2A.Click
        Dim ChooseSaiCheng As New EditSaiCheng
        ChooseSaiCheng.ShowDialog()
    End Sub

    Private Sub Label49_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label_47.Click

        Dim Choose_AuthCode As New Dialog_cj_toExcel
        Choose_AuthCode.ShowDialog()
    End Sub


    ''' <summary>
    ''' Shared by a menu item and a label. The report goes through a save dialog; an existing file
    ''' is deleted first, and if that fails the method stops.
    ''' </summary>
    Private Sub Label_08_LinkClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemTextGZ.Click, Label_08.Click
        showlabel(1)
        Dim OpenFileName As String
        Dim SaveDialog As New SaveFileDialog

        SaveDialog.Title = ConvertString(54510)
        SaveDialog.InitialDirectory = FileDBPath
        SaveDialog.FileName = Sportifo & ConvertString(10242)
        SaveDialog.Filter = ConvertString(54522)

        Dim dr As DialogResult = SaveDialog.ShowDialog(Me)
        ' Both conditions are needed: Cancel can leave a file name in place, and the dialog result
        ' alone does not say whether the name is empty.
        If SaveDialog.FileName <> "" And dr = Windows.Forms.DialogResult.OK Then
            OpenFileName = SaveDialog.FileName

            If (System.IO.File.Exists(OpenFileName) = True) Then
                Try
                    Kill(OpenFileName)
                Catch ex As Exception
                    MsgBox(ConvertString(54632), MsgBoxStyle.Critical, ConvertString(376))
                    Return
                End Try
            End If

            Dim OutputDoc As New Aspose.Words.Document()
            Dim OutputBuilder As New Aspose.Words.DocumentBuilder(OutputDoc)
            ' With separate first-page and odd/even headers turned on, the builder visits
            ' HeaderFirst but writes nothing there. The first page's header stays empty, even
            ' pages get a right-aligned title, and the primary (odd) header gets a left-aligned
            ' title.
            OutputBuilder.PageSetup.DifferentFirstPageHeaderFooter = True
            OutputBuilder.PageSetup.OddAndEvenPagesHeaderFooter = True
            OutputBuilder.MoveToHeaderFooter(Aspose.Words.HeaderFooterType.HeaderFirst)
            OutputBuilder.MoveToHeaderFooter(Aspose.Words.HeaderFooterType.HeaderEven)
            OutputBuilder.ParagraphFormat.Alignment = Aspose.Words.ParagraphAlignment.Right
            OutputBuilder.Write(Sportifo & ConvertString(10242))
            OutputBuilder.MoveToHeaderFooter(Aspose.Words.HeaderFooterType.HeaderPrimary)
            OutputBuilder.ParagraphFormat.Alignment = Aspose.Words.ParagraphAlignment.Left
            OutputBuilder.Write(Sportifo & ConvertString(10242))
            OutputBuilder.MoveToDocumentStart()
            OutputBuilder.ParagraphFormat.Alignment = Aspose.Words.ParagraphAlignment.Center
            OutputBuilder.Font.Size = 18
            OutputBuilder.Font.Name = ConvertString(54672)
            OutputBuilder.Font.Bold = True
            OutputBuilder.Writeln(Sportifo & ConvertString(10242))
            OutputBuilder.Writeln(ConvertString(54680))
            OutputBuilder.ParagraphFormat.Alignment = Aspose.Words.ParagraphAlignment.Left
            OutputBuilder.Font.Size = 12
            OutputBuilder.Font.Bold = False
            OutputBuilder.Font.Name = ConvertString(10214)
            OutputBuilder.Write(ConvertString(54686))

            Dim all_Group As String
            Dim allnames As String
            all_Group = all_groupnames()
            OutputBuilder.Writeln(all_Group)
            Dim groupname() As String
            allnames = allgroupnames()
            ' The list is split on '#'. Empty pieces, such as those from a leading or trailing
            ' '#', are skipped below.
            groupname = allnames.Split("#"c)

            For x As Integer = LBound(groupname) To UBound(groupname)
                If groupname(x) <> "" Then
                    OutputBuilder.Writeln(ConvertString(54714) & groupname(x) & ConvertString(54726) & all_Items(groupname(x)))
                End If
            Next

            ' When ProUnitItem is True, the report lists units for each big group. Otherwise it
            ' writes one list of all units, since all_unit("") runs its query without a group.
            If ProUnitItem = True Then
                Dim All_BigGroupname As String
                Dim Big_groupname() As String

                All_BigGroupname = allbiggroupnames()
                Big_groupname = All_BigGroupname.Split("#"c)

                For x As Integer = LBound(Big_groupname) To UBound(Big_groupname)
                    If Big_groupname(x) <> "" Then
                        OutputBuilder.Writeln(ConvertString(54714) & Big_groupname(x) & ConvertString(54740) & all_unit(Big_groupname(x)))
                    End If
                Next

            Else
                OutputBuilder.Writeln(ConvertString(54758) & all_unit(""))
            End If

            Dim filetyper As String

            ' The last four characters of the name choose the format. A match with
            ' ConvertString(54790) saves as Doc, and anything else, such as a name ending in
            ' "docx", saves as Docx.
            filetyper = Microsoft.VisualBasic.Right(OpenFileName, 4)

            If filetyper = ConvertString(54790) Then
                OutputDoc.Save(OpenFileName, Aspose.Words.SaveFormat.Doc)
            Else
                OutputDoc.Save(OpenFileName, Aspose.Words.SaveFormat.Docx)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Returns the first-column values of the unit query joined into one text, or fixed text when
    ''' there are none. The connection is opened and closed here for each call.
    ''' </summary>
    Private Function all_unit(ByVal groupname As String) As String
        Dim AllUnits As String

        Dim myConnection As OleDbConnection
        Dim myCommand As OleDbCommand

        Dim m_ds As New DataSet
        myConnection = New OleDbConnection(ConvertString(1444) & OpenFileName)
        Dim objDataAdaptor As OleDbDataAdapter
        Dim UnitName As String
        Dim view_str As String
        myConnection.Open()

        If groupname = "" Then
            view_str = ConvertString(54802)
        Else
            ' Doubling single quotes keeps a name such as O'Neil inside the SQL string literal, so
            ' it cannot end the literal early.
            view_str = ConvertString(23072) & Replace(groupname, "'", "''") & ConvertString(54946)
        End If

        objDataAdaptor = New OleDbDataAdapter(view_str, myConnection)
        objDataAdaptor.Fill(m_ds, ConvertString(1806))
        Dim i, j As Integer
        UnitName = ""
        AllUnits = ""
        For i = 0 To m_ds.Tables(ConvertString(1806)).Rows.Count - 1
            ' A NULL in the first column adds nothing.
            If Not IsDBNull(m_ds.Tables(ConvertString(1806)).Rows(i).Item(0)) Then
                ' Each value is followed by the separator ConvertString(55026).
                UnitName = m_ds.Tables(ConvertString(1806)).Rows(i).Item(0) & ConvertString(55026)
                AllUnits = AllUnits & UnitName
            End If
        Next

        ' An empty result gets fixed text. Otherwise ConvertString(55080) is appended and every
        ' ConvertString(55086) is replaced by ConvertString(55080), which changes the ending left
        ' by the last separator.
        If AllUnits = "" Then
            AllUnits = ConvertString(55032)
        Else
            AllUnits = AllUnits & ConvertString(55080)
            AllUnits = AllUnits.Replace(ConvertString(55086), ConvertString(55080))
        End If

        myConnection.Close()
        myConnection = Nothing

        Return AllUnits

    End Function

    ''' <summary>
    ''' Builds the item list of one group the same way all_unit does, with the same separator and
    ''' ending rules. The Finally block closes the connection even when the query or Fill throws.
    ''' The connection is opened before Try, so a failed Open goes to the caller.
    ''' </summary>
    Private Function all_Items(ByVal groupname As String) As String
        Dim AllName As String
        Dim myConnection As OleDbConnection
        Dim myCommand As OleDbCommand
        Dim m_ds As New DataSet
        myConnection = New OleDbConnection(ConvertString(1444) & OpenFileName)
        Dim objDataAdaptor As OleDbDataAdapter
        Dim ItemName As String
        myConnection.Open()
        Try

        ' The group name is embedded with doubled quotes, as in all_unit.
        objDataAdaptor = New OleDbDataAdapter(ConvertString(2484) & Replace(groupname, "'", "''") & ConvertString(55094), myConnection)
        objDataAdaptor.Fill(m_ds, ConvertString(1806))
        Dim i, j As Integer
        ItemName = ""
        AllName = ""
        For i = 0 To m_ds.Tables(ConvertString(1806)).Rows.Count - 1

            ' As in all_unit, a NULL row adds nothing.
            If Not IsDBNull(m_ds.Tables(ConvertString(1806)).Rows(i).Item(0)) Then
                ItemName = m_ds.Tables(ConvertString(1806)).Rows(i).Item(0) & ConvertString(55026)
                AllName = AllName & ItemName
            End If
        Next

        If AllName = "" Then
            ' Uses its own fixed text for a group with no items, different from the one all_unit
            ' uses.
            AllName = ConvertString(55176)
        Else
            AllName = AllName & ConvertString(55080)
            AllName = AllName.Replace(ConvertString(55086), ConvertString(55080))
        End If

        Finally
            myConnection.Close()
        End Try
        myConnection = Nothing

        Return AllName
    End Function

End Class
End Namespace
