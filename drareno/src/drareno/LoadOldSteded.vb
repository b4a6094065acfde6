' Imports settings from another Access database into the currently open one, inside a dialog.
' Button1_Click picks the donor file, shows its first config value and enables OK. OK_Button_Click
' and Button2_Click both call LoadOtherDB, which empties three tables of the open file and refills
' them with Jet cross-database INSERT ... SELECT statements, and does the same for five more
' tables when CheckBoxTable is ticked and loadsc is True. LoadOtherDB reports its own errors and
' signals them through loadFailed, which both callers check before closing with OK. After copying,
' it re-reads the open file to refresh the shared ProUnitItem and ItemName_LF flags.
Imports System.Data.OleDb
Imports drareno.ModuleMain
Imports System.IO


Namespace drareno
Public Class LoadOldSteded
    'Access (Jet 4.0) 连接串前缀: strOLEDB & 数据库文件
    Private Const strOLEDB As String = ConnStr1

    ''' <summary>
    ''' Reset to False at the start of every LoadOtherDB call and set only in its Catch block, so
    ''' callers read it right after the call to learn whether that import failed.
    ''' </summary>
    Private loadFailed As Boolean

    ''' <summary>
    ''' Errors are reported inside LoadOtherDB, and the dialog closes with OK only when the
    ''' import did not fail.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' oldfilename holds the file chosen in Button1_Click; passing True for both flags asks for
        ' the follow-up prompt and allows the CheckBoxTable tables to be copied.
        Call LoadOtherDB(oldfilename, True, True)
        If loadFailed Then Exit Sub

        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
    ''' <summary>
    ''' LoadFilename is the donor file and opens as targetDB, while OpenFileName, the file being
    ''' overwritten, opens as sourcDB; the names run opposite to the data flow. An empty
    ''' LoadFilename only shows a message and disables OK.
    ''' </summary>
    Private Sub LoadOtherDB(ByVal LoadFilename As String, ByVal LoadRec As Boolean, ByVal loadsc As Boolean)
        Dim strSQL As String
        Dim objadp As OleDbDataAdapter
        Dim targetDB As OleDb.OleDbConnection = Nothing
        Dim sourcDB As OleDb.OleDbConnection = Nothing
        loadFailed = False
        Try

            If LoadFilename <> "" Then

                targetDB = New OleDb.OleDbConnection(strOLEDB & LoadFilename)    '原始
                Dim targetDS As New DataSet


                targetDB.Open()


                sourcDB = New OleDb.OleDbConnection(strOLEDB & OpenFileName)
                sourcDB.Open()
                Dim xx As OleDbCommand
                ' Deletes run on the open file before any insert, so the copied rows replace its
                ' contents rather than add to them.
                xx = New OleDbCommand("delete from " & "基础设置", sourcDB)
                xx.ExecuteNonQuery()

                xx = New OleDbCommand("delete from " & "项目设置", sourcDB)
                xx.ExecuteNonQuery()

                xx = New OleDbCommand("delete from " & "组册设置", sourcDB)
                xx.ExecuteNonQuery()


                ' The same condition guards the inserts below, so these tables are emptied only
                ' when they will also be refilled.
                If CheckBoxTable.Checked = True And loadsc = True Then
                    xx = New OleDbCommand("delete from " & "赛程设置明细", sourcDB)
                    xx.ExecuteNonQuery()

                    xx = New OleDbCommand("delete from " & "实体对照", sourcDB)
                    xx.ExecuteNonQuery()

                    xx = New OleDbCommand("delete from " & "实体对照组别", sourcDB)
                    xx.ExecuteNonQuery()

                    xx = New OleDbCommand("delete from " & "赛程设置", sourcDB)
                    xx.ExecuteNonQuery()

                    xx = New OleDbCommand("delete from " & "赛程确定", sourcDB)
                    xx.ExecuteNonQuery()

                End If

                ' The statement runs on the donor connection; the [;database=path].table prefix is
                ' Jet syntax that makes the insert target a table in the open file, so rows move
                ' without being loaded into memory.
                strSQL = "insert into [;database=" & OpenFileName & "].基础设置 select * from 基础设置"
                xx = New OleDbCommand(strSQL, targetDB)
                xx.ExecuteNonQuery()
                strSQL = "insert into [;database=" & OpenFileName & "].项目设置 select * from 项目设置"
                xx = New OleDbCommand(strSQL, targetDB)
                xx.ExecuteNonQuery()
                ' A failure here only shows a notice and the import goes on; because the delete
                ' above has already run, the open file's table is then left empty.
                Try
                    strSQL = "insert into [;database=" & OpenFileName & "].组册设置 select * from 组册设置"
                    xx = New OleDbCommand(strSQL, targetDB)
                    xx.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox("新版本才有的组手设置，暂时不导入！", MsgBoxStyle.Information, "系统提示！")
                End Try

                If CheckBoxTable.Checked = True And loadsc = True Then
                    strSQL = "insert into [;database=" & OpenFileName & "].赛程设置 select * from 赛程设置"
                    xx = New OleDbCommand(strSQL, targetDB)
                    xx.ExecuteNonQuery()
                    strSQL = "insert into [;database=" & OpenFileName & "].赛程确定 select * from 赛程确定"
                    xx = New OleDbCommand(strSQL, targetDB)
                    xx.ExecuteNonQuery()
                    strSQL = "insert into [;database=" & OpenFileName & "].实体对照组别 select * from 实体对照组别"
                    xx = New OleDbCommand(strSQL, targetDB)
                    xx.ExecuteNonQuery()
                    strSQL = "insert into [;database=" & OpenFileName & "].实体对照 select * from 实体对照"
                    xx = New OleDbCommand(strSQL, targetDB)
                    xx.ExecuteNonQuery()
                    strSQL = "insert into [;database=" & OpenFileName & "].赛程设置明细 select * from 赛程设置明细"
                    xx = New OleDbCommand(strSQL, targetDB)
                    xx.ExecuteNonQuery()

                    ' The donor's meet title and date are copied by UPDATE rather than by insert,
                    ' and only when both of the first row's values are non-null; with no rows
                    ' nothing changes.
                    objadp = New OleDbDataAdapter("SELECT 运动会标题, 运动会日期 FROM 标准资料配置表", targetDB)
                    objadp.Fill(targetDS, "StandardConfig")
                    Dim rowcount As Integer = targetDS.Tables("StandardConfig").Rows.Count
                    If rowcount > 0 Then
                        If Not IsDBNull(targetDS.Tables("StandardConfig").Rows(0).Item(0)) And Not IsDBNull(targetDS.Tables("StandardConfig").Rows(0).Item(1)) Then
                            Dim MeetTitle As String = CStr(targetDS.Tables("StandardConfig").Rows(0).Item(0))
                            Dim MeetDate As String = CStr(targetDS.Tables("StandardConfig").Rows(0).Item(1))
                            ' OleDb binds ? placeholders by position, not by name, so the
                            ' parameters must be added in title, date order. With no WHERE clause,
                            ' every row of the open file's table gets the same values.
                            strSQL = "UPDATE 标准资料配置表 SET 运动会标题 = ?, 运动会日期 = ?"
                            xx = New OleDbCommand(strSQL, sourcDB)
                            xx.Parameters.AddWithValue("@MeetTitle", MeetTitle)
                            xx.Parameters.AddWithValue("@MeetDate", MeetDate)
                            xx.ExecuteNonQuery()
                        End If
                    End If
                    targetDS.Clear()
                End If
                sourcDB.Close()

                targetDB.Close()
                targetDS = Nothing
                objadp = Nothing


                ' LoadRec is True only from the OK button, which offers to open ProRecordIn; the
                ' template import in Button2_Click only confirms.
                If LoadRec = True Then
                    Dim x As Integer
                    x = MsgBox("资料已经导入，是否立即录入对司", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "系统提示！")
                    If x = vbYes Then
                        ProRecordIn.ShowDialog()
                    End If
                Else
                    MsgBox("资料已经导入！", MsgBoxStyle.Information, "系统提示！")
                End If


                ' This re-reads the open file so shared flags match the tables it now holds.
                ' ProUnitItem becomes True only when the table has a column named 单位.
                If OpenFileName <> "" Then
                    targetDS = New DataSet
                    targetDB.Open()
                    ' The adapter runs on sourcDB although it was closed above; a DataAdapter
                    ' opens a closed connection for Fill and closes it again.
                    objadp = New OleDbDataAdapter("select * from " & "项目总表", sourcDB)
                    objadp.Fill(targetDS, "ProfessionalGrade")
                    Dim columncount As Integer = targetDS.Tables("ProfessionalGrade").Columns.Count

                    ProUnitItem = False
                    Dim CheckItemTwo As Boolean = False
                    For i = 0 To columncount - 1
                        If targetDS.Tables("ProfessionalGrade").Columns(i).ColumnName = "单位" Then ProUnitItem = True
                        If targetDS.Tables("ProfessionalGrade").Columns(i).ColumnName = "名称" Then CheckItemTwo = True
                    Next

                    objadp = New OleDbDataAdapter("SELECT * FROM " & "比赛项目名称表", sourcDB)
                    objadp.Fill(targetDS, "ProfessionalGradeNewName")
                    targetDB.Close()

                    ' columncount now holds the last row index, so the check below needs at least
                    ' one row. With 3 rows it is 2 and row 0 is tested; with no rows ItemName_LF
                    ' keeps SYSItemName_LF.
                    columncount = targetDS.Tables("ProfessionalGradeNewName").Rows.Count - 1

                    ' The default is used when the name table is empty; otherwise the first cell
                    ' decides.
                    ItemName_LF = SYSItemName_LF

                    If columncount >= 0 Then
                        ' Left takes at most two characters, so the vbLf test matches only a value
                        ' that is exactly a single line feed, while vbCrLf matches any value
                        ' starting with CR LF.
                        Dim FirstCharacter As String = Strings.Left(CStr(targetDS.Tables("ProfessionalGradeNewName").Rows(0).Item(0)), 2)
                        If FirstCharacter = vbLf Or FirstCharacter = vbLf & vbLf & vbLf Or FirstCharacter = vbCrLf Then
                            ItemName_LF = True
                        Else
                            ItemName_LF = False
                        End If
                    End If
                End If
            Else
                MsgBox("请先选择导入的文件！", MsgBoxStyle.Information, "系统提示！")
                OK_Button.Enabled = False
            End If
        Catch ex As Exception
            ' Any error in the steps above lands here. Statements that already ran stay applied,
            ' since no transaction wraps them.
            loadFailed = True
            MsgBox(ex.Message, MsgBoxStyle.Information, "系统提示！")
        Finally
            ' Both connections are closed again on every path; closing an already closed
            ' OleDbConnection does nothing.
            If sourcDB IsNot Nothing Then sourcDB.Close()
            If targetDB IsNot Nothing Then targetDB.Close()
        End Try
    End Sub


    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Picks the donor file. A cancelled dialog returns an empty FileName and leaves everything
    ''' unchanged, and choosing the open file itself is refused, because the import would delete its
    ''' own rows before copying them.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim DBtext As String
        Dim yyy As Integer
        Dim losourcDB As OleDb.OleDbConnection = Nothing

        Try
            Dim ao As New OpenFileDialog()
            ao.InitialDirectory = FileDBPath
            ao.Filter = "Mdb数据库文件 *.mdb|*.mdb"
            ao.ShowDialog(CType(Me, IWin32Window))

            DBtext = ao.FileName()

            If DBtext <> "" Then
                If OpenFileName <> DBtext Then
                    oldfilename = DBtext
                    losourcDB = New OleDb.OleDbConnection(strOLEDB & oldfilename)
                    Dim sourcDS As New DataSet
                    losourcDB.Open()
                    Dim sourcadp As OleDbDataAdapter = New OleDbDataAdapter("SELECT * FROM 标准资料配置表", losourcDB)
                    sourcadp.Fill(sourcDS, "ProfessionalGrade")
                    ' yyy is the last row index, so with no rows it is -1 and the labels keep
                    ' their old text. OK is still enabled.
                    yyy = sourcDS.Tables("ProfessionalGrade").Rows.Count - 1
                    If yyy >= 0 Then
                        ' Shows the first column of the first row of the donor's config table.
                        Label4.Text = CStr(sourcDS.Tables("ProfessionalGrade").Rows(0).Item(0))
                        Label3.Text = oldfilename
                    End If

                    losourcDB.Close()
                    sourcDS = Nothing
                    sourcadp = Nothing
                    OK_Button.Enabled = True
                Else
                    oldfilename = ""
                    Label4.Text = "运动会标题："
                    Label3.Text = "运动会标题："
                    OK_Button.Enabled = False
                    MsgBox("导入文件不能是本文件！", MsgBoxStyle.Critical, "系统提示！")
                End If

            End If
        Catch ex As Exception
            ' Any failure while opening or reading the chosen file ends here, and the same
            ' file-name message is shown whatever the cause.
            oldfilename = ""
            OK_Button.Enabled = False
            MsgBox("文件名称不可以有特殊字符，选择其他文件:", MsgBoxStyle.Information, "系统提示！")
        Finally
            If losourcDB IsNot Nothing Then losourcDB.Close()
        End Try
    End Sub

    Private Sub LoadOldSteded_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' OK stays disabled until Button1_Click accepts a file, so LoadOtherDB is not run from OK
        ' without oldfilename.
        OK_Button.Enabled = False
    End Sub

    ''' <summary>
    ''' Imports from a template database under StartupPath\system\DB chosen by ComboBox1's text. For
    ''' example, 跳远女子 with ProUnitItemNEW False gives tj_JumpWomen_old.mdb, and unmatched text falls
    ''' to tj_None.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim strTable As String
        Dim dbname As String = ""
        Dim selectItem As String = ComboBox1.Text
        Select Case selectItem
            Case "1000m男子"
                strTable = "tj_1000Men"
            Case "1000m女子"
                strTable = "tj_1000Women"
            Case "1000m女子 中长跑"
                strTable = "tj_1000WomenLong"
            Case "跳远男子"
                strTable = "tj_JumpMen"
            Case "跳远女子"
                strTable = "tj_JumpWomen"
            Case "铅球男子"
                strTable = "tj_LeadMen"
            Case "铅球女子"
                strTable = "tj_LeadWomen"
            Case "跳高男子"
                strTable = "tj_HighJumpMen"
            Case "跳高女子"
                strTable = "tj_HighJumpWomen"
            Case "4*100男子"
                strTable = "tj_4X100Men"
            Case "4*100女子"
                strTable = "tj_4X100Women"
            Case "4*400接力(男女混合)"
                strTable = "tj_4X400"
            Case Else
                strTable = "tj_None"
        End Select
        If ProUnitItemNEW = True Then
            dbname = Application.StartupPath & "\system\DB\" & strTable & ".mdb"
        Else
            dbname = Application.StartupPath & "\system\DB\" & strTable & "_old.mdb"
        End If
        If ComboBox1.Text <> "" Then
            If System.IO.File.Exists(dbname) Then
                ' Only base tables are replaced here; the dialog closes with OK only when the file
                ' exists and the import does not fail.
                LoadOtherDB(dbname, False, False)
                If loadFailed Then Exit Sub
                Me.DialogResult = DialogResult.OK
                Me.Close()
            Else
                ' Shown when the template file for the chosen entry is not on disk; the dialog
                ' stays open.
                MsgBox("没有老版本的数据可以导入", MsgBoxStyle.Information, "系统提示！")
            End If
        Else
            MsgBox("请先选择导入的老版本的数据！", MsgBoxStyle.Information, "系统提示！")
        End If
    End Sub
End Class
End Namespace
