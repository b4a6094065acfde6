' Opens a sports-meet database file chosen by the user, loads its meeting settings into shared
' form fields, and brings an older file's schema up to date. openfile first decides whether to
' open at all, then reads INI settings and the sportinfo row. It gates the form on the
' registration and password checks, then adds missing columns and tables through OleDb and an
' ADODB schema scan. TableExists supports the guarded reads in the middle of that sequence and
' needs cnn to be open when it is called. Any exception resets OpenFileName and locks the form.
Imports System.Data.OleDb
Imports System.IO
Imports System.Drawing.Printing
Imports morfungnet
Imports System.IO.Path

Namespace drareno
Partial Public Class SpcmsMain
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Base window title; a successful password check appends "--" and the meeting name, and failed
    ''' or cancelled opens reset the title to this value.
    ''' </summary>
    Private Const ProjTitle As String = "运动会管理系统"

    ''' <summary>
    ''' Runs in four stages: decide whether to proceed, load settings and sportinfo, check
    ''' registration and password, then upgrade the schema and offer the old-format conversion.
    ''' Every later stage is skipped once OpenFileName is cleared, so a refused open leaves the file
    ''' untouched.
    ''' </summary>
    Private Sub openfile(ByVal will_open_file As String, ByVal newopen As Boolean)
        Dim FileName As String = ""
        ' c holds the Yes/No result first and is later reused as the column loop index over
        ' sportsall.
        Dim c As Integer
        Dim NewWelcome As Boolean
        Dim iniPath As String
        Dim tstr As String
        ' a is reused for several things: sportinfo's last row index, then each table's column
        ' count, then itemprop's last row index.
        Dim a As Integer
        Dim adpt As OleDbDataAdapter
        Dim cnn As OleDbConnection
        Dim ds As DataSet
        Dim NewColunm As Boolean
        Dim ado_conn As ADODB.Connection
        Dim strx As String
        Dim dbCMD As OleDbCommand
        Dim exists7, exists8, exists6 As Boolean
        Dim SQL25, v As String
        Dim bexist1 As Boolean
        Dim i As Integer
        Dim l As Integer
        ' Only an empty OpenFileName lets the open proceed without a prompt. Reopening the same
        ' path only shows a message. A different path needs a Yes (MsgBox returns 6) before it
        ' replaces the current file.
        If OpenFileName <> "" Then
            If OpenFileName = will_open_file Then
                MsgBox(XML_Read(20634), MsgBoxStyle.Information, XML_Read(94))
                newopen = False
                FileName = ""
            Else
                c = MsgBox(XML_Read(20658), MsgBoxStyle.YesNo + MsgBoxStyle.Question, XML_Read(94))
                If c = 6 Then
                    FileName = will_open_file
                    newopen = True
                Else
                    newopen = False
                    FileName = ""
                End If
            End If
        Else
            FileName = will_open_file
            newopen = True
        End If
        If newopen = True Then
            Try
                ' A missing path goes to the prompt at the bottom rather than raising an
                ' exception.
                If File.Exists(FileName) = True Then

                    ' Settings come from sportinfo20.ini in the application folder. GetINI's third
                    ' argument is the default used when the key is absent, so only RecordType gets
                    ' a non-empty fallback.
                    iniPath = Application.StartupPath & "\sportinfo20.ini"
                    If FileName <> "" Then

                        WelcomeStr = GetINI("部分欢迎界面", "不显示欢迎窗口的条件", "", iniPath)
                        RecordWay = GetINI("部分欢迎界面", "记录号取法", "", iniPath)
                        RecordType = GetINI("部分欢迎界面", "现有记录号取自", "日期", iniPath)

                        ItemName_LF = GetINI("部分查询窗口", "项目名称设置代码", "", iniPath)
                        FileOUTEXCEL = GetINI("部分查询窗口", "文件保存路径", "", iniPath)
                        FileINEXCEL = GetINI("部分查询窗口", "文件LOAD路径", "", iniPath)

                        ' The form is locked and OpenFileName is set before any database access. A
                        ' failure anywhere after this point therefore lands in the Catch with the
                        ' form already locked, and the Catch clears the name again.
                        FormLock()
                        OpenFileName = FileName
                        form_process_opened = False


                        ' The Jet 4.0 provider reads the file as an Access database. The same cnn
                        ' is reopened and closed several times below rather than held open.
                        cnn = New OleDbConnection("Provider=Microsoft.Jet.oledb.4.0;Data Source=" & FileName)
                        ds = New DataSet
                        cnn.Open()

                        adpt = New OleDbDataAdapter("select * from sportinfo", cnn)
                        adpt.Fill(ds, "sportinfo")
                        cnn.Close()


                        ' Only row 0 of sportinfo is used; a is -1 when the table is empty, which
                        ' selects the default-settings branch.
                        a = ds.Tables("sportinfo").Rows.Count - 1
                        If a >= 0 Then
                            Sportifo = Trim(ds.Tables("sportinfo").Rows(0).Item(0))
                            ' Column 1 is converted implicitly to Boolean, so a DBNull there
                            ' raises a cast exception and ends the open through the Catch.
                            NewWelcome = ds.Tables("sportinfo").Rows(0).Item(1)
                            If IsDBNull(ds.Tables("sportinfo").Rows(0).Item(3)) = True Then
                                Sport_Type = "足球/篮球"
                            Else
                                Sport_Type = ds.Tables("sportinfo").Rows(0).Item(3)
                            End If

                            ' Columns 4 to 7 are assigned only when not null. A null leaves
                            ' SportCD, SportPD, SportWD or SportJFFS holding whatever value they
                            ' had before, for example from a previously opened file.
                            If IsDBNull(ds.Tables("sportinfo").Rows(0).Item(4)) = False Then
                                SportCD = ds.Tables("sportinfo").Rows(0).Item(4)
                            End If
                            If IsDBNull(ds.Tables("sportinfo").Rows(0).Item(5)) = False Then
                                SportPD = ds.Tables("sportinfo").Rows(0).Item(5)
                            End If
                            If IsDBNull(ds.Tables("sportinfo").Rows(0).Item(6)) = False Then
                                SportWD = ds.Tables("sportinfo").Rows(0).Item(6)
                            End If
                            If IsDBNull(ds.Tables("sportinfo").Rows(0).Item(7)) = False Then
                                SportJFFS = ds.Tables("sportinfo").Rows(0).Item(7)
                            End If
                            ' NT888 selects which MD5 routine must reproduce RegUserCode from
                            ' RegUnit and RegUsername. On a mismatch the registration fields are
                            ' blanked, and the meeting name and SportCD are cleared. This happens
                            ' before the title is built, so the title then ends in an empty name.
                            If NT888 Then
                                If RegUserCode <> MD5.GetCode(RegUnit, RegUsername) Then
                                    RegUnit = "" : RegUsername = "" : RegUserCode = ""
                                    Sportifo = "" : SportCD = "" : SportJFFS = "用户自定"
                                End If
                            Else
                                If RegUserCode <> MD5.GetCode32(RegUnit, RegUsername) Then
                                    RegUnit = "" : RegUsername = "" : RegUserCode = ""
                                    Sportifo = "" : SportCD = "" : SportJFFS = "用户自定"
                                End If
                            End If


                            ' A non-null column 2 means the file is password-protected, and the
                            ' form stays locked until the entered password matches it exactly.
                            If IsDBNull(ds.Tables("sportinfo").Rows(0).Item(2)) = False Then

                                ItemPass.ShowDialog()
                                ' Cancel and a wrong password both clear OpenFileName. That makes
                                ' the check at the schema-upgrade step false, so no ALTER or
                                ' CREATE runs against a file the user could not open.
                                If ItemPass.DialogResult = Windows.Forms.DialogResult.Cancel Then
                                    InputPass = ""
                                    OpenFileName = ""
                                    Me.Text = ProjTitle
                                    FormLock()
                                Else
                                    If InputPass = ds.Tables("sportinfo").Rows(0).Item(2) Then
                                        OpenFileName = FileName
                                        FilesTomenu(FileName)
                                        FormUNLock()
                                        Me.Text = ProjTitle & "--" & Sportifo
                                    Else
                                        MsgBox(XML_Read(37648), MsgBoxStyle.Information, XML_Read(94))
                                        OpenFileName = ""
                                        Me.Text = ProjTitle
                                        FormLock()
                                    End If
                                End If
                            Else
                                ' With no stored password the file is accepted at once and the
                                ' form is unlocked.
                                OpenFileName = FileName
                                FilesTomenu(FileName)
                                FormUNLock()
                            End If
                        Else
                            ' An empty sportinfo table still opens the file, filling the meeting
                            ' fields with built-in defaults in place of stored values.
                            OpenFileName = FileName
                            Sport_Type = "足球/篮球"
                            Sportifo = "无名称"
                            SportCD = ""
                            SportPD = "分＆ "
                            SportWD = "分＆ "
                            SportJFFS = "用户自定"

                            FormUNLock()

                        End If

                        ' Schema upgrades run only for an accepted open. Each check reads the
                        ' whole table only to count or name its columns, then alters it when
                        ' something is missing.
                        If OpenFileName <> "" Then
                            With cnn
                                .Open()

                                adpt = New OleDbDataAdapter("select * from sportsall", cnn)
                                adpt.Fill(ds, "sportsall")
                                a = ds.Tables("sportsall").Columns.Count
                                ProUnitItem = False
                                NewColunm = False
                                ' ProUnitItem records whether sportsall has the 计量单位 column.
                                ' NewColunm records whether 上下午推断 exists, and only the second is
                                ' added when missing. Once added, later opens find it and skip the
                                ' ALTER.
                                For c = 0 To a - 1
                                    If ds.Tables("sportsall").Columns(c).ColumnName = "计量单位" Then ProUnitItem = True
                                    If ds.Tables("sportsall").Columns(c).ColumnName = "上下午推断" Then NewColunm = True
                                Next
                                If NewColunm = False Then
                                    SQL25 = "alter table sportsall add column 上下午推断 nvarchar(10)"
                                    dbCMD = New OleDbCommand(SQL25, cnn)
                                    dbCMD.ExecuteNonQuery()
                                    dbCMD.Dispose()
                                End If
                                adpt = New OleDbDataAdapter("select * from sysset1", cnn)
                                adpt.Fill(ds, "sysset1")
                                a = ds.Tables("sysset1").Columns.Count
                                If a < 11 Then
                                    SQL25 = "REPORT31.cnt_1040=REPORT31.cnt_710+REPORT31.cnt_720+REPORT31.cnt_740+REPORT31.cnt_760+REPORT31.cnt_770+REPORT31.cnt_1010+REPORT31.cnt_1020+REPORT31.cnt_1030"
                                    dbCMD = New OleDbCommand(SQL25, cnn)
                                    dbCMD.ExecuteNonQuery()
                                    dbCMD.Dispose()
                                ElseIf a < 12 Then
                                    SQL25 = "REPORT31.cnt_1040=REPORT31.cnt_710+REPORT31.cnt_720+REPORT31.cnt_740+REPORT31.cnt_760+REPORT31.cnt_770+REPORT31.cnt_1010+REPORT31.cnt_1020+REPORT31.cnt_1030"
                                    dbCMD = New OleDbCommand(SQL25, cnn)
                                    dbCMD.ExecuteNonQuery()
                                    dbCMD.Dispose()
                                End If
                                ' DataSet.Clear removes the rows of every table already filled but
                                ' keeps the tables. Each later Fill adds a new named table, and
                                ' its column count is read straight after the fill.
                                ds.Clear()
                                adpt = New OleDbDataAdapter("select * from sysset2", cnn)
                                adpt.Fill(ds, "sysset2")
                                a = ds.Tables("sysset2").Columns.Count
                                ' A sysset2 with fewer than 12 columns gets Custom, and every
                                ' existing row is set to 0, so old rows do not keep a null value
                                ' there.
                                If a < 12 Then 'ie，不含有自定义项目
                                    SQL25 = "alter table sysset2 add column Custom Byte"
                                    dbCMD = New OleDbCommand(SQL25, cnn)
                                    dbCMD.ExecuteNonQuery()
                                    SQL25 = "UPDATE sysset2 SET sysset2.Custom = 0"
                                    dbCMD = New OleDbCommand(SQL25, cnn)
                                    dbCMD.ExecuteNonQuery()
                                    dbCMD.Dispose()
                                End If
                                ds.Clear()
                                adpt = New OleDbDataAdapter("select * from sysset3", cnn)
                                adpt.Fill(ds, "sysset3")
                                a = ds.Tables("sysset3").Columns.Count
                                ' Both checks use the count taken once above. With 12 columns both
                                ' LColNNY and RColNNY are added, with 13 only RColNNY is added,
                                ' and with 14 or more neither is added.
                                If a < 13 Then
                                    SQL25 = "alter table sysset3 add column LColNNY Byte"
                                    dbCMD = New OleDbCommand(SQL25, cnn)
                                    dbCMD = New OleDbCommand(SQL25, cnn)
                                    dbCMD.ExecuteNonQuery()
                                    dbCMD.Dispose()
                                End If
                                If a < 14 Then
                                    SQL25 = "alter table sysset3 add column RColNNY Byte"
                                    dbCMD = New OleDbCommand(SQL25, cnn)
                                    dbCMD = New OleDbCommand(SQL25, cnn)
                                    dbCMD.ExecuteNonQuery()
                                    dbCMD.Dispose()
                                End If
                                ds.Clear()
                                adpt = New OleDbDataAdapter("select * from sysset4", cnn)
                                adpt.Fill(ds, "sysset4")
                                a = ds.Tables("sysset4").Columns.Count
                                ' A sysset4 with fewer than 10 columns gets OK5B2.
                                If a < 10 Then
                                    SQL25 = "alter table sysset4 add column OK5B2 Byte"
                                    dbCMD = New OleDbCommand(SQL25, cnn)
                                    dbCMD = New OleDbCommand(SQL25, cnn)
                                    dbCMD.ExecuteNonQuery()
                                    dbCMD.Dispose()
                                End If
                                ds.Clear()
                                ' The reads of jimforexcel and itemprop and the seating update each
                                ' run only when that table exists. A missing table is created by
                                ' the table scan below.
                                If TableExists(cnn, "jimforexcel") Then
                                    adpt = New OleDbDataAdapter("select * from jimforexcel", cnn)
                                    adpt.Fill(ds, "jimforexcel")
                                    ' A jimforexcel without CharOps gets it.
                                    If Not ds.Tables("jimforexcel").Columns.Contains("CharOps") Then
                                        SQL25 = "alter table jimforexcel add column CharOps Bit"
                                        dbCMD = New OleDbCommand(SQL25, cnn)
                                        dbCMD.ExecuteNonQuery()
                                        dbCMD.Dispose()
                                    End If
                                End If
                                ' Clearing here comes before the itemprop fill, so the itemprop
                                ' rows read at the prefix check are still present.
                                ds.Clear()
                                ' Runs on every open that finds seating and resets the flag on
                                ' every seating row. Jet stores false as 0 in the INTEGER column
                                ' created below.
                                If TableExists(cnn, "seating") Then
                                    SQL25 = "update seating set Faceregaeld = false"
                                    dbCMD = New OleDbCommand(SQL25, cnn)
                                    dbCMD.ExecuteNonQuery()
                                    dbCMD.Dispose()
                                End If

                                ' Reset so that a missing itemprop table also skips the prefix
                                ' check. Otherwise a would still hold sysset4's column count and
                                ' the check would index a table that was never filled.
                                a = -1
                                If TableExists(cnn, "itemprop") Then
                                    adpt = New OleDbDataAdapter("select * from itemprop order by 项目类别, 项目序号, 项目名称", cnn)
                                    adpt.Fill(ds, "itemprop")
                                    a = ds.Tables("itemprop").Rows.Count - 1
                                End If
                                ' cnn is closed before the ADODB scan opens its own connection to
                                ' the same file.
                                cnn.Close()
                                ItemName_LF = SYSItemName_LF
                                ' a is the last row index, so the first item's prefix is checked
                                ' whenever itemprop has at least one row. With no rows a = -1,
                                ' and ItemName_LF keeps SYSItemName_LF. The INI value read earlier
                                ' is always replaced here.
                                If a >= 0 Then
                                    ' The query sorts by 项目类别 first, and tables created below put
                                    ' 项目类别 in column 0. Row 0 is therefore the alphabetically
                                    ' first category. A category such as 坐位体前屈 gives the prefix 坐位
                                    ' and sets ItemName_LF to True.
                                    tstr = Strings.Left(ds.Tables("itemprop").Rows(0).Item(0), 2)
                                    If tstr = "坐位" Or tstr = "长跳" Or tstr = "铁三" Then
                                        ItemName_LF = True
                                    Else
                                        ItemName_LF = False
                                    End If
                                End If


                                Dim ExistJimed, exists2, exists3, exists4, exists5 As Boolean
                                ExistJimed = False : exists4 = False : exists3 = False
                                exists2 = False : exists5 = False : exists6 = False
                                exists7 = False : exists8 = False
                                Dim RS As ADODB.Recordset
                                RS = New ADODB.Recordset
                                ' A separate ADODB connection lists every table in the file. Field
                                ' 2 of the adSchemaTables recordset is the table name.
                                strx = "PROVIDER=MICROSOFT.JET.OLEDB.4.0;PERSIST SECURITY INFO=FALSE;DATA SOURCE=" & FileName
                                ado_conn = New ADODB.Connection

                                ado_conn.Open(strx, "", "", -1)
                                RS = ado_conn.OpenSchema(ADODB.SchemaEnum.adSchemaTables)
                                Do While RS.EOF = False
                                    If RS.Fields(2).Value = "jimforexcel" Then ExistJimed = True
                                    If RS.Fields(2).Value = "longjump" Then exists2 = True
                                    If RS.Fields(2).Value = "triathlon" Then exists3 = True
                                    If RS.Fields(2).Value = "itemprop" Then exists4 = True
                                    If RS.Fields(2).Value = "seating" Then exists5 = True
                                    If RS.Fields(2).Value = "emptyfield" Then exists6 = True
                                    If RS.Fields(2).Value = "interests" Then exists7 = True
                                    If RS.Fields(2).Value = "prosign" Then exists8 = True
                                    ' The scan stops early once all eight names have been seen.
                                    ' Otherwise it runs to the end of the recordset, leaving each
                                    ' unseen flag False.
                                    If ExistJimed And exists4 And exists5 And exists2 And exists3 And exists6 And exists7 And exists8 Then Exit Do
                                    RS.MoveNext()
                                    If RS.EOF = True Then Exit Do
                                Loop
                                ' The recordset and the ADODB connection are released before any
                                ' CREATE TABLE runs on cnn.
                                RS.Close() : RS = Nothing : ado_conn.Close() : ado_conn = Nothing


                                ' Each missing table is created on its own open/close of cnn. A
                                ' failing CREATE falls to the Catch, which closes cnn. A
                                ' jimforexcel created here has no CharOps column; that column is
                                ' added by the earlier check on the next open, since this open has
                                ' already passed it.
                                If ExistJimed = False Then  '预留给以后新建表
                                    cnn.Open()
                                    SQL25 = "CREATE TABLE jimforexcel (itemname text(50),"
                                    SQL25 = SQL25 & " colnnn NUMBER,"
                                    SQL25 = SQL25 & " fieldname Text(50),"
                                    SQL25 = SQL25 & " colhead Text(50)"
                                    SQL25 = SQL25 & " )"
                                    dbCMD = New OleDbCommand(SQL25, cnn)
                                    dbCMD.ExecuteNonQuery()
                                    dbCMD.Dispose()
                                    cnn.Close()
                                End If

                                If exists2 = False Then  '预留给以后新建表
                                    cnn.Open()

                                    SQL25 = "CREATE TABLE longjump (NNNN1 TEXT(5) ,"
                                    SQL25 = SQL25 & " LID TEXT(20) ,"
                                    SQL25 = SQL25 & " NID TEXT(10) ,"
                                    SQL25 = SQL25 & " TID TEXT(10) ,"
                                    SQL25 = SQL25 & " TTL DOUBLE,"
                                    SQL25 = SQL25 & " TT1 DOUBLE,"
                                    SQL25 = SQL25 & " TT2 DOUBLE,"
                                    SQL25 = SQL25 & " TT3 DOUBLE,"
                                    SQL25 = SQL25 & " TT4 DOUBLE,"
                                    SQL25 = SQL25 & " TT5 DOUBLE,"
                                    SQL25 = SQL25 & " TT6 DOUBLE,"
                                    SQL25 = SQL25 & " TT7 DOUBLE,"
                                    SQL25 = SQL25 & " TT8 DOUBLE,"
                                    SQL25 = SQL25 & " TTR INTEGER,"
                                    SQL25 = SQL25 & " R6TT DOUBLE"
                                    SQL25 = SQL25 & " )"
                                    dbCMD = New OleDbCommand(SQL25, cnn)
                                    dbCMD.ExecuteNonQuery()
                                    dbCMD.Dispose()
                                    cnn.Close()
                                End If

                                ' Faceregaeld and the other flags are INTEGER columns here. The
                                ' reset to false before the scan only affects a seating table that
                                ' existed before this open.
                                If exists5 = False Then  '预留给以后新建表
                                    cnn.Open()
                                    SQL25 = "CREATE TABLE seating (NNNN1 TEXT(5) ,"
                                    SQL25 = SQL25 & " IID TEXT(20) ,"
                                    SQL25 = SQL25 & " SEX TEXT(1) ,"
                                    SQL25 = SQL25 & " CLA TEXT(20) ,"
                                    SQL25 = SQL25 & " xh  TEXT(20) ,"
                                    SQL25 = SQL25 & " SnM TEXT(20) ,"
                                    SQL25 = SQL25 & " MNO TEXT(20) ,"
                                    SQL25 = SQL25 & " MDP TEXT(20) ,"
                                    SQL25 = SQL25 & " MJG TEXT(20) ,"
                                    SQL25 = SQL25 & " RMK TEXT(30) ,"
                                    SQL25 = SQL25 & " AMT_1100 DOUBLE,"
                                    SQL25 = SQL25 & " AMT_1200 DOUBLE,"
                                    SQL25 = SQL25 & " AMT_600 DOUBLE,"
                                    SQL25 = SQL25 & " AMT_900 DOUBLE,"
                                    SQL25 = SQL25 & " AMT_1160 DOUBLE,"
                                    SQL25 = SQL25 & " AMT_1240 DOUBLE,"
                                    SQL25 = SQL25 & " AMT_1480 DOUBLE,"
                                    SQL25 = SQL25 & " AMT_1520 DOUBLE,"
                                    SQL25 = SQL25 & " AMT_1400 DOUBLE,"
                                    SQL25 = SQL25 & " Statu INTEGER,"
                                    SQL25 = SQL25 & " Direct INTEGER,"
                                    SQL25 = SQL25 & " Faceregaeld INTEGER,"
                                    SQL25 = SQL25 & " emptyfield TEXT(2),"
                                    SQL25 = SQL25 & " Custom TEXT(10),"
                                    SQL25 = SQL25 & " work_username TEXT(20) ,"
                                    SQL25 = SQL25 & " make_datetime DateTime,"
                                    SQL25 = SQL25 & " log_name TEXT(20) ,"
                                    SQL25 = SQL25 & " log_datetime DateTime"
                                    SQL25 = SQL25 & " )"
                                    dbCMD = New OleDbCommand(SQL25, cnn)
                                    dbCMD.ExecuteNonQuery()
                                    dbCMD.Dispose()
                                    cnn.Close()
                                End If

                                ' 项目类别, 项目序号 and 项目名称 come first because the sorted itemprop query
                                ' and the two-character prefix check rely on 项目类别 being column 0.
                                If exists4 = False Then  '预留给以后新建表
                                    cnn.Open()
                                    SQL25 = "CREATE TABLE itemprop (项目类别 TEXT(50), 项目序号 TEXT(50), 项目名称 TEXT(50), NNNN1 TEXT(5) ,"
                                    SQL25 = SQL25 & " IID TEXT(20) ,"
                                    SQL25 = SQL25 & " INME TEXT(50) ,"
                                    SQL25 = SQL25 & " ILTM TEXT(10) ,"
                                    SQL25 = SQL25 & " ICLA TEXT(20) ,"
                                    SQL25 = SQL25 & " ICSO INTEGER,"
                                    SQL25 = SQL25 & " IPNM TEXT(50) ,"
                                    SQL25 = SQL25 & " IPCD TEXT(10) ,"
                                    SQL25 = SQL25 & " IRRE TEXT(20),"
                                    SQL25 = SQL25 & " IPRO TEXT(20),"
                                    SQL25 = SQL25 & " ILID TEXT(20)"
                                    SQL25 = SQL25 & " )"
                                    dbCMD = New OleDbCommand(SQL25, cnn)
                                    dbCMD.ExecuteNonQuery()
                                    dbCMD.Dispose()
                                    cnn.Close()
                                End If

                                If exists6 = False Then  '预留给以后新建表
                                    cnn.Open()

                                    SQL25 = "CREATE TABLE emptyfield (fname TEXT(20) ,"
                                    SQL25 = SQL25 & " yesno Bit"
                                    SQL25 = SQL25 & " )"
                                    dbCMD = New OleDbCommand(SQL25, cnn)
                                    dbCMD.ExecuteNonQuery()
                                    dbCMD.Dispose()
                                    cnn.Close()
                                End If

                                If exists3 = False Then  '预留给以后新建表
                                    cnn.Open()
                                    SQL25 = "CREATE TABLE triathlon (NNNN1 TEXT(5) ,"
                                    SQL25 = SQL25 & " LID TEXT(20) ,"
                                    SQL25 = SQL25 & " NID TEXT(10) ,"
                                    SQL25 = SQL25 & " TID TEXT(10) ,"
                                    SQL25 = SQL25 & " TTL DOUBLE,"
                                    SQL25 = SQL25 & " TT1 DOUBLE,"
                                    SQL25 = SQL25 & " TT2 DOUBLE,"
                                    SQL25 = SQL25 & " TT3 DOUBLE,"
                                    SQL25 = SQL25 & " TT4 DOUBLE,"
                                    SQL25 = SQL25 & " TTR INTEGER,"
                                    SQL25 = SQL25 & " R4TT DOUBLE"
                                    SQL25 = SQL25 & " )"
                                    dbCMD = New OleDbCommand(SQL25, cnn)
                                    dbCMD.ExecuteNonQuery()
                                    dbCMD.Dispose()
                                    cnn.Close()
                                End If

                                If exists8 = False Then  '预留给以后新建表
                                    cnn.Open()
                                    ' Built in v rather than SQL25, with the same
                                    ' create-if-missing pattern as the other tables.
                                    v = "CREATE TABLE prosign (IID TEXT(20) ,"
                                    v = v & " PID TEXT(20) ,"
                                    v = v & " USE TEXT(20) ,"
                                    v = v & " IDT  TEXT(50)"
                                    v = v & " )"
                                    dbCMD = New OleDbCommand(v, cnn)
                                    dbCMD.ExecuteNonQuery()
                                    dbCMD.Dispose()
                                    cnn.Close()
                                End If

                                If exists7 = False Then  '预留给以后新建表
                                    cnn.Open()
                                    SQL25 = "CREATE TABLE interests (NNNN1 TEXT(5) ,"
                                    SQL25 = SQL25 & " IID TEXT(20) ,"
                                    SQL25 = SQL25 & " SEX TEXT(1) ,"
                                    SQL25 = SQL25 & " CLA TEXT(20) ,"
                                    SQL25 = SQL25 & " xh  TEXT(20) ,"
                                    SQL25 = SQL25 & " SnM TEXT(20)"
                                    SQL25 = SQL25 & " )"
                                    dbCMD = New OleDbCommand(SQL25, cnn)
                                    dbCMD.ExecuteNonQuery()
                                    SQL25 = ""
                                    dbCMD = New OleDbCommand(SQL25, cnn)
                                    If SQL25 <> "" Then dbCMD.ExecuteNonQuery()
                                    SQL25 = ""
                                    dbCMD = New OleDbCommand(SQL25, cnn)
                                    If SQL25 <> "" Then dbCMD.ExecuteNonQuery()
                                    SQL25 = ""
                                    dbCMD = New OleDbCommand(SQL25, cnn)
                                    If SQL25 <> "" Then dbCMD.ExecuteNonQuery()
                                    SQL25 = ""
                                    dbCMD = New OleDbCommand(SQL25, cnn)
                                    If SQL25 <> "" Then dbCMD.ExecuteNonQuery()
                                    dbCMD.Dispose()
                                    cnn.Close()
                                End If

                                ' The old-format check runs only after every column and table
                                ' addition above has already been applied to the file. Yes (6)
                                ' runs olddbtonew and reports by its Boolean result. No clears
                                ' OpenFileName and locks the form, so the file stays closed.
                                If isold20(OpenFileName) = True Then
                                    l = MsgBox(XML_Read(21058), MsgBoxStyle.YesNo + MsgBoxStyle.Question, XML_Read(94))
                                    If l = 6 Then
                                        bexist1 = olddbtonew(OpenFileName)
                                        If bexist1 Then MsgBox(XML_Read(21090), MsgBoxStyle.Information, XML_Read(94)) Else MsgBox(XML_Read(21110), MsgBoxStyle.Information, XML_Read(94))
                                    Else
                                        MsgBox(XML_Read(21130), MsgBoxStyle.Information, XML_Read(94))
                                        OpenFileName = ""
                                        FormLock()
                                    End If
                                End If
                            End With
                        End If
                    End If
                Else
                    ' The path does not exist. On Yes (6) it is passed to DelSetting, and
                    ' ReadRecentFiles is called afterwards. Either way no file is left open.
                    i = MsgBox(XML_Read(21840), MsgBoxStyle.YesNo + MsgBoxStyle.Critical, XML_Read(20044))
                    If i = 6 Then
                        DelSetting(FileName)
                        ReadRecentFiles()
                    End If
                    OpenFileName = ""
                End If
            Catch e As Exception
                ' Either connection may still be open, depending on where the exception was
                ' raised. The ADODB one is closed only if it exists and is not already closed. The
                ' user then sees one generic error message.
                If cnn IsNot Nothing Then cnn.Close()
                If ado_conn IsNot Nothing AndAlso ado_conn.State <> ADODB.ObjectStateEnum.adStateClosed Then ado_conn.Close()
                OpenFileName = ""
                FormLock()
                MsgBox(XML_Read(21888), MsgBoxStyle.Critical, XML_Read(20044))
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Uses the restriction array (catalog, schema, table name, table type) so that only a base
    ''' table whose name matches exactly counts. GetOleDbSchemaTable needs an open connection, and
    ''' every call here happens while cnn is open.
    ''' </summary>
    Private Function TableExists(ByVal conn As OleDbConnection, ByVal tableName As String) As Boolean
        Dim schema As DataTable = conn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, tableName, "TABLE"})
        Return schema.Rows.Count > 0
    End Function

End Class
End Namespace
