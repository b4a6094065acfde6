' Opens a sports-meet Access (.mdb) file chosen by the user and makes it the current meet. It
' first loads the meet header from the sportifo table into shared form fields and, when the file
' has a password, checks it through the ItemPass dialog. It then brings older files up to the
' current layout by adding missing columns, creating missing tables and converting the
' CBMomASfgfze column. Openfile_Click drives the whole sequence, and HasColumn answers the
' column-exists questions against the open OleDb connection. Any exception in the sequence clears
' OpenFileName, locks the form and shows the message.
Imports System.Web.Mail
Imports System.IO
Imports ADODB
Imports System.Data.OleDb
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Office.Interop
Imports System.Management
Namespace drareno
Partial Public Class SpcmsMain
    Inherits System.Windows.Forms.Form

    Sub Openfile_Click()
        ' Holds only the ALTER statement for std_limit.MasterScore further down.
        Dim RecordStr As String
        ' Declared outside the Try so the Catch block can dispose whichever connection is open
        ' when an error occurs.
        Dim objConn As OleDbConnection = Nothing
        Try


            Dim openDia2 As New System.Windows.Forms.OpenFileDialog
            Dim fpath As String
            ' Project.ini is read from the executable's folder, and every GetINI call below uses
            ' this path with a default for missing keys.
            fpath = System.Windows.Forms.Application.StartupPath & "\Project.ini"
            FileDBPath = GetINI("sysset", "FileDBPath", "", fpath)
            openDia2.InitialDirectory = FileDBPath
            openDia2.Filter = "access基础文件(*.mdb)|*.mdb"
            ' The dialog result is not checked. A cancelled dialog leaves FileName empty, so the
            ' whole body below is skipped.
            openDia2.ShowDialog(Me)
            Dim recordOpen As String
            recordOpen = openDia2.FileName
            If recordOpen <> "" Then
                ' Choosing the file that is already open only shows a notice and returns. Nothing
                ' is reloaded.
                If OpenFileName = recordOpen Then
                    MsgBox("运动会已打开", MsgBoxStyle.Information, "提示")
                    Exit Sub
                End If
                ' Reset before any loading so later code treats the processing state as not yet
                ' set up for this file.
                form_process_opened = False
             
                If System.IO.File.Exists(recordOpen) = True Then
                    ' Print and system settings are refreshed from the ini file on each open, so
                    ' edits to Project.ini take effect without restarting.
                    WelcomeStr = GetINI("setprint", "showrecorder", "", fpath)
                    RecordWay = GetINI("setprint", "showrecorderway", "", fpath)
                    RecordType = GetINI("setprint", "printtype", "SUMCM", fpath)

                    ItemName_LF = GetINI("sysset", "itemname_lf", "", fpath)

                    FileOUTEXCEL = GetINI("sysset", "FileOUTEXCEL", "", fpath)
                    FileINEXCEL = GetINI("sysset", "FileINEXCEL", "", fpath)

                    ' The form stays locked while loading. Only the success branches below call
                    ' FormUNLock.
                    FormLock()

                    ' Set early because the password and no-row branches below overwrite it, and
                    ' the schema upgrade runs only when it is still non-empty.
                    OpenFileName = recordOpen

                    ' The Jet 4.0 OLE DB provider is used with the chosen path appended directly,
                    ' so this code handles only .mdb files Jet can open.
                    objConn = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & recordOpen)
                    Dim Dset As New DataSet
                    objConn.Open()
                    ' Optional columns are replaced with "Null AS ..." when absent, so the item
                    ' positions stay fixed: 0 Sportifo, 1 flock, 2 Password, 3 SportType, 4
                    ' sportcd, 5 sportpd, 6 sportwd, 7 SportJFFS. sportpd and sportwd are not
                    ' guarded and must exist.
                    Dim DA As New OleDbDataAdapter("SELECT Sportifo,flock,Password," & _
                        If(HasColumn(objConn, "sportifo", "SportType"), "SportType", "Null AS SportType") & "," & _
                        If(HasColumn(objConn, "sportifo", "SportCD"), "sportcd", "Null AS sportcd") & ",sportpd,sportwd," & _
                        If(HasColumn(objConn, "sportifo", "SportJFFS"), "SportJFFS", "Null AS SportJFFS") & " from sportifo", objConn)
                    DA.Fill(Dset, "sportifo")
                    ' The connection is closed after the header read and reopened later on the
                    ' same object for the schema work.
                    objConn.Close()
                    Dim m_row As Integer
                    ' Only row 0 is used. With an empty sportifo table m_row is -1, and the Else
                    ' branch fills default header values instead.
                    m_row = Dset.Tables("sportifo").Rows.Count - 1
                    If m_row >= 0 Then

                        ' The meet name is trimmed and stripped of decorative symbol characters so
                        ' only the plain title reaches the window caption.
                        Sportifo = Trim(Dset.Tables("sportifo").Rows(0).Item(0)).Replace("■", "")
                        Sportifo = Sportifo.Replace("■", "")
                        Sportifo = Sportifo.Replace("□", "")
                        Sportifo = Sportifo.Replace("□", "")
                        Sportifo = Sportifo.Replace("√", "")
                        Sportifo = Sportifo.Replace("√", "")
                        Sportifo = Sportifo.Replace("○", "")
                        Sportifo = Sportifo.Replace("●", "")
                        Sportifo = Sportifo.Replace("◎", "")
                        Sportifo = Sportifo.Replace("★", "")
                        Sportifo = Sportifo.Replace("◇", "")

                        Dim sportLock As Boolean
                        sportLock = Dset.Tables("sportifo").Rows(0).Item(1)
                        ' A missing SportType falls back to "SUMCM", the same default GetINI uses
                        ' for printtype above.
                        If IsDBNull(Dset.Tables("sportifo").Rows(0).Item(3)) Then
                            Sport_Type = "SUMCM"
                        Else
                            Sport_Type = Dset.Tables("sportifo").Rows(0).Item(3)
                        End If

                        ' The optional fields are assigned only when non-null, so a null keeps
                        ' whatever value the shared field already held.
                        If Not IsDBNull(Dset.Tables("sportifo").Rows(0).Item(4)) Then
                            SportCD = Dset.Tables("sportifo").Rows(0).Item(4)
                        End If

                        If Not IsDBNull(Dset.Tables("sportifo").Rows(0).Item(5)) Then
                            SportPD = Dset.Tables("sportifo").Rows(0).Item(5)
                        End If

                        If Not IsDBNull(Dset.Tables("sportifo").Rows(0).Item(6)) Then
                            SportWD = Dset.Tables("sportifo").Rows(0).Item(6)
                        End If

                        If Not IsDBNull(Dset.Tables("sportifo").Rows(0).Item(7)) Then
                            SportJFFS = Dset.Tables("sportifo").Rows(0).Item(7)
                        End If


                        ' NT888 selects GetCode or GetCode32 to check the registration code
                        ' against unit and user name. On mismatch, the registration fields and the
                        ' meet name, code and scoring text are all replaced with fixed trial
                        ' values.
                        If NT888 Then
                            If RegUserCode <> GetCode(RegUnit, RegUsername) Then
                                RegUnit = "TR人生 从南到北 东方日出"
                                RegUsername = "四川大学竞技体育学院隋军红"
                                RegUserCode = "2081591677080460"

                                Sportifo = "手玩苏军枪"
                                SportCD = "999999999999999999"
                                SportJFFS = "试用版 计分 方案！"

                            End If
                        Else
                            If RegUserCode <> GetCode32(RegUnit, RegUsername) Then
                                RegUnit = "TR人生 从南到北 东方日出"
                                RegUsername = "四川大学竞技体育学院隋军红"
                                RegUserCode = "2081591677080460"

                                Sportifo = "手玩苏军枪"
                                SportCD = "999999999999999999"
                                SportJFFS = "试用版 计分 方案！"

                            End If
                        End If

                        ' A non-null Password column means the file is protected. The user's entry
                        ' arrives in InputPass after ItemPass closes.
                        If Not IsDBNull(Dset.Tables("sportifo").Rows(0).Item(2)) Then

                            '如果在打开运动会时要求输入密码则弹出设置密码窗口
                            ItemPass.ShowDialog()
                            ' On cancel or a wrong password, OpenFileName is cleared and the form
                            ' relocked, which also skips the whole schema upgrade below.
                            If ItemPass.DialogResult = Windows.Forms.DialogResult.Cancel Then
                                InputPass = ""
                                OpenFileName = ""
                                Me.Text = "运动会员管理系统"
                                FormLock()
                            ElseIf InputPass = Dset.Tables("sportifo").Rows(0).Item(2) Then
                                OpenFileName = recordOpen
                                FilesTomenu(recordOpen)
                                FormUNLock()
                                Me.Text = "运动会管理系统 — " & Sportifo
                            Else
                                MsgBox("运动会密码输入错误,不能打开", MsgBoxStyle.Information, "提示")
                                OpenFileName = ""
                                Me.Text = "运动会员管理系统"
                                FormLock()
                            End If
                        Else
                            ' An unprotected file is accepted directly, and Back_F is also called
                            ' with the path.
                            OpenFileName = recordOpen
                            FilesTomenu(recordOpen)
                            Call Back_F(recordOpen)
                            FormUNLock()

                        End If
                    Else
                        ' With no header row the file is still accepted, and fixed default meet
                        ' values are used for the type, name, code, two description fields and
                        ' scoring scheme.
                        OpenFileName = recordOpen

                        Call Back_F(recordOpen)
                        Sport_Type = "SUMCM"
                        Sportifo = "卓越体育运动会"
                        SportCD = "999999999999999999"
                        SportPD = "普通卓越体育运动会"
                        SportWD = "普通卓越体育运动会"
                        SportJFFS = "试用版 计分 方案！"
                        FormUNLock()

                    End If

                    ' The schema upgrade runs only for an accepted file, meaning password passed,
                    ' no password, or no header row.
                    If OpenFileName <> "" Then

                        form_process_opened = False


                        objConn.Open()
                        DA = New OleDbDataAdapter("SELECT * from Item_UNIT", objConn)
                        DA.Fill(Dset, "Item_UNIT")
                        Dim m_index As Integer
                        m_index = Dset.Tables("Item_UNIT").Columns.Count

                        ' ProUnitItem is reset before the ProUnit column scan, which is the one
                        ' that sets it.
                        ProUnitItem = False

                        Dim g2 As Boolean
                        g2 = False
                        Dim ksi As Integer
                        ' A linear scan for an exact column name. If Reg_UserCode is absent, it is
                        ' added as TEXT(255).
                        For ksi = 0 To m_index - 1
                            If Dset.Tables("Item_UNIT").Columns(ksi).ColumnName = "Reg_UserCode" Then
                                g2 = True
                                Exit For
                            End If
                        Next
                        If Not (g2) Then

                            Dim itemstr2 As String
                            itemstr2 = "ALTER TABLE Item_UNIT ADD COLUMN Reg_UserCode TEXT(255)"
                            Dim itemcmd2 As New OleDbCommand(itemstr2, objConn)

                            itemcmd2.ExecuteNonQuery()

                            itemcmd2.Dispose()

                        End If

                        ' Clear removes rows from every table in the DataSet but keeps the table
                        ' definitions, so each Fill below loads a fresh table or refills an
                        ' existing one.
                        Dset.Clear()
                        DA = New OleDbDataAdapter("select * from ProUnit", objConn)
                        DA.Fill(Dset, "ProUnit")
                        m_index = Dset.Tables("ProUnit").Columns.Count

                        ProUnitItem = False

                        Dim g3 As Boolean
                        g3 = False

                        Dim ksj As Integer
                        For ksj = 0 To m_index - 1
                            ' The name is matched exactly, including its inner spaces. A ProUnit
                            ' column with that name is what makes ProUnitItem True.
                            If Dset.Tables("ProUnit").Columns(ksj).ColumnName = "IS    OK" Then
                                ProUnitItem = True
                            End If
                            If Dset.Tables("ProUnit").Columns(ksj).ColumnName = "UserMend" Then
                                g3 = True
                            End If

                        Next
                        If Not (g3) Then
                            Dim itemstr1 As String
                            itemstr1 = "ALTER TABLE ProUnit ADD COLUMN UserMend TEXT(255)"
                            Dim itemcmd1 As New OleDbCommand(itemstr1, objConn)

                            itemcmd1.ExecuteNonQuery()

                            itemcmd1.Dispose()
                        End If

                        Dset.Clear()
                        DA = New OleDbDataAdapter("select * from sportifo", objConn)
                        DA.Fill(Dset, "sportifo")
                        m_index = Dset.Tables("sportifo").Columns.Count
                        ' The column count decides which single column to add, so each open adds
                        ' at most one. For example, a table with 10 columns gets sporttype, one
                        ' with 11 gets SportCD and one with 12 gets SportJFFS. A 10-column file
                        ' needs three opens to reach 13 columns.
                        If m_index < 11 Then
                            Dim itemstr As String
                            itemstr = "ALTER TABLE sportifo ADD COLUMN sporttype TEXT(255)"
                            Dim itemcmd As New OleDbCommand(itemstr, objConn)
                            itemcmd.ExecuteNonQuery()
                            itemcmd.Dispose()
                        ElseIf m_index < 12 Then
                            Dim itemstr As String
                            itemstr = "ALTER TABLE sportifo ADD COLUMN  SportCD TEXT(255)"
                            Dim itemcmd As New OleDbCommand(itemstr, objConn)
                            itemcmd.ExecuteNonQuery()
                            itemcmd.Dispose()

                        ElseIf m_index < 13 Then

                            Dim itemstr As String
                            itemstr = "ALTER TABLE sportifo ADD COLUMN  SportJFFS TEXT(255)"
                            Dim itemcmd As New OleDbCommand(itemstr, objConn)
                            itemcmd.ExecuteNonQuery()

                            itemcmd.Dispose()

                        End If


                        Dset.Clear()
                        DA = New OleDbDataAdapter("select * from usercms", objConn)
                        DA.Fill(Dset, "usercms")
                        m_index = Dset.Tables("usercms").Columns.Count


                        ' A usercms table with fewer than 12 columns gets both BegMD and EndMD
                        ' added in one step.
                        If m_index < 12 Then
                            Dim itemstr As String
                            itemstr = "ALTER TABLE usercms ADD COLUMN BegMD datetime "
                            Dim itemstr1 As String
                            itemstr1 = "ALTER TABLE usercms ADD COLUMN EndMD datetime "
                            Dim itemcmd As New OleDbCommand(itemstr, objConn)
                            itemcmd.ExecuteNonQuery()
                            itemcmd = New OleDbCommand(itemstr1, objConn)
                            itemcmd.ExecuteNonQuery()
                            itemcmd.Dispose()
                        End If

                        Dset.Clear()
                        ' Refilling the existing usercms DataTable adds any new database columns
                        ' to it. The Contains checks below therefore see the current layout and
                        ' add BegMD or EndMD only if still absent.
                        DA = New OleDbDataAdapter("select * from usercms", objConn)
                        DA.Fill(Dset, "usercms")
                        m_index = Dset.Tables("usercms").Columns.Count

                        If Not Dset.Tables("usercms").Columns.Contains("BegMD") Then

                            Dim itemstr As String
                            itemstr = "ALTER TABLE usercms ADD COLUMN  BegMD datetime "
                            Dim itemcmd As New OleDbCommand(itemstr, objConn)
                            itemcmd = New OleDbCommand(itemstr, objConn)
                            itemcmd.ExecuteNonQuery()
                            itemcmd.Dispose()

                        End If

                        If Not Dset.Tables("usercms").Columns.Contains("EndMD") Then

                            Dim itemstr As String
                            itemstr = "ALTER TABLE usercms ADD COLUMN  EndMD datetime "
                            Dim itemcmd As New OleDbCommand(itemstr, objConn)
                            itemcmd = New OleDbCommand(itemstr, objConn)
                            itemcmd.ExecuteNonQuery()

                            itemcmd.Dispose()
                        End If

                        Dset.Clear()
                        ' Each missing column among Reference, Equipct, Campgut, MasterScore and
                        ' MasterScore1 is flagged in one pass over record_item and added
                        ' separately.
                        DA = New OleDbDataAdapter("select * from record_item", objConn)
                        DA.Fill(Dset, "record_item")
                        m_index = Dset.Tables("record_item").Columns.Count

                        Dim g4 As Boolean
                        Dim g5 As Boolean
                        Dim g6 As Boolean
                        Dim g7 As Boolean
                        Dim g8 As Boolean
                        g8 = False
                        g7 = False
                        g6 = False
                        g5 = False
                        g4 = False
                        Dim ld As Integer
                        For ld = 0 To m_index - 1
                            If Dset.Tables("record_item").Columns(ld).ColumnName = "Reference" Then
                                g4 = True
                            End If
                            If Dset.Tables("record_item").Columns(ld).ColumnName = "Equipct" Then
                                g5 = True
                            End If
                            If Dset.Tables("record_item").Columns(ld).ColumnName = "Campgut" Then
                                g6 = True
                            End If
                            If Dset.Tables("record_item").Columns(ld).ColumnName = "MasterScore" Then
                                g7 = True
                            End If
                            If Dset.Tables("record_item").Columns(ld).ColumnName = "MasterScore1" Then
                                g8 = True
                            End If
                        Next
                        If Not (g4) Then
                            Dim itemstr As String
                            itemstr = "ALTER TABLE record_item ADD COLUMN Reference TEXT(1023)"
                            Dim itemcmd As New OleDbCommand(itemstr, objConn)
                            itemcmd = New OleDbCommand(itemstr, objConn)
                            itemcmd.ExecuteNonQuery()
                            itemcmd.Dispose()
                        End If


                        If Not (g5) Then
                            Dim itemstr As String
                            itemstr = "ALTER TABLE record_item ADD COLUMN Equipct TEXT(1023)"
                            Dim itemcmd As New OleDbCommand(itemstr, objConn)
                            itemcmd = New OleDbCommand(itemstr, objConn)
                            itemcmd.ExecuteNonQuery()
                            itemcmd.Dispose()
                        End If

                        If Not (g6) Then
                            Dim itemstr As String
                            itemstr = "ALTER TABLE record_item ADD COLUMN Campgut TEXT(1023)"
                            Dim itemcmd As New OleDbCommand(itemstr, objConn)
                            itemcmd = New OleDbCommand(itemstr, objConn)
                            itemcmd.ExecuteNonQuery()
                            itemcmd.Dispose()
                        End If


                        If Not (g7) Then
                            Dim itemstr As String
                            itemstr = "ALTER TABLE record_item ADD COLUMN MasterScore TEXT(254)"
                            Dim itemcmd As New OleDbCommand(itemstr, objConn)
                            itemcmd = New OleDbCommand(itemstr, objConn)
                            itemcmd.ExecuteNonQuery()
                            itemcmd.Dispose()
                        End If

                        If Not (g8) Then
                            Dim itemstr As String
                            itemstr = "ALTER TABLE record_item ADD COLUMN MasterScore1 TEXT(254)"
                            Dim itemcmd As New OleDbCommand(itemstr, objConn)
                            itemcmd = New OleDbCommand(itemstr, objConn)
                            itemcmd.ExecuteNonQuery()
                            itemcmd.Dispose()
                        End If

                        Dset.Clear()
                        DA = New OleDbDataAdapter("select * from score_time", objConn)
                        DA.Fill(Dset, "score_time")
                        m_index = Dset.Tables("score_time").Columns.Count


                        ' Like sportifo, the decision is made by column count alone: fewer than 19
                        ' columns adds the fsunits bit column.
                        If m_index < 19 Then
                            Dim itemstr As String
                            itemstr = "ALTER TABLE score_time ADD COLUMN fsunits bit"
                            Dim itemcmd As New OleDbCommand(itemstr, objConn)
                            itemcmd = New OleDbCommand(itemstr, objConn)
                            itemcmd.ExecuteNonQuery()
                            itemcmd.Dispose()
                        End If

                        Dset.Clear()

                        ' This check goes through HasColumn, so the name match is
                        ' case-insensitive, unlike the DataTable scans above.
                        If Not HasColumn(objConn, "std_limit", "MasterScore") Then
                            RecordStr = "ALTER TABLE std_limit ADD COLUMN MasterScore TEXT(254)"
                            Dim itemcmd0 As New OleDbCommand(RecordStr, objConn)
                            itemcmd0.ExecuteNonQuery()
                            itemcmd0.Dispose()
                        End If


                        DA = New OleDbDataAdapter("select * from std_limit", objConn)
                        DA.Fill(Dset, "std_limit")
                        ' The connection closes here because the table-existence check below uses
                        ' a separate ADODB connection.
                        objConn.Close()
                        m_row = Dset.Tables("std_limit").Rows.Count - 1
                        ' ItemName_LF starts from SYSItemName_LF and is then decided by the first
                        ' std_limit row, replacing the value read from the ini file.
                        ItemName_LF = SYSItemName_LF
                        ' m_row >= 0 requires at least one std_limit row. With none,
                        ' ItemName_LF keeps the value of SYSItemName_LF.
                        If m_row >= 0 Then
                            Dim tcd As String
                            ' The first two characters of the first column of row 0 decide the
                            ' flag. For example, "5201..." gives "52" and sets True, while
                            ' "4101..." gives "41" and sets False.
                            tcd = VB.Left(Dset.Tables("std_limit").Rows(0)(0), 2)
                            If tcd = "51" Or tcd = "52" Or tcd = "53" Then
                                ItemName_LF = True
                            Else
                                ItemName_LF = False
                            End If
                        End If


                        ' A1 to A8 record whether each of the eight required tables was found in
                        ' the schema listing.
                        Dim A1 As Boolean
                        Dim A2 As Boolean
                        Dim A3 As Boolean
                        Dim A4 As Boolean
                        Dim A5 As Boolean
                        Dim A6 As Boolean
                        Dim A7 As Boolean
                        Dim A8 As Boolean

                        A1 = False
                        A2 = False
                        A3 = False
                        A4 = False
                        A5 = False
                        A6 = False
                        A7 = False
                        A8 = False

                        Dim oRS As New Recordset

                        Dim StrConn As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & recordOpen

                        Dim oCnt As New Connection
                        oCnt.Open(StrConn, "", "", -1)

                        ' The adSchemaTables rowset lists one table per row, with the table name
                        ' in field 2.
                        oRS = oCnt.OpenSchema(SchemaEnum.adSchemaTables)

                        Do Until oRS.EOF()

                            If oRS(2).Value = "zctrack" Then A1 = True
                            If oRS(2).Value = "CAMP_Num" Then A2 = True
                            If oRS(2).Value = "Start_time_result" Then A3 = True
                            If oRS(2).Value = "bbbb" Then A4 = True
                            If oRS(2).Value = "wwwwwww" Then A5 = True
                            If oRS(2).Value = "COMPBUYF" Then A6 = True
                            If oRS(2).Value = "COMPBUY" Then A7 = True
                            If oRS(2).Value = "LF_TEACHER_I" Then A8 = True

                            ' The scan stops early once all eight tables are seen. Otherwise it
                            ' advances to the end of the rowset.
                            If (A8 And A7 And A6 And A5 And A4 And A3 And A2 And A1) Then
                                Exit Do
                            Else
                                oRS.MoveNext()
                                If oRS.EOF() Then
                                    Exit Do
                                End If
                            End If

                        Loop
                        oRS.Close()
                        oRS = Nothing
                        oCnt.Close()
                        oCnt = Nothing


                        ' Each missing table is created under its own open/close of objConn,
                        ' because the connection was closed after the std_limit read.
                        If Not A1 Then
                            objConn.Open()

                            Dim itemstr As String
                            itemstr = "CREATE TABLE zctrack (zcnum TEXT(254)"
                            itemstr = itemstr & ", zctrack1 TEXT(254)"
                            itemstr = itemstr & ", zctrack2 TEXT(254)"
                            itemstr = itemstr & ", zctrack3 TEXT(254)"
                            itemstr = itemstr & ", memo TEXT(254)"
                            itemstr = itemstr & ")"
                            Dim itemcmd As New OleDbCommand(itemstr, objConn)
                            itemcmd.ExecuteNonQuery()
                            itemcmd.Dispose()

                            objConn.Close()

                        End If

                        If Not A2 Then
                            objConn.Open()

                            Dim itemstr As String
                            ' ID is a COUNTER, Jet's auto-number type, so rows get their key on
                            ' insert.
                            itemstr = "CREATE TABLE [CAMP_Num] ([ID] COUNTER, " & _
                                      "[CAMP] INTEGER, " & _
                                      "[TSN] TEXT(254)," & _
                                      "[TIME] DATETIME," & _
                                      "[BestTime] DATETIME," & _
                                      "[CM1] NUMBER," & _
                                      "[CM2] NUMBER," & _
                                      "[CM3] NUMBER," & _
                                      "[CM4] NUMBER," & _
                                      "[Macth] TEXT(254)," & _
                                      "[Macth1] TEXT(254)," & _
                                      "[CampGrou] TEXT(254)," & _
                                      "[CampGrou1] Text(254)," & _
                                      "[Memo] TEXT(254)" & _
                                      ")"
                            Dim itemcmd As New OleDbCommand(itemstr, objConn)
                            itemcmd.ExecuteNonQuery()
                            itemcmd.Dispose()
                            objConn.Close()
                        End If

                        If Not A8 Then
                            objConn.Open()
                            Dim itemstr As String
                            itemstr = "CREATE TABLE [LF_TEACHER_I]([T_NO] text(254)" & _
                                  ",[LF_NAME1] Text(254)" & _
                                  ",[ABC] Text(254)" & _
                                  ",[LF_Remark] Text(254) )"
                            Dim itemcmd As New OleDbCommand(itemstr, objConn)
                            itemcmd.ExecuteNonQuery()
                            itemcmd.Dispose()
                            objConn.Close()
                        End If

                        If Not A5 Then
                            objConn.Open()

                            Dim itemstr As String

                            itemstr = "CREATE TABLE wwwwwww ([NUM] COUNTER" & _
                                ", [CHN] TEXT(254)" & _
                                ", [CHN1] TEXT(254)" & _
                                ", [CHN2] Text(254)" & _
                                ", [CHN3] Text(254)" & _
                                ", [GEN] Text(254)" & _
                                ", [MEMO1] TEXT(254)" & _
                                ", [MEMO2] Text(254)" & _
                                ", [MEMO6] Text(254)" & _
                                ")"

                            Dim itemcmd As New OleDbCommand(itemstr, objConn)
                            itemcmd.ExecuteNonQuery()
                            itemcmd.Dispose()
                            objConn.Close()
                        End If

                        If Not A4 Then
                            objConn.Open()

                            Dim itemstr As String
                            itemstr = "CREATE TABLE bbbb (itemno text(254), scorea Text(254), scoreb Text(254))"
                            Dim itemcmd As New OleDbCommand(itemstr, objConn)
                            itemcmd.ExecuteNonQuery()
                            itemcmd.Dispose()

                            objConn.Close()

                        End If

                        If Not A6 Then
                            objConn.Open()
                            Dim itemstr As String
                            itemstr = "CREATE TABLE COMPBUYF (ID COUNTER" & _
                                    ", [TNU] TEXT(254)" & _
                                    ", [ITXX] TEXT(254)" & _
                                    ", [MSXX] TEXT(254)" & _
                                    ", [MSDX] TEXT(254)" & _
                                    ", [ITXX1] TEXT(254)" & _
                                    ", [xian] TEXT(254)" & _
                                    ", [MSXX1] TEXT(254)" & _
                                    ", [MSDX1] TEXT(254))"

                            Dim itemcmd As New OleDbCommand(itemstr, objConn)
                            itemcmd.ExecuteNonQuery()
                            itemcmd.Dispose()
                            objConn.Close()
                        End If

                        If Not A3 Then
                            objConn.Open()
                            Dim itemstr As String
                            ' False_Start is a Jet YESNO column and checked a single BYTE. The
                            ' rest are TEXT fields in pairs for seven persons and results, a to g.
                            itemstr = "CREATE TABLE [Start_time_result] ([ItemNO] TEXT(254)" & _
                                      ", [GraNO] TEXT(254)" & _
                                      ", [Start_time] Text(254)" & _
                                      ", [False_Start] YESNO" & _
                                      ", [man_a] TEXT(254)" & _
                                      ", [result_a] Text(254)" & _
                                      ", [man_b] TEXT(254)" & _
                                       ", [result_b] Text(254)" & _
                                       ", [man_c] TEXT(254)" & _
                                       ", [result_c] Text(254)" & _
                                       ", [man_d] TEXT(254)" & _
                                       ", [result_d] Text(254)" & _
                                       ", [man_e] TEXT(254)" & _
                                       ", [result_e] Text(254)" & _
                                       ", [man_f] TEXT(254)" & _
                                       ", [result_f] Text(254)" & _
                                       ", [man_g] TEXT(254)" & _
                                       ", [result_g] Text(254)" & _
                                       ", checked BYTE)"

                            Dim itemcmd As New OleDbCommand(itemstr, objConn)
                            itemcmd.ExecuteNonQuery()
                            itemcmd.Dispose()
                            objConn.Close()

                        End If

                        If Not A7 Then
                            objConn.Open()
                            Dim itemstr As String
                            itemstr = "CREATE TABLE [COMPBUY]([ID] Counter" & _
                                    ",[TNU] Text(254)" & _
                                    ",[ITXX] Text(254)" & _
                                    ",[MSXX] Text(254)" & _
                                    ",[MSDX] Text(254)" & _
                                    ",[ITDXX] Text(254)" & _
                                    ",[MSLC] Text(254)" & _
                                    ",[FCXX] Text(254)" & _
                                    ",[MSDX1] Text(254) )"

                            Dim itemcmd As New OleDbCommand(itemstr, objConn)
                            itemcmd.ExecuteNonQuery()
                            itemcmd.Dispose()
                            objConn.Close()
                        End If

                        ' For a file isold20 reports as old, the user is asked whether to convert.
                        ' Either result of olddbtonew ends in a completion message. Declining
                        ' clears OpenFileName and locks the form, and execution still continues to
                        ' the column check below.
                        If isold20(OpenFileName) Then
                            Dim iribox As Integer
                            iribox = MsgBox("该文件可能是旧版本数据文件，是否进行格式检查及转换成新版本数据文件？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "提示")
                            If iribox = MsgBoxResult.Yes Then
                                If olddbtonew(OpenFileName) Then

                                    MsgBox("检查及转换数据库文件格式完成", MsgBoxStyle.Information, "提示")

                                Else

                                    MsgBox("检查及转换数据库文件格式完成，未发现需要转换的内容", MsgBoxStyle.Information, "提示")

                                End If
                            Else
                                MsgBox("打开旧版本数据库文件失败！", MsgBoxStyle.Information, "提示")
                                OpenFileName = ""
                                FormLock()


                            End If
                        End If
                        objConn.Open()
                        DA = New OleDbDataAdapter("select * from record_item", objConn)
                        ' The record_item rows are filled into the existing "score_time"
                        ' DataTable. Fill adds the record_item columns to it, so the scan below
                        ' can find CBMomASfgfze.
                        DA.Fill(Dset, "score_time")
                        m_index = Dset.Tables("score_time").Columns.Count
                        Dim RS1 As String = ""
                        Dim ii1 As Integer
                        For ii1 = 0 To m_index - 1
                            ' RS1 gets the .NET type the column was loaded as and stays empty when
                            ' the column is absent, which skips the conversion.
                            If Dset.Tables("score_time").Columns(ii1).ColumnName = "CBMomASfgfze" Then
                                RS1 = Dset.Tables("score_time").Columns(ii1).DataType.ToString
                                Exit For
                            End If
                        Next

                        ' A Single-typed CBMomASfgfze triggers a one-time conversion to INTEGER.
                        ' After the ALTER, later opens load it as Int32 and skip this block.
                        If RS1 = "System.Single" Then
                            MsgBox("配时计分赛事参数数据库需要转换！", MsgBoxStyle.Information, "提示")
                            ' File.Copy is called without overwrite, so an existing "11.bak" file
                            ' makes it throw, and the Catch block then clears the open file.
                            System.IO.File.Copy(OpenFileName, OpenFileName & "11.bak")
                            MsgBox("已完成数据库文件备份！" & OpenFileName & "备份该文件与" & OpenFileName & "11.bak", MsgBoxStyle.Information, "提示")

                            Dset.Clear()
                            Dim str As String = "select * from std_limit"
                            DA = New OleDbDataAdapter(str, objConn)
                            DA.Fill(Dset, "std_limit")
                            m_row = Dset.Tables("std_limit").Rows.Count - 1
                            If m_row >= 0 Then

                                Dim mpp As New Mpross()
                                mpp.Show(Me)

                                ' The bar's Maximum is the last row index, so Value runs from 0 to
                                ' m_row and reaches exactly Maximum on the final row.
                                mpp.ProgressBar1.Maximum = m_row
                                mpp.Label1.Text = "正在置配时赛事参数为0..."

                                Dim iii2 As Integer
                                For iii2 = 0 To m_row
                                    mpp.ProgressBar1.Value = iii2
                                    If Not IsDBNull(Dset.Tables("std_limit").Rows(iii2).Item("CBMomASfgfze")) Then
                                        ' get_cj_num converts each std_limit CBMomASfgfze value.
                                        ' The result is written into every record_item row whose
                                        ' RaceCD equals that std_limit row's RacingStar value.
                                        Dim racecd = ModuleKey_Convert.get_cj_num(Dset.Tables("std_limit").Rows(iii2).Item("CBMomASfgfze"))
                                        Dim bj As String = Dset.Tables("std_limit").Rows(iii2).Item("RacingStar")

                                        ' The converted number is concatenated into the SQL, while
                                        ' the race code goes through the single positional "?"
                                        ' parameter. OleDb binds by position, so the parameter
                                        ' name is not used.
                                        str = "UPDATE  record_item  SET CBMomASfgfze=" & racecd & "  WHERE RaceCD=?"
                                        Dim D0 As New OleDbCommand(str, objConn)
                                        D0.Parameters.AddWithValue("@RaceCD", bj)
                                        D0.ExecuteNonQuery()
                                        D0 = Nothing
                                    End If
                                Next

                                mpp.Close()
                                mpp = Nothing
                            End If

                            Dim racestr5 As String
                            ' The column type changes only after every row has been rewritten with
                            ' the converted number.
                            racestr5 = "ALTER TABLE record_item  ALTER COLUMN [CBMomASfgfze]  INTEGER"
                            Dim racecmd As New OleDbCommand(racestr5, objConn)
                            racecmd.ExecuteNonQuery()
                            racecmd.Dispose()

                        End If
                        objConn.Close()
                    End If
                Else
                    MsgBox("文件不存在!", MsgBoxStyle.Critical, "系统提示")
                End If

                Dim cfpath As String
                ' Both the full path and the file name of the running executable are read to
                ' decide whether to call netmordb.
                cfpath = Process.GetCurrentProcess.MainModule.FileName
                Dim cpath As String
                cpath = Process.GetCurrentProcess.MainModule.ModuleName
                Dim myFile As System.IO.FileInfo

                myFile = My.Computer.FileSystem.GetFileInfo(cfpath)

                Dim fsize As Long = myFile.Length

                If True Then
                    ' If the executable is not named SportChinaL.exe, netmordb is called on the
                    ' open file. If it is, the call happens only when the file size differs from
                    ' the fixed byte count. Either way, it requires a non-empty OpenFileName.
                    If cpath <> "SportChinaL.exe" Then
                        If OpenFileName <> "" Then
                            Dim dbNet As New morfungnet.mornet
                            dbNet.netmordb((OpenFileName))
                        End If
                    Else
                        If fsize <> 3563520 Then
                            If OpenFileName <> "" Then
                                Dim dbNet2 As New morfungnet.mornet
                                dbNet2.netmordb((OpenFileName))
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' Every failure path ends the same way: the connection is released, no file is open
            ' and the form is locked before the message shows.
            If objConn IsNot Nothing Then objConn.Dispose()
            OpenFileName = ""
            FormLock()
            MsgBox(ex.Message, MsgBoxStyle.Critical, "系统提示")

        End Try
    End Sub

    ''' <summary>
    ''' Looks up the column list of one table through the OleDb schema API. The restriction array
    ''' (catalog, schema, table, column) narrows the rows to tableName. The name match ignores case,
    ''' so HasColumn(conn, "sportifo", "sportcd") finds a column stored as SportCD. A table that
    ''' does not exist yields no rows, and the function returns False. The connection must already
    ''' be open.
    ''' </summary>
    Private Function HasColumn(ByVal conn As OleDbConnection, ByVal tableName As String, ByVal columnName As String) As Boolean
        Dim cols As DataTable = conn.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, tableName, Nothing})
        For Each r As DataRow In cols.Rows
            If String.Compare(CStr(r("COLUMN_NAME")), columnName, True) = 0 Then
                Return True
            End If
        Next
        Return False
    End Function


End Class
End Namespace
