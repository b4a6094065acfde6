' Runs the start-up screen for opening a data file and brings each opened Jet database up to the
' table and column layout the rest of the program reads. A recent-file list is kept in the
' registry as a ring of MaxRFiles numbered slots plus a head index; filelist_set, InRegFiles,
' DelSetting and ReadRecentFiles all walk that ring from the head and wrap to slot 0. Picking a
' file goes through Openfiles, which reads INI settings, loads the header row, asks for a password
' when one is stored, then adds any missing columns or tables and converts old files. Every
' handler then checks the shared OpenFileName: non-empty means a file is open and the form closes.
' A_Name and S_Name are set in Welcome_Load, so any registry access needs the form to have loaded
' first.
Imports vJiGl01UUJfXfNWas3.DyyVDbaRvM1YfIq9il
Imports morfungnet
Imports System.IO

Imports ADODB
Namespace drareno
''' <summary>
''' The main form's menu and tool strip are disabled in Welcome_Load and re-enabled only when this
''' form is disposed, so they stay off even while the form is just hidden.
''' </summary>
Public Class Welcome
    Public STime As Integer
    ''' <summary>
    ''' Full path of the newest recent file. LinkLabelfilename1 may show a shortened copy, so the
    ''' click handler opens this value, not the label text.
    ''' </summary>
    Public FirstFile As String
    ''' <summary>
    ''' Full path of the second newest recent file, used by LinkLabelfilename2 in the same way
    ''' FirstFile is used by the first label.
    ''' </summary>
    Public scenodFile As String
    ''' <summary>
    ''' Application and section names for GetSetting and SaveSetting. They stay unset until
    ''' Welcome_Load, so registry helpers called before then would not read the intended keys.
    ''' </summary>
    Private A_Name As String
    Private S_Name As String

    ''' <summary>
    ''' Re-enabling here rather than in a close handler means the main menus stay disabled during
    ''' the Hide and Show steps used by the new-file and open-file links.
    ''' </summary>
    Private Sub Welcome_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        SpcmsMain.MenuStrip.Enabled = True
        SpcmsMain.ToolStrip.Enabled = True
    End Sub
    ''' <summary>
    ''' The name says Click, but the Handles clause wires it to DoubleClick, so a single click on
    ''' the form does nothing.
    ''' </summary>
    Private Sub Welcome_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DoubleClick
        Me.Close()
    End Sub
    Private Sub Welcome_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Size and link positions are fixed in code at load time, so any placement set in the
        ' designer is replaced here.
        Me.Width = 562
        Me.Height = 386

        LinkLabel2.Left = 60
        LinkLabel2.Top = 132
        LinkLabel1.Left = 166
        LinkLabel1.Top = 132
        LinkLabel3.Left = 278
        LinkLabel3.Top = 132
        LinkLabel4.Top = 132
        LinkLabel4.Left = 350
        reglabel.Left = 365
        reglabel.Top = 288
        Label3.Left = 116
        Label3.Top = 270

        LinkLabelfilename1.Left = 60
        LinkLabelfilename1.Top = 209

        LinkLabelfilename2.Left = 60
        LinkLabelfilename2.Top = 236

        ' The registration label text depends on NT888 and on whether the stored user code matches
        ' the one computed from the unit and user name.
        If NT888 Then
            reglabel.Text = KX0HrYNeb(197510)
        Else
            ' In this Else branch NT888 is false, so the first part of the Or is always false and
            ' only the GetCode32 comparison picks the text.
            If (NT888 And RegUserCode = GetCode(RegUnit, RegUsername)) Or (RegUserCode = GetCode32(RegUnit, RegUsername)) Then
                reglabel.Text = KX0HrYNeb(215314)
            Else
                reglabel.Text = KX0HrYNeb(215264)
            End If
        End If
        Label3.Text = KX0HrYNeb(179852)
        FirstFile = ""
        scenodFile = ""
        ' Paired with Welcome_Disposed, which turns these strips back on.
        SpcmsMain.MenuStrip.Enabled = False
        SpcmsMain.ToolStrip.Enabled = False

        ' These must be set before filelist_set below, because that call and every later registry
        ' helper read the recent-file keys through them.
        A_Name = "CJSlotGameSet"
        S_Name = "CJSlotOptionInit3"

        filelist_set()
    End Sub
    ''' <summary>
    ''' Fills the two recent-file links. It starts at the head slot and follows the ring, so the
    ''' first non-empty entry is the newest file. Entries past the second are walked but not shown.
    ''' </summary>
    Private Sub filelist_set()
        Dim STR2 As String

        ' The head index is stored as text. Val turns a missing or non-numeric value into 0, so a
        ' fresh install starts at slot 0.
        Dim R_num As Integer = Val(GetSetting(A_Name, S_Name, KX0HrYNeb(20738), "0"))
        Dim Str1 As String
        Str1 = GetSetting(A_Name, S_Name, KX0HrYNeb(20760) & R_num, "")
        Dim i As Integer = 0
        ' Len returns an Integer and the comparison becomes -1 or 0, so this bitwise And is
        ' non-zero only when the slot is non-empty and fewer than MaxRFiles entries have been
        ' read. The first empty slot ends the list.
        While Len(Str1) And i < MaxRFiles
            If Str1 <> "" And i = 0 Then
                STR2 = Str1
                ' Long paths are cut for display only. For example, a 60-character path is shown
                ' as its first 52 characters plus the suffix string, while FirstFile keeps the
                ' full 60.
                If STR2.Length > 54 Then
                    STR2 = Strings.Left(STR2, 52) & KX0HrYNeb(199366)
                End If
                LinkLabelfilename1.Text = STR2
                FirstFile = Str1
            End If
            If Str1 <> "" And i = 1 Then
                LinkLabelfilename2.Visible = True
                STR2 = Str1
                If STR2.Length > 54 Then
                    STR2 = Strings.Left(STR2, 52) & KX0HrYNeb(199366)
                End If
                LinkLabelfilename2.Text = STR2
                scenodFile = Str1
            End If
            ' Moves to the next slot and wraps. With MaxRFiles = 4, slot 3 is followed by slot 0,
            ' so a list whose head is 2 reads slots 2, 3, 0, 1.
            R_num = IIf((R_num + 1 < MaxRFiles), R_num + 1, 0)
            Str1 = GetSetting(A_Name, S_Name, KX0HrYNeb(20760) & R_num, "")
            i = i + 1
        End While
        ' With no entries FirstFile is cleared, so clicking the placeholder does nothing.
        If i = 0 Then
            FirstFile = ""
            LinkLabelfilename1.Text = KX0HrYNeb(20772)
            LinkLabelfilename2.Visible = False
        ElseIf i = 1 Then
            LinkLabelfilename1.Visible = True
            LinkLabelfilename2.Visible = False
        End If

    End Sub
    ''' <summary>
    ''' The form is hidden while the main form's open routine runs. Afterwards OpenFileName decides
    ''' whether a file was opened (close) or the user backed out (show the welcome screen again).
    ''' </summary>
    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        Me.Hide()
        SpcmsMain.Openfile_Click()
        If OpenFileName <> "" Then
            Me.Close()
        Else
            Me.Show()
        End If


    End Sub

    ''' <summary>
    ''' Same Hide, call, then Close or Show pattern as the open link, but through the main form's
    ''' new-file routine.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked

        Me.Hide()
        SpcmsMain.NewFile_Click()
        If OpenFileName <> "" Then
            Me.Close()
        Else
            Me.Show()
        End If


    End Sub

    ''' <summary>
    ''' Opens a recent file. Success is reported only through the shared OpenFileName: it is left
    ''' set when the file is usable and cleared on cancel, wrong password, declined conversion,
    ''' missing file or any exception. Callers read it after the call returns.
    ''' </summary>
    Private Sub Openfiles(ByVal filename As String)
        If filename <> "" Then
            Dim Conn As OleDb.OleDbConnection = Nothing
            Try
                If System.IO.File.Exists(filename) Then
                    form_process_opened = False
                    Dim Ini_File_Name As String
                    ' Settings come from morsports50.ini next to the executable. A missing key
                    ' falls back to the default given, such as yyyy-MM-dd for RecordType.
                    Ini_File_Name = Application.StartupPath & "\morsports50.ini"
                    If filename <> "" Then
                        WelcomeStr = GetINI("General", KX0HrYNeb(21526), "", Ini_File_Name)
                        RecordWay = GetINI("General", "RecordWay", "", Ini_File_Name)
                        RecordType = GetINI("General", "RecordType", "yyyy-MM-dd", Ini_File_Name)
                        ItemName_LF = GetINI("Union", "ItemName_LF", "", Ini_File_Name)
                        FileOUTEXCEL = GetINI("Union", "FileOUTEXCEL", "", Ini_File_Name)
                        FileINEXCEL = GetINI("Union", "FileINEXCEL", "", Ini_File_Name)
                        ' The main form is locked before anything is read. Each branch below
                        ' either unlocks it or leaves it locked together with a cleared
                        ' OpenFileName.
                        SpcmsMain.FormLock()
                        OpenFileName = filename
                        ' Only this OleDb connection is closed in the Catch block, so it is
                        ' declared outside the Try and starts as Nothing.
                        Conn = New OleDb.OleDbConnection(KX0HrYNeb(1444) & filename)
                        Dim myDataAdapter As OleDb.OleDbDataAdapter
                        Dim myDataSet As New DataSet
                        Dim NumC As Integer
                        Dim i As Integer
                        Dim PassItem As Boolean

                        Conn.Open()
                        myDataAdapter = New OleDb.OleDbDataAdapter(KX0HrYNeb(37330), Conn)
                        myDataAdapter.Fill(myDataSet, "NTu")
                        Conn.Close()
                        ' Rows.Count - 1 gives -1 for an empty table, so the first branch runs
                        ' only when at least one header row exists. Only row 0 is read.
                        NumC = myDataSet.Tables("NTu").Rows.Count - 1
                        If NumC >= 0 Then
                            Sportifo = Trim(myDataSet.Tables("NTu").Rows(0)(0))
                            PassItem = myDataSet.Tables("NTu").Rows(0)(1)
                            If IsDBNull(myDataSet.Tables("NTu").Rows(0)(3)) Then Sport_Type = KX0HrYNeb(37554) Else Sport_Type = myDataSet.Tables("NTu").Rows(0)(3)
                            ' Columns 4 to 7 are assigned only when not null. A null leaves the
                            ' global as it was, which may be a value from a file opened earlier.
                            If Not IsDBNull(myDataSet.Tables("NTu").Rows(0)(4)) Then
                                SportCD = myDataSet.Tables("NTu").Rows(0)(4)
                            End If
                            If Not IsDBNull(myDataSet.Tables("NTu").Rows(0)(5)) Then
                                SportPD = myDataSet.Tables("NTu").Rows(0)(5)
                            End If
                            If Not IsDBNull(myDataSet.Tables("NTu").Rows(0)(6)) Then
                                SportWD = myDataSet.Tables("NTu").Rows(0)(6)
                            End If
                            If Not IsDBNull(myDataSet.Tables("NTu").Rows(0)(7)) Then
                                SportJFFS = myDataSet.Tables("NTu").Rows(0)(7)
                            End If
                            ' When the stored user code fails its check, the registration globals
                            ' and three of the header values read above are overwritten with fixed
                            ' strings from KX0HrYNeb. NT888 picks whether GetCode or GetCode32
                            ' does the check.
                            If NT888 Then
                                If RegUserCode <> GetCode(RegUnit, RegUsername) Then
                                    RegUnit = KX0HrYNeb(21254)
                                    RegUsername = KX0HrYNeb(21266)
                                    RegUserCode = KX0HrYNeb(21284)
                                    Sportifo = KX0HrYNeb(37560)
                                    SportCD = KX0HrYNeb(37580)
                                    SportJFFS = KX0HrYNeb(37594)
                                End If
                            Else

                                If RegUserCode <> GetCode32(RegUnit, RegUsername) Then
                                    RegUnit = KX0HrYNeb(21254)
                                    RegUsername = KX0HrYNeb(21266)
                                    RegUserCode = KX0HrYNeb(21284)
                                    Sportifo = KX0HrYNeb(37560)
                                    SportCD = KX0HrYNeb(37580)
                                    SportJFFS = KX0HrYNeb(37594)
                                End If
                            End If


                            ' A non-null column 2 means the file has a password. ItemPass is shown
                            ' modally and is expected to leave the typed text in InputPass.
                            If Not (IsDBNull(myDataSet.Tables("NTu").Rows(0)(2))) Then
                                ItemPass.ShowDialog()
                                If ItemPass.DialogResult = Windows.Forms.DialogResult.Cancel Then
                                    InputPass = ""
                                    OpenFileName = ""
                                    Me.Text = KX0HrYNeb(33024)
                                    SpcmsMain.FormLock()
                                Else


                                    ' The typed text is compared to the stored column 2 value.
                                    ' Only a match adds the file to the main form's recent menu
                                    ' and unlocks the form.
                                    If InputPass = myDataSet.Tables("NTu").Rows(0)(2) Then

                                        OpenFileName = filename
                                        SpcmsMain.FilesTomenu(filename)

                                        SpcmsMain.FormUNLock()
                                        Me.Text = KX0HrYNeb(37604) & Sportifo
                                    Else
                                        MsgBox(KX0HrYNeb(37648), MsgBoxStyle.Information, KX0HrYNeb(376))
                                        OpenFileName = ""
                                        Me.Text = KX0HrYNeb(33024)
                                        SpcmsMain.FormLock()

                                    End If
                                End If
                            Else
                                ' With no password the file is opened at once. This path also
                                ' calls Back_F, which the password path does not.
                                OpenFileName = filename
                                SpcmsMain.FilesTomenu(filename)

                                Back_F(filename)
                                SpcmsMain.FormUNLock()
                            End If


                        Else
                            ' An empty header table still opens the file. Fixed default values are
                            ' used for all six header globals, and FilesTomenu is not called on
                            ' this path.
                            OpenFileName = filename

                            Back_F(filename)
                            Sport_Type = KX0HrYNeb(37554)
                            Sportifo = KX0HrYNeb(37662)
                            SportCD = KX0HrYNeb(37580)
                            SportPD = KX0HrYNeb(37676)
                            SportWD = KX0HrYNeb(37676)
                            SportJFFS = KX0HrYNeb(37594)
                            SpcmsMain.FormUNLock()
                        End If

                        ' Schema upgrade. Conn is opened once here and stays open through every
                        ' fill and command until it is closed after the NT0 fill.
                        If OpenFileName <> "" Then
                            Conn.Open()
                            myDataAdapter = New OleDb.OleDbDataAdapter(KX0HrYNeb(37682), Conn)
                            myDataAdapter.Fill(myDataSet, "NTe")
                            NumC = myDataSet.Tables("NTe").Columns.Count

                            ProUnitItem = False
                            Dim MinusID2 As Boolean = False
                            For i = 0 To NumC - 1
                                If myDataSet.Tables("NTe").Columns(i).ColumnName = KX0HrYNeb(37738) Then
                                    MinusID2 = True
                                    Exit For
                                End If

                            Next
                            ' The command runs only when the named column is absent, so opening an
                            ' already upgraded file skips it.
                            If Not MinusID2 Then
                                Dim strcmd As String = KX0HrYNeb(37758)
                                Dim mycmd As New OleDb.OleDbCommand(strcmd, Conn)
                                mycmd.ExecuteNonQuery()
                                mycmd.Dispose()
                            End If

                            ' DataSet.Clear removes rows but keeps every table and its columns, so
                            ' each later fill into a new table name gets its own column list.
                            myDataSet.Clear()
                            myDataAdapter = New OleDb.OleDbDataAdapter(KX0HrYNeb(37868), Conn)
                            myDataAdapter.Fill(myDataSet, "NTh")
                            NumC = myDataSet.Tables("NTh").Columns.Count

                            ' ProUnitItem ends up true only when the NTh result has the column
                            ' named by KX0HrYNeb(37922). The earlier reset to False is overwritten
                            ' here.
                            ProUnitItem = False
                            Dim MinusID As Boolean = False
                            For i = 0 To NumC - 1
                                If myDataSet.Tables("NTh").Columns(i).ColumnName = KX0HrYNeb(37922) Then
                                    ProUnitItem = True
                                End If
                                If myDataSet.Tables("NTh").Columns(i).ColumnName = KX0HrYNeb(37934) Then
                                    MinusID = True
                                End If
                            Next
                            If Not MinusID Then
                                Dim strcmd As String = KX0HrYNeb(37958)
                                Dim mycmd As New OleDb.OleDbCommand(strcmd, Conn)
                                mycmd.ExecuteNonQuery()
                                mycmd.Dispose()
                            End If
                            myDataAdapter = New OleDb.OleDbDataAdapter(KX0HrYNeb(38054), Conn)
                            myDataAdapter.Fill(myDataSet, "NTj")
                            NumC = myDataSet.Tables("NTj").Columns.Count
                            ' At most one command runs, chosen by column count. For example, 10
                            ' columns runs only the first command, 11 runs only the second, 12
                            ' runs only the third, and 13 or more runs none.
                            If NumC < 11 Then
                                Dim STRCMD As String = KX0HrYNeb(38144)
                                Dim MYCMD1 As New OleDb.OleDbCommand(STRCMD, Conn)
                                MYCMD1.ExecuteNonQuery()
                                MYCMD1.Dispose()
                            ElseIf NumC < 12 Then
                                Dim STRCMD As String = KX0HrYNeb(38374)
                                Dim MYCMD1 As New OleDb.OleDbCommand(STRCMD, Conn)
                                MYCMD1.ExecuteNonQuery()
                                MYCMD1.Dispose()
                            ElseIf NumC < 13 Then

                                Dim STRCMD As String = KX0HrYNeb(38550)
                                Dim MYCMD1 As New OleDb.OleDbCommand(STRCMD, Conn)
                                MYCMD1.ExecuteNonQuery()
                                MYCMD1.Dispose()

                            End If

                            myDataSet.Clear()
                            myDataAdapter = New OleDb.OleDbDataAdapter(KX0HrYNeb(38664), Conn)
                            myDataAdapter.Fill(myDataSet, "NTsp")
                            NumC = myDataSet.Tables("NTsp").Columns.Count
                            ' Fewer than 12 columns runs two commands in order on the same
                            ' connection.
                            If NumC < 12 Then
                                Dim STRCMD As String = KX0HrYNeb(38744)
                                Dim MYCMD1 As New OleDb.OleDbCommand(STRCMD, Conn)
                                MYCMD1.ExecuteNonQuery()
                                STRCMD = KX0HrYNeb(38854)
                                MYCMD1 = New OleDb.OleDbCommand(STRCMD, Conn)
                                MYCMD1.ExecuteNonQuery()
                                MYCMD1.Dispose()
                            End If
                            myDataSet.Clear()
                            myDataAdapter = New OleDb.OleDbDataAdapter(KX0HrYNeb(38990), Conn)
                            myDataAdapter.Fill(myDataSet, "sportsS")
                            NumC = myDataSet.Tables("sportsS").Columns.Count
                            ' Both checks use the same count. For example, 12 columns runs both
                            ' commands, 13 runs only the second, and 14 or more runs neither.
                            If NumC < 13 Then
                                Dim STRCMD As String = KX0HrYNeb(39054)
                                Dim MYCMD1 As New OleDb.OleDbCommand(STRCMD, Conn)

                                MYCMD1 = New OleDb.OleDbCommand(STRCMD, Conn)
                                MYCMD1.ExecuteNonQuery()
                                MYCMD1.Dispose()
                            End If
                            If NumC < 14 Then
                                Dim STRCMD As String = KX0HrYNeb(39158)
                                Dim MYCMD1 As New OleDb.OleDbCommand(STRCMD, Conn)
                                MYCMD1 = New OleDb.OleDbCommand(STRCMD, Conn)
                                MYCMD1.ExecuteNonQuery()
                                MYCMD1.Dispose()
                            End If

                            myDataSet.Clear()
                            myDataAdapter = New OleDb.OleDbDataAdapter(KX0HrYNeb(39260), Conn)
                            myDataAdapter.Fill(myDataSet, "ba1sT")
                            NumC = myDataSet.Tables("ba1sT").Columns.Count
                            Dim S_P2 As Boolean = False
                            Dim S_P3 As Boolean = False
                            Dim S_P4 As Boolean = False
                            Dim S_P5 As Boolean = False
                            Dim S_P6 As Boolean = False
                            ' Each column from S_P2 to S_P6 is looked up by exact name, so any
                            ' subset of them can be missing and only that subset is added below.
                            For i = 0 To NumC - 1
                                If myDataSet.Tables("ba1sT").Columns(i).ColumnName = "S_P2" Then S_P2 = True
                                If myDataSet.Tables("ba1sT").Columns(i).ColumnName = "S_P3" Then S_P3 = True
                                If myDataSet.Tables("ba1sT").Columns(i).ColumnName = "S_P4" Then S_P4 = True
                                If myDataSet.Tables("ba1sT").Columns(i).ColumnName = "S_P5" Then S_P5 = True
                                If myDataSet.Tables("ba1sT").Columns(i).ColumnName = "S_P6" Then S_P6 = True

                            Next

                            ' Each missing S_P column is added to MSportS as a 255-character text
                            ' field, one ALTER statement per column.
                            If Not S_P2 Then
                                Dim STRCMD As String = "ALTER TABLE MSportS ADD  S_P2 Text (255)"
                                Dim MYCMD1 As New OleDb.OleDbCommand(STRCMD, Conn)
                                MYCMD1 = New OleDb.OleDbCommand(STRCMD, Conn)
                                MYCMD1.ExecuteNonQuery()
                                MYCMD1.Dispose()
                            End If
                            If Not S_P3 Then
                                Dim STRCMD As String = "ALTER TABLE MSportS ADD  S_P3 Text (255)"
                                Dim MYCMD1 As New OleDb.OleDbCommand(STRCMD, Conn)
                                MYCMD1 = New OleDb.OleDbCommand(STRCMD, Conn)
                                MYCMD1.ExecuteNonQuery()
                                MYCMD1.Dispose()
                            End If
                            If Not S_P4 Then
                                Dim STRCMD As String = "ALTER TABLE MSportS ADD  S_P4 Text (255)"
                                Dim MYCMD1 As New OleDb.OleDbCommand(STRCMD, Conn)
                                MYCMD1 = New OleDb.OleDbCommand(STRCMD, Conn)
                                MYCMD1.ExecuteNonQuery()
                                MYCMD1.Dispose()
                            End If
                            If Not S_P5 Then
                                Dim STRCMD As String = "ALTER TABLE MSportS ADD  S_P5 Text (255)"
                                Dim MYCMD1 As New OleDb.OleDbCommand(STRCMD, Conn)
                                MYCMD1 = New OleDb.OleDbCommand(STRCMD, Conn)
                                MYCMD1.ExecuteNonQuery()
                                MYCMD1.Dispose()

                            End If
                            If Not S_P6 Then
                                Dim STRCMD As String = "ALTER TABLE MSportS ADD  S_P6 Text (255)"
                                Dim MYCMD1 As New OleDb.OleDbCommand(STRCMD, Conn)
                                MYCMD1 = New OleDb.OleDbCommand(STRCMD, Conn)
                                MYCMD1.ExecuteNonQuery()
                                MYCMD1.Dispose()

                            End If

                            myDataSet.Clear()
                            myDataAdapter = New OleDb.OleDbDataAdapter(KX0HrYNeb(39914), Conn)
                            myDataAdapter.Fill(myDataSet, "NTste")
                            NumC = myDataSet.Tables("NTste").Columns.Count
                            ' A single command runs when the NTste result has fewer than 19
                            ' columns.
                            If NumC < 19 Then
                                Dim STRCMD As String = KX0HrYNeb(39998)
                                Dim MYCMD1 As New OleDb.OleDbCommand(STRCMD, Conn)
                                MYCMD1 = New OleDb.OleDbCommand(STRCMD, Conn)
                                MYCMD1.ExecuteNonQuery()
                                MYCMD1.Dispose()
                            End If

                            myDataSet.Clear()
                            ' This command runs on every open, with no column or row check before
                            ' it.
                            Dim STRCMD2 As String = KX0HrYNeb(40112)
                            Dim MYCMD2 As New OleDb.OleDbCommand(STRCMD2, Conn)
                            MYCMD2.ExecuteNonQuery()
                            MYCMD2.Dispose()
                            myDataAdapter = New OleDb.OleDbDataAdapter(KX0HrYNeb(53200), Conn)
                            myDataAdapter.Fill(myDataSet, "NT0")
                            Conn.Close()
                            ' ItemName_LF starts from SYSItemName_LF and is decided from the data
                            ' whenever NT0 has at least one row.
                            NumC = myDataSet.Tables("NT0").Rows.Count - 1
                            ItemName_LF = SYSItemName_LF
                            If NumC >= 0 Then
                                ' Only the first two characters of row 0, column 0 are tested
                                ' against three fixed prefixes. Any other value sets ItemName_LF
                                ' to False.
                                Dim headStr As String = Strings.Left(myDataSet.Tables("NT0").Rows(0)(0), 2)
                                If headStr = KX0HrYNeb(2442) Or headStr = KX0HrYNeb(2456) Or headStr = KX0HrYNeb(2464) Then
                                    ItemName_LF = True
                                Else
                                    ItemName_LF = False
                                End If
                            End If

                            Dim is_T1 As Boolean = False
                            Dim is_T2 As Boolean = False
                            Dim is_T3 As Boolean = False
                            Dim is_T4 As Boolean = False
                            Dim is_T5 As Boolean = False
                            Dim is_T6 As Boolean = False
                            Dim is_T7 As Boolean = False
                            Dim is_T8 As Boolean = False

                            ' Table presence is checked through a separate ADO connection that
                            ' lists the schema tables of the same file. The flags set here decide
                            ' which creation commands run below.
                            Dim rs As ADODB.Recordset = New ADODB.Recordset
                            Dim connStr As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & filename

                            Dim mConn As New ADODB.Connection

                            '使用连接字符串连接OLE DB
                            mConn.Open(connStr)
                            rs = mConn.OpenSchema(ADODB.SchemaEnum.adSchemaTables)


                            Do While Not rs.EOF
                                If rs.Fields("TABLE_NAME").Value = KX0HrYNeb(40564) Then is_T1 = True
                                If rs.Fields("TABLE_NAME").Value = KX0HrYNeb(40586) Then is_T2 = True
                                If rs.Fields("TABLE_NAME").Value = KX0HrYNeb(40616) Then is_T3 = True
                                If rs.Fields("TABLE_NAME").Value = KX0HrYNeb(40656) Then is_T4 = True
                                If rs.Fields("TABLE_NAME").Value = KX0HrYNeb(40680) Then is_T5 = True
                                If rs.Fields("TABLE_NAME").Value = KX0HrYNeb(40720) Then is_T6 = True
                                If rs.Fields("TABLE_NAME").Value = KX0HrYNeb(40756) Then is_T7 = True
                                If rs.Fields("TABLE_NAME").Value = KX0HrYNeb(40782) Then is_T8 = True

                                ' Stops scanning once all eight names have been seen. Otherwise it
                                ' stops at the end of the schema rowset.
                                If is_T8 And is_T4 And is_T3 And is_T2 And is_T1 And is_T5 And is_T6 And is_T7 Then Exit Do
                                rs.MoveNext()
                                If rs.EOF Then Exit Do
                            Loop

                            rs.Close()
                            rs = Nothing
                            mConn.Close()
                            mConn = Nothing


                            ' Each missing table is created on its own open, execute and close
                            ' cycle. They run in the fixed order T1, T2, T5, T4, T6, T8, T3, T7,
                            ' not in flag order.
                            If Not is_T1 Then

                                Conn.Open()
                                Dim strcmd1 As String = KX0HrYNeb(40800)
                                Dim MYCMD As New OleDb.OleDbCommand(strcmd1, Conn)
                                MYCMD.ExecuteNonQuery()
                                MYCMD.Dispose()
                                Conn.Close()
                            End If
                            If Not is_T2 Then

                                Conn.Open()
                                Dim strcmd1 As String = KX0HrYNeb(41114)
                                Dim MYCMD As New OleDb.OleDbCommand(strcmd1, Conn)
                                MYCMD.ExecuteNonQuery()
                                MYCMD.Dispose()
                                Conn.Close()
                            End If

                            If Not is_T5 Then

                                Conn.Open()
                                Dim strcmd1 As String = KX0HrYNeb(41574)
                                Dim MYCMD As New OleDb.OleDbCommand(strcmd1, Conn)
                                MYCMD.ExecuteNonQuery()
                                MYCMD.Dispose()

                                Conn.Close()
                            End If

                            If Not is_T4 Then

                                Conn.Open()
                                Dim strcmd1 As String = KX0HrYNeb(41792)
                                Dim MYCMD As New OleDb.OleDbCommand(strcmd1, Conn)
                                MYCMD.ExecuteNonQuery()
                                MYCMD.Dispose()

                                Conn.Close()
                            End If

                            If Not is_T6 Then

                                Conn.Open()
                                Dim strcmd1 As String = KX0HrYNeb(42036)
                                Dim MYCMD As New OleDb.OleDbCommand(strcmd1, Conn)
                                MYCMD.ExecuteNonQuery()
                                MYCMD.Dispose()

                                Conn.Close()
                            End If


                            If Not is_T8 Then

                                Conn.Open()
                                Dim strcmd1 As String = KX0HrYNeb(41394)
                                Dim MYCMD As New OleDb.OleDbCommand(strcmd1, Conn)
                                MYCMD.ExecuteNonQuery()
                                MYCMD.Dispose()
                                Conn.Close()
                            End If
                            If Not is_T3 Then

                                Conn.Open()
                                Dim strcmd1 As String = KX0HrYNeb(42234)

                                Dim MYCMD As New OleDb.OleDbCommand(strcmd1, Conn)

                                MYCMD.ExecuteNonQuery()
                                MYCMD.Dispose()

                                Conn.Close()
                            End If
                            ' A missing T7 needs five commands, run in sequence on the same open
                            ' connection.
                            If Not is_T7 Then

                                Conn.Open()
                                Dim strcmd1 As String = KX0HrYNeb(42454)
                                Dim MYCMD As New OleDb.OleDbCommand(strcmd1, Conn)
                                MYCMD.ExecuteNonQuery()
                                strcmd1 = KX0HrYNeb(42774)
                                MYCMD = New OleDb.OleDbCommand(strcmd1, Conn)
                                MYCMD.ExecuteNonQuery()
                                strcmd1 = KX0HrYNeb(43042)
                                MYCMD = New OleDb.OleDbCommand(strcmd1, Conn)
                                MYCMD.ExecuteNonQuery()
                                strcmd1 = KX0HrYNeb(43316)
                                MYCMD = New OleDb.OleDbCommand(strcmd1, Conn)
                                MYCMD.ExecuteNonQuery()
                                strcmd1 = KX0HrYNeb(53320)
                                MYCMD = New OleDb.OleDbCommand(strcmd1, Conn)
                                MYCMD.ExecuteNonQuery()
                                MYCMD.Dispose()

                                Conn.Close()
                            End If

                            ' For a file that isolder20 reports as old, the user chooses whether
                            ' to convert it. Success or failure of olddbtonew is only reported,
                            ' and OpenFileName stays set either way.
                            If isold20(OpenFileName) Then

                                Dim RT As Integer = MsgBox(KX0HrYNeb(43860), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, KX0HrYNeb(376))
                                If RT = vbYes Then
                                    If olddbtonew(OpenFileName) Then
                                        MsgBox(KX0HrYNeb(43910), MsgBoxStyle.Information, KX0HrYNeb(376))
                                    Else
                                        MsgBox(KX0HrYNeb(43924), MsgBoxStyle.Information, KX0HrYNeb(376))
                                    End If
                                Else
                                    ' Declining clears OpenFileName and locks the form. The steps
                                    ' that follow already sit inside the earlier OpenFileName
                                    ' check, so they still run against the file.
                                    MsgBox(KX0HrYNeb(43938), MsgBoxStyle.Information, KX0HrYNeb(376))
                                    OpenFileName = ""
                                    SpcmsMain.FormLock()
                                End If
                            End If

                            Conn.Open()
                            myDataAdapter = New OleDb.OleDbDataAdapter(KX0HrYNeb(43964), Conn)
                            ' NTste already exists in the DataSet from the earlier fill. Filling
                            ' it again keeps those columns and adds any new ones, so the name
                            ' search below sees both column sets.
                            myDataAdapter.Fill(myDataSet, "NTste")
                            NumC = myDataSet.Tables("NTste").Columns.Count
                            Dim Field16 As String = ""
                            For i = 0 To NumC - 1
                                If myDataSet.Tables("NTste").Columns(i).ColumnName = KX0HrYNeb(44022) Then
                                    Field16 = myDataSet.Tables("NTste").Columns(i).DataType.ToString
                                    Exit For
                                End If
                            Next

                            ' The conversion runs only when the named column's .NET type name
                            ' equals the string from KX0HrYNeb(44042). An empty Field16, meaning
                            ' the column was not found, skips it.
                            If Field16 = KX0HrYNeb(44042) Then
                                MsgBox(KX0HrYNeb(215326), MsgBoxStyle.Information, KX0HrYNeb(376))
                                ' A copy of the file is made before any row is changed. File.Copy
                                ' without overwrite throws when that copy already exists, and the
                                ' Catch block then clears OpenFileName.
                                File.Copy(OpenFileName, OpenFileName & KX0HrYNeb(44132))
                                MsgBox(KX0HrYNeb(44152) & OpenFileName & KX0HrYNeb(44162) & OpenFileName & KX0HrYNeb(44132), MsgBoxStyle.Information, KX0HrYNeb(376))
                                myDataSet.Clear()
                                Dim strCMD1 As String = KX0HrYNeb(44172)
                                myDataAdapter = New OleDb.OleDbDataAdapter(strCMD1, Conn)
                                myDataAdapter.Fill(myDataSet, "NT0")

                                NumC = myDataSet.Tables("NT0").Rows.Count - 1
                                ' NumC is Rows.Count - 1, so rows are rewritten whenever there
                                ' is at least one. The statement after the loop always runs.
                                If NumC >= 0 Then
                                    Dim pb As New Mpross
                                    pb.Show(Me)
                                    ' Maximum is the last row index, not the row count. With 5
                                    ' rows it is 4, and Value runs from 0 to 4.
                                    pb.ProgressBar1.Maximum = NumC
                                    For IT As Integer = 0 To NumC
                                        pb.ProgressBar1.Value = IT
                                        ' Rows whose column is null are skipped. Other rows get
                                        ' the value from get_cj_num written back, matched by the
                                        ' record id.
                                        If Not IsDBNull(myDataSet.Tables("NT0").Rows(IT)(KX0HrYNeb(44022))) Then
                                            Dim VarI As String = get_cj_num(myDataSet.Tables("NT0").Rows(IT)(KX0HrYNeb(44022)))
                                            Dim REC_ID As String = myDataSet.Tables("NT0").Rows(IT)(KX0HrYNeb(44360))
                                            ' The update text is built by joining fixed parts with
                                            ' VarI and REC_ID as they are.
                                            strCMD1 = KX0HrYNeb(44368) & VarI & KX0HrYNeb(44440) & REC_ID
                                            Dim SQLCMD As New OleDb.OleDbCommand(strCMD1, Conn)
                                            SQLCMD.ExecuteNonQuery()
                                            SQLCMD = Nothing
                                        End If

                                    Next
                                    pb.Close()
                                    pb = Nothing
                                End If

                                ' Runs once after the row loop, inside the conversion branch.
                                Dim strCMD As String = KX0HrYNeb(44466)
                                Dim mySQLCMD As New OleDb.OleDbCommand(strCMD, Conn)
                                mySQLCMD.ExecuteNonQuery()
                                mySQLCMD.Dispose()
                            End If
                            Conn.Close()
                        End If
                    End If
                Else
                    Dim retval As Integer
                    ' The file no longer exists. Answering Yes removes it from the registry ring,
                    ' rebuilds the main form's recent menu, and refreshes this form's links.
                    ' Either answer leaves no file open.
                    retval = MsgBox(KX0HrYNeb(53592), MsgBoxStyle.Critical Or MsgBoxStyle.YesNo, KX0HrYNeb(44598))
                    If retval = vbYes Then
                        DelSetting(filename)
                        ReadRecentFiles()
                        filelist_set()
                    End If
                    OpenFileName = ""
                End If

                ' Runs after both branches, once the file has been handled. It reads the running
                ' executable's path, module name and byte length.
                Dim NewStr As String = System.Diagnostics.Process.GetCurrentProcess.MainModule.FileName
                Dim nam As String = System.Diagnostics.Process.GetCurrentProcess.MainModule.ModuleName
                Dim myfileinfo As FileInfo = My.Computer.FileSystem.GetFileInfo(NewStr)
                Dim filelen As Long = myfileinfo.Length

                If True Then
                    ' For any module name other than xsports.exe, mornet.netmordb is called
                    ' whenever a file is open.
                    If nam <> "xsports.exe" Then


                        If OpenFileName <> "" Then
                            Dim netc As New mornet
                            netc.netmordb(OpenFileName)
                        End If
                    Else
                        ' For xsports.exe the same call is made only when the executable's length
                        ' differs from this fixed value.
                        If filelen <> &H366000 Then


                            If OpenFileName <> "" Then
                                Dim netc As New mornet
                                netc.netmordb(OpenFileName)
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception
                ' Any exception in the steps above, including one from a helper, ends here. The
                ' file is treated as not opened and the main form is locked again.
                If Conn IsNot Nothing Then Conn.Close()
                OpenFileName = ""
                SpcmsMain.FormLock()
                MsgBox(KX0HrYNeb(53648), MsgBoxStyle.Critical, KX0HrYNeb(44598))
            End Try

        End If

    End Sub
    Function InRegFiles(ByVal strFile As String) As Integer
        ' Returns the slot that holds strFile. The scan starts one past recentID and wraps, so
        ' recentID itself is checked last. For example, with MaxRFiles = 4 and recentID = 2 it
        ' checks slots 3, 0, 1, 2. If several slots match, the last one checked wins. If none
        ' match the result stays above MaxRFiles.
        Dim R_num As Integer = Val(GetSetting(A_Name, S_Name, KX0HrYNeb(20738), "0"))
        Dim Str1 As String
        Str1 = GetSetting(A_Name, S_Name, KX0HrYNeb(20760) & R_num, "")
        Dim i As Integer = 0
        ' MaxRFiles + 1 is the not-found result. DelSetting tests for it with "> MaxRFiles".
        InRegFiles = MaxRFiles + 1

        ' Runs exactly MaxRFiles steps whether or not slots are empty, so every slot in the ring
        ' is compared.
        While i < MaxRFiles
            R_num = IIf((R_num + 1 < MaxRFiles), R_num + 1, 0)
            Str1 = GetSetting(A_Name, S_Name, KX0HrYNeb(20760) & R_num, "")
            If Str1 = strFile Then
                InRegFiles = R_num

            End If
            i = i + 1
        End While


    End Function
    ''' <summary>
    ''' Removes one path from the registry ring and keeps the remaining entries contiguous from the
    ''' head. It either moves the head, blanks a tail slot, or shifts the following entries back by
    ''' one slot.
    ''' </summary>
    Private Sub DelSetting(ByVal strFiles As String)
        Dim R_num As Integer
        Dim empty_num As Integer = 0
        Dim empty_next As Integer
        Dim next_num As Integer
        Dim Str1 As String
        Dim j As Integer
        ' Every slot number below comes from InRegFiles; a path not in the list changes nothing.
        Dim delfilenumb As Integer = InRegFiles(strFiles)
        If delfilenumb > MaxRFiles Then Exit Sub
        R_num = Val(GetSetting(A_Name, S_Name, KX0HrYNeb(20738), "0"))
        empty_next = 0
        ' The deleted entry is at the head, so the head moves forward one slot and the old slot is
        ' blanked. With MaxRFiles = 4 and head 3, the new head is 0.
        If delfilenumb = R_num Then
            next_num = IIf((R_num + 1 < MaxRFiles), R_num + 1, 0)
            SaveSetting(A_Name, S_Name, KX0HrYNeb(20738), next_num & "")
            SaveSetting(A_Name, S_Name, KX0HrYNeb(20760) & delfilenumb, "")

        Else
            next_num = IIf((delfilenumb + 1 < MaxRFiles), delfilenumb + 1, 0)
            ' The slot after the deleted one is the head, so the deleted entry is the last one in
            ' the ring and is simply blanked.
            If next_num = R_num Then
                SaveSetting(A_Name, S_Name, KX0HrYNeb(20760) & delfilenumb, "")
            Else
                Str1 = GetSetting(A_Name, S_Name, KX0HrYNeb(20760) & next_num, "")
                ' The slot after it is empty, so the deleted entry is the last used one and is
                ' blanked without shifting anything.
                If Str1 = "" Then
                    SaveSetting(A_Name, S_Name, KX0HrYNeb(20760) & delfilenumb, "")
                Else
                    ' Shifts later entries back one slot. For example, with head 0 and slots A, B,
                    ' C, D, deleting slot 1 copies C into 1 and D into 2, then blanks 3 when the
                    ' next slot would be the head.
                    j = delfilenumb
                    While empty_num < MaxRFiles

                        SaveSetting(A_Name, S_Name, KX0HrYNeb(20760) & j, Str1)
                        empty_next = IIf((next_num + 1 < MaxRFiles), next_num + 1, 0)
                        ' Reaching the head or an empty slot means the entry just copied was the
                        ' last one, so its old slot is blanked. empty_num caps the loop at
                        ' MaxRFiles passes.
                        If empty_next = R_num Then
                            SaveSetting(A_Name, S_Name, KX0HrYNeb(20760) & next_num, "")
                            Exit Sub
                        End If
                        Str1 = GetSetting(A_Name, S_Name, KX0HrYNeb(20760) & empty_next, "")
                        If Str1 = "" Then
                            SaveSetting(A_Name, S_Name, KX0HrYNeb(20760) & next_num, "")
                            Exit Sub
                        Else
                            next_num = IIf((next_num + 1 < MaxRFiles), next_num + 1, 0)
                            j = IIf((j + 1 < MaxRFiles), j + 1, 0)

                            empty_num = empty_num + 1
                        End If
                    End While

                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Rebuilds the main form's recent-file dropdown from the registry ring. It follows the same
    ''' head-first, wrap-around, stop-at-empty walk as filelist_set.
    ''' </summary>
    Private Sub ReadRecentFiles()

        Dim R_num As Integer
        R_num = Val(GetSetting(A_Name, S_Name, KX0HrYNeb(20738), "0"))
        Dim Str1 As String
        Str1 = GetSetting(A_Name, S_Name, KX0HrYNeb(20760) & R_num, "")
        Dim i As Integer = 0
        SpcmsMain.MenuStrip1.DropDownItems.Clear()
        While Len(Str1) And i < MaxRFiles
            SpcmsMain.MenuStrip1.DropDownItems.Add(Str1)

            R_num = IIf((R_num + 1 < MaxRFiles), R_num + 1, 0)
            Str1 = GetSetting(A_Name, S_Name, KX0HrYNeb(20760) & R_num, "")
            i = i + 1
        End While
        ' With no entries a single placeholder item is added, so the dropdown is never empty.
        If i = 0 Then
            SpcmsMain.MenuStrip1.DropDownItems.Add(KX0HrYNeb(20772))
            i = 1
        End If

    End Sub
    ''' <summary>
    ''' An empty FirstFile, which is set when no recent entries exist, makes the placeholder link do
    ''' nothing. The form closes only if Openfiles left a file open.
    ''' </summary>
    Private Sub LinkLabelfilename1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelfilename1.LinkClicked
        If FirstFile <> "" Then
            Openfiles(FirstFile)
            If OpenFileName <> "" Then
                Close()
            End If
        End If

    End Sub
    ''' <summary>
    ''' Same flow as the first link, using the second newest path.
    ''' </summary>
    Private Sub LinkLabelfilename2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelfilename2.LinkClicked
        If scenodFile <> "" Then
            Openfiles(scenodFile)
            If OpenFileName <> "" Then
                Close()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Closes the welcome form. The Disposed handler then re-enables the main menus only when the
    ''' form is disposed.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Close()
    End Sub

    ''' <summary>
    ''' Shows the MySoft dialog modally from the registration link.
    ''' </summary>
    Private Sub reglabel_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles reglabel.LinkClicked
        MySoft.ShowDialog()
    End Sub

    Private Sub LinkLabel3_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        goto51ydh("")
    End Sub

    Private Sub LinkLabel4_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel4.LinkClicked
        ' Runs the command from KX0HrYNeb(55356) minimized with focus and does not wait for it to
        ' finish.
        Shell(KX0HrYNeb(55356), AppWinStyle.MinimizedFocus, False)
    End Sub


End Class
End Namespace
