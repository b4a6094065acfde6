' Builds a Word placing list by mail-merging data from the Jet database at OpenFileName into a
' chosen template with Aspose.Words. The merged result is saved as 简页.doc in the startup folder
' and then opened in Word. The first tab uses GetJZdata, which lists individual placings read
' straight from CJ. The other tab uses GetTTJZdata, which fills the helper table Uuu with
' per-unit, per-group totals from get_score and ranks them within each group. Load must run before
' OK, because it fills both template path boxes from systemconfig.ini; the Browse buttons write
' any new choice back to that file.
Imports System.Runtime.InteropServices
Imports System.Data
Imports System.Data.OleDb
Imports Aspose.Words
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Data.SqlClient


Namespace drareno
''' <summary>
''' The selected tab index decides everything OK does: index 0 means the individual list with
''' TextFileName, and any other index means the team list with TTTextFileName.
''' </summary>
Public Class DialogAllJZH
    ' 径赛（按时间）项目名中的单位字：含此字的项目成绩按 sj 升序排
    Private Const DrawItem1 As String = "米"
    ''' <summary>
    ''' Disabling the button stops a second click from starting another run while data is built;
    ''' jz_gr and jz_tt enable it again just before the dialog closes.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        OK_Button.Enabled = False

        Dim path As String
        If Me.TabControl1.SelectedIndex = 0 Then
            path = Me.TextFileName.Text
            jz_gr(path)
        Else
            path = Me.TTTextFileName.Text
            jz_tt(path)
        End If


    End Sub
    ''' <summary>
    ''' Every branch, including an empty or missing path, ends by setting DialogResult OK and
    ''' closing, so the user cannot retry in the same dialog. Only saving and launching Word are
    ''' guarded, so errors from loading the template or building the team data reach the caller.
    ''' </summary>
    Private Sub jz_tt(ByVal path As String)

        Dim doc As Document

        If path = "" Then
            MsgBox("请选择模板", MsgBoxStyle.Information, "提示")
        ElseIf IO.File.Exists(path) Then
            doc = New Document(path)
            ' The dialog is hidden before the slow merge, leaving only the progress form from
            ' GetTTJZdata visible.
            Me.Hide()
            ' Each template merge field takes its data from the DataTable column with the same
            ' name, such as NAME, POINT or COMEDIALS.
            doc.MailMerge.Execute(GetTTJZdata()) '合并域导入数据表 
            Try
                ' Both tabs write to this same file, so each run overwrites the previous output.
                doc.Save(Application.StartupPath & "\简页.doc")
                ' The saved path is wrapped in quotes so a startup folder containing spaces
                ' reaches Word as a single argument.
                Call Shell("winword.exe """ & Application.StartupPath & "\简页.doc""", AppWinStyle.MinimizedFocus)
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Information, "提示")
            End Try
        Else
            MsgBox("该模板文件已经不存在", MsgBoxStyle.Information, "提示")
        End If
        OK_Button.Enabled = True
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    ''' <summary>
    ''' Works like jz_tt step for step; the only difference is that the merge data comes from
    ''' GetJZdata.
    ''' </summary>
    Private Sub jz_gr(ByVal path As String)
        Dim doc As Document

        If path = "" Then
            MsgBox("请选择模板", MsgBoxStyle.Information, "提示")
        ElseIf IO.File.Exists(path) Then
            doc = New Document(path)
            Me.Hide()
            doc.MailMerge.Execute(GetJZdata()) '合并域导入数据表 
            Try
                doc.Save(Application.StartupPath & "\简页.doc")
                Call Shell("winword.exe """ & Application.StartupPath & "\简页.doc""", AppWinStyle.MinimizedFocus)
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Information, "提示")
            End Try
        Else
            MsgBox("该模板文件已经不存在", MsgBoxStyle.Information, "提示")
        End If
        OK_Button.Enabled = True
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub DialogAllJZH_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim strFile As String
        strFile = Application.StartupPath & "\systemconfig.ini"
        '【批量打印】
        Dim path As String
        ' The key PRn stores the individual template and TTPRn stores the team template; each read
        ' falls back to the default template under the startup folder.
        path = GetINI("Batch Print Records", "PRn", Application.StartupPath & "\模板\jz.doc", strFile)
        Dim path1 As String
        path1 = GetINI("Batch Print Records", "TTPRn", Application.StartupPath & "\模板\jzTT.doc", strFile)
        ' A stored path whose file no longer exists is replaced by the default path without
        ' checking that the default exists; a missing default is only reported when OK is pressed.
        If IO.File.Exists(path) Then
            Me.TextFileName.Text = path
        Else
            Me.TextFileName.Text = Application.StartupPath & "\模板\jz.doc"
        End If
        If IO.File.Exists(path1) Then
            Me.TTTextFileName.Text = path1
        Else
            Me.TTTextFileName.Text = Application.StartupPath & "\模板\jzTT.doc"
        End If
    End Sub
    ''' <summary>
    ''' Returns the total of the first CJ column over the valid rows of one unit (sl) whose bms
    ''' matches the group text that get_all_sex_group derives from team_name. The result is 0 when
    ''' no row matches.
    ''' </summary>
    Private Function get_score(ByVal unit_name As String, ByVal team_name As String) As Double
        Dim i As Integer
        Dim all_count As Integer

        Dim tmp_score As Double
        Dim tmp_str1 As String
        Dim cmd As String


        Dim cn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & OpenFileName) '建立连接对象，指定了数源文件
        Dim ds As New DataSet
        Dim fm As New Form_goon
        tmp_str1 = get_all_sex_group(team_name)

        ' The sort direction has no effect on the result, because every matching row is added
        ' regardless of order.
        If InStr(tmp_str1, DrawItem1) > 0 Then
            cmd = "select * from CJ where sl=? AND xlfz = False AND rzzt=True AND bms & '.' like ? order by sj asc ,ID asc"
        Else
            cmd = "select * from CJ where sl=? AND xlfz = False AND rzzt=True AND bms & '.' like ? order by sj desc"
        End If

        Dim da As New OleDbDataAdapter(cmd, cn)
        ' The OleDb parameters are positional, so they must be added in the same order as the ?
        ' marks: the unit first, then the LIKE pattern.
        da.SelectCommand.Parameters.AddWithValue("?", unit_name)
        ' For example, if tmp_str1 is "X", the pattern is "%米X%", which matches any bms value
        ' (with '.' appended) that contains 米 directly followed by X.
        da.SelectCommand.Parameters.AddWithValue("?", "%" & DrawItem1 & tmp_str1 & "%")
        ' The connection is never opened here, so Fill opens it and closes it again by itself.
        da.Fill(ds, "aa")

        all_count = ds.Tables("aa").Rows.Count - 1
        cn.Close()

        tmp_score = 0 '个人该项目中小项总的分数题
        For i = 0 To all_count
            tmp_score = tmp_score + ds.Tables("aa").Rows(i).Item(0)

        Next i


        get_score = tmp_score

        da.Dispose()
        ds.Dispose()


    End Function
    ''' <summary>
    ''' Rebuilds Uuu, which holds one total per unit and group. It then ranks each group's totals by
    ''' score, using competition ranking, and returns those rows for the team merge. NumericUpDown2
    ''' sets the deepest rank that is kept.
    ''' </summary>
    Private Function GetTTJZdata() As DataTable

        Dim i As Integer
        Dim tmp1 As Double

        Dim tmp_score As String
        Dim tmp_sum_score As Double
        Dim cmd As String
        Dim da2 As OleDbDataAdapter
        Dim cn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & OpenFileName) '建立连接对象，指定了数源文件


        cn.Open()
        ' The schema query lists only user tables, and the loop looks for Uuu there so the table
        ' is created only once per database file.
        Dim tb1 As DataTable = cn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})
        Dim ok1 As Integer = 0
        For Each r As DataRow In tb1.Rows
            If r("TABLE_NAME") = "Uuu" Then

                ok1 = 1
                Exit For
            End If
        Next

        If ok1 = 0 Then
            Dim database1 As String
            database1 = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & OpenFileName
            ' The gr_name column holds the unit (sl), group_name holds bms, and score holds the
            ' total from get_score.
            cmd = "create table [Uuu] (gr_name char(50),group_name char(50),score double)"


            Dim myc11 As New OleDbCommand(cmd, cn)
            myc11.ExecuteNonQuery()
            myc11 = Nothing
        End If
        cn.Close()


        '以上产生Uuu空表

        Dim cn1 As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & OpenFileName) '建立连接对象，指定了数源文件
        Dim ds1 As New DataSet
        Dim ds As New DataSet
        cn1.Open()
        ' Emptying Uuu first means it only ever holds the totals from this run.
        cmd = "DELETE   FROM   [Uuu]"
        Dim myc2 As New OleDbCommand(cmd, cn1)
        myc2.ExecuteNonQuery()

        ' When ProUnitItem is set, only the unit and group pairs that actually occur in valid CJ
        ' rows get a row in Uuu.
        If ProUnitItem Then
            cmd = "select  distinct  bms,sl from [CJ] where xlfz=false AND rzzt=true and bms<>'' and sl<>''"

            da2 = New OleDbDataAdapter(cmd, cn1)

            Dim str1 As String
            Dim str11 As String
            ds.Clear()
            da2.Fill(ds, "aa")
            Dim i3 As Integer

            i3 = ds.Tables("aa").Rows.Count - 1

            For i = 0 To i3
                If Not IsDBNull(ds.Tables("aa").Rows(i).Item(0)) And Not IsDBNull(ds.Tables("aa").Rows(i).Item(1)) Then
                    str1 = ds.Tables("aa").Rows(i).Item(1)
                    str11 = ds.Tables("aa").Rows(i).Item(0)

                    ' get_score is called with the unit first and the group second, which is the
                    ' reverse of the column order in the query.
                    tmp_sum_score = get_score(str1, str11)

                    cmd = "INSERT INTO [Uuu] (gr_name,group_name,score) VALUES (?,?,?)"
                    Dim myc3 As New OleDbCommand(cmd, cn1)
                    myc3.Parameters.AddWithValue("?", str1)
                    myc3.Parameters.AddWithValue("?", str11)
                    myc3.Parameters.AddWithValue("?", tmp_sum_score)

                    myc3.ExecuteNonQuery()


                End If

            Next i



        Else
            ' Otherwise every unit gets a row in every group, even when its total is 0. For
            ' example, 3 units and 2 groups give 6 inserted rows.
            Dim ds2 As New DataSet

            da2 = New OleDbDataAdapter("select distinct bms as group_name from CJ where rzzt=true", cn1)
            da2.Fill(ds2, "aa")

            Dim group_count As Integer

            ' This group query does not filter on xlfz, so a group can be listed even if all its
            ' rows are xlfz.
            group_count = ds2.Tables("aa").Rows.Count


            If group_count > 0 Then

                Dim str1 As String
                Dim str11 As String
                Dim j As Integer
                Dim i3 As Integer
                cmd = "select distinct sl from [CJ] where xlfz=false AND rzzt=true and sl<>''"
                da2 = New OleDbDataAdapter(cmd, cn1)

                ds.Clear()

                da2.Fill(ds, "aa")
                i3 = ds.Tables("aa").Rows.Count - 1
                For i = 0 To i3
                    If Not IsDBNull(ds.Tables("aa").Rows(i).Item(0)) Then
                        str1 = ds.Tables("aa").Rows(i).Item(0)
                        For j = 0 To group_count - 1
                            If Not IsDBNull(ds2.Tables("aa").Rows(j).Item(0)) Then
                                str11 = ds2.Tables("aa").Rows(j).Item(0)
                                tmp_sum_score = get_score(str1, str11)
                                cmd = "INSERT INTO [Uuu] (gr_name,group_name,score) VALUES (?,?,?)"
                                Dim myc3 As New OleDbCommand(cmd, cn1)
                                myc3.Parameters.AddWithValue("?", str1)
                                myc3.Parameters.AddWithValue("?", str11)
                                myc3.Parameters.AddWithValue("?", tmp_sum_score)

                                myc3.ExecuteNonQuery()

                            End If
                        Next
                    End If
                Next i
            End If
        End If

        cn1.Close()


        ds1 = Nothing
        ds = Nothing

        da2 = Nothing

        ' cn1 is already closed at this point; Fill reopens it for each query in the loop below.
        Dim ds4 As New DataSet
        cmd = "select distinct bms as group_name from CJ where rzzt=true"

        da2 = New OleDbDataAdapter(cmd, cn1)


        da2.Fill(ds4, "ccc")
        Dim all_count2 As Integer

        all_count2 = ds4.Tables("ccc").Rows.Count - 1


        Dim str_array() As String
        str_array = {"第1名", "第2名", "第3名", "第4名", "第5名", "第6名", "第7名", "第8名", "第9名", "第10名", "第11名", "第12名", "第13名", "第14名", "第15名", "第16名", "第17名", "第18名", "第19名", "第20名", "第21名", "第22名", "第23名", "第24名"}


        Dim dt6 As New DataTable
        dt6.Columns.Add("NAME")
        dt6.Columns.Add("POINT")
        dt6.Columns.Add("BMS")
        dt6.Columns.Add("SL")
        dt6.Columns.Add("COMEDIALS")
        dt6.Columns.Add("COMEDIALS1")


        Dim fm2 As Form_goon

        fm2 = New Form_goon
        fm2.Show(SpcmsMain)
        ' The Maximum is only raised when there are at least two groups; with a single group, the
        ' value 0 is still within the default range.
        If all_count2 > 0 Then
            fm2.ProgressBar1.Maximum = all_count2

        End If
        For i = 0 To all_count2


            fm2.ProgressBar1.Value = i
            Application.DoEvents()

            Dim str1 As String
            str1 = ds4.Tables("ccc").Rows(i).Item(0)

            cmd = "select gr_name, group_name, score from [Uuu] where group_name=? ORDER BY score DESC"

            ' On the first group the "bbb" table does not exist yet, so Clear throws and the error
            ' is ignored. On later groups, clearing stops Fill from adding rows to the previous
            ' group's rows.
            Try
                ds4.Tables("bbb").Clear()
            Catch ex As Exception

            End Try


            Dim da4 As New OleDbDataAdapter(cmd, cn1)
            da4.SelectCommand.Parameters.AddWithValue("?", str1)

            da4.Fill(ds4, "bbb")
            Dim all_count4 As Integer
            all_count4 = ds4.Tables("bbb").Rows.Count - 1

            Dim tmp_tt As Double

            Dim tmp_tt1 As Integer
            Dim tmp_tt2 As Integer
            tmp_tt = 0
            tmp_tt1 = 0
            tmp_tt2 = 0


            ' tmp_tt holds the previous score, tmp_tt1 counts ties with it, and tmp_tt2 is the
            ' rank. For scores 10, 8, 8, 5 the ranks are 1, 2, 2, 4: the second 8 only increments
            ' tmp_tt1, and the 5 jumps to 2+1+1.
            For j As Integer = 0 To all_count4
                tmp1 = ds4.Tables("bbb").Rows(j).Item(2)
                If tmp1 <> tmp_tt Then

                    tmp_tt2 = tmp_tt2 + 1 + tmp_tt1
                    tmp_tt1 = 0
                Else
                    tmp_tt1 = tmp_tt1 + 1
                End If
                tmp_tt = tmp1

                ' tmp_tt starts at 0, so a group whose top score is 0 never leaves rank 0 and adds
                ' no rows to the output.
                If tmp_tt2 = 0 Then
                    Exit For
                End If

                ' Tied rows share a rank, so a tie at the cutoff keeps every tied row. With a
                ' limit of 3, the scores 10, 8, 8, 8, 5 keep four rows; the 5 gets rank 5 and ends
                ' the loop.
                If tmp_tt2 > NumericUpDown2.Value Then
                    Exit For
                End If

                ' Ranks 1 to 23 use the prepared 第N名 labels, and rank 24 and above are stored as
                ' plain numbers converted to text.
                If tmp_tt2 < 24 Then

                    tmp_score = str_array(tmp_tt2 - 1)
                Else
                    tmp_score = tmp_tt2
                End If

                '数据加载转移到DATATABLE中
                dt6.Rows.Add(ds4.Tables("bbb").Rows(j).Item(0), Sportifo, ds4.Tables("bbb").Rows(j).Item(1), ds4.Tables("bbb").Rows(j).Item(2), tmp_score, RegUnit)

            Next j

        Next i

        fm2.Close()
        fm2.Dispose()

        Return dt6

    End Function
    ''' <summary>
    ''' Lists every valid CJ row whose placing is at most NumericUpDown1, sorted by xm and then
    ''' xlid. Each row is reshaped into the merge fields of the individual template.
    ''' </summary>
    Private Function GetJZdata() As DataTable

        Dim cmd As String
        ' The limit is written into the SQL text as a number; for example, a limit of 8 produces
        ' "ph<9", which keeps placings 1 to 8.
        cmd = "select * from CJ where ph<" + CStr(NumericUpDown1.Value + 1) + " AND xlfz = False AND rzzt=True order by xm asc,xlid asc"

        Dim con1 As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + OpenFileName)
        Dim ds33 As New DataSet
        Dim fm2 As Form_goon
        Dim fm3 As New OleDbDataAdapter(cmd, con1)
        ' Fill opens the connection itself, because con1 is never opened before this call.
        fm3.Fill(ds33, "aa")
        Dim cou3 As Integer
        cou3 = ds33.Tables("aa").Rows.Count - 1
        con1.Close()


        Dim dt6 As New DataTable
        dt6.Columns.Add("NAME")
        dt6.Columns.Add("NAME1")
        dt6.Columns.Add("POINT")
        dt6.Columns.Add("BMS")
        dt6.Columns.Add("XM")
        dt6.Columns.Add("XL")
        dt6.Columns.Add("SL")
        dt6.Columns.Add("COMEDIALS")
        dt6.Columns.Add("COMEDIALS1")


        Dim tmp_tt As String
        Dim tmp_str_array() As String
        tmp_str_array = {"第1名", "第2名", "第3名", "第4名", "第5名", "第6名", "第7名", "第8名", "第9名", "第10名", "第11名", "第12名", "第13名", "第14名", "第15名", "第16名", "第17名", "第18名", "第19名", "第20名", "第21名", "第22名", "第23名", "第24名"}

        fm2 = New Form_goon
        fm2.Show(SpcmsMain)
        ' With zero or one row the Maximum is not set, and a Value of 0 still fits inside the
        ' default range.
        If cou3 > 0 Then fm2.ProgressBar1.Maximum = cou3
        For i As Integer = 0 To cou3


            fm2.ProgressBar1.Value = i
            Application.DoEvents()

            ' The seventh field is read as the placing. For example, a placing of 3 becomes "第3名",
            ' and 24 or above stays a number.
            If CInt(ds33.Tables("aa").Rows(i).Item(6)) < 24 Then
                tmp_tt = tmp_str_array(ds33.Tables("aa").Rows(i).Item(6) - 1)
            Else
                tmp_tt = ds33.Tables("aa").Rows(i).Item(6)
            End If
            Dim key1 As String
            ' The key from Get_ItemCJGS, built from the fourth and third fields, is passed to
            ' dec_cj_num below together with the sixth field, and the result fills SL.
            key1 = Get_ItemCJGS(ds33.Tables("aa").Rows(i).Item(3), ds33.Tables("aa").Rows(i).Item(2))

            ' The sex field is compared as the text "True". When it matches, NAME1 repeats the
            ' first field; otherwise NAME1 is filled by IdToName from the second field.
            If ds33.Tables("aa").Rows(i).Item("sex") = "True" Then

                dt6.Rows.Add(ds33.Tables("aa").Rows(i).Item(0), ds33.Tables("aa").Rows(i).Item(0), Sportifo, ds33.Tables("aa").Rows(i).Item(2), ds33.Tables("aa").Rows(i).Item(3), ds33.Tables("aa").Rows(i).Item(4), dec_cj_num(key1, ds33.Tables("aa").Rows(i).Item(5), True), tmp_tt, RegUnit)
            Else
                dt6.Rows.Add(ds33.Tables("aa").Rows(i).Item(0), IdToName(ds33.Tables("aa").Rows(i).Item(1)), Sportifo, ds33.Tables("aa").Rows(i).Item(2), ds33.Tables("aa").Rows(i).Item(3), ds33.Tables("aa").Rows(i).Item(4), dec_cj_num(key1, ds33.Tables("aa").Rows(i).Item(5), True), tmp_tt, RegUnit)
            End If

        Next i

        fm2.Close()
        fm2.Dispose()
        Return dt6

    End Function
    ''' <summary>
    ''' Picks the individual template and saves it under the key PRn, so Load offers it again next
    ''' time. A cancelled dialog changes nothing.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim File_Add_STR1 As OpenFileDialog = New OpenFileDialog()
        Dim openfileFlage1 As DialogResult
        Dim path As String
        File_Add_STR1.Title = "请选择模板文件"
        File_Add_STR1.InitialDirectory = Application.StartupPath & "\模板"
        File_Add_STR1.Filter = "word文件(*.DOC)|*.Doc|所有文件(*.*)|*.*"
        openfileFlage1 = File_Add_STR1.ShowDialog(Me)
        If File_Add_STR1.FileName <> "" And openfileFlage1 = Windows.Forms.DialogResult.OK Then
            path = File_Add_STR1.FileName
            Me.TextFileName.Text = path
            '【批量打印】
            Dim strFile As String
            strFile = Application.StartupPath & "\systemconfig.ini"
            WriteINI("Batch Print Records", "PRn", path, strFile)
        End If
    End Sub

    ''' <summary>
    ''' Opens the current tab's template in Word for editing; the path is not checked to exist
    ''' before launching.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If Me.TabControl1.SelectedIndex = 0 Then
            If Me.TextFileName.Text <> "" Then
                Call Shell("winword.exe """ & Me.TextFileName.Text & """", AppWinStyle.MinimizedFocus)
            End If
        Else
            If Me.TTTextFileName.Text <> "" Then
                Call Shell("winword.exe """ & Me.TTTextFileName.Text & """", AppWinStyle.MinimizedFocus)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Same as Button2, but for the team tab, saving the choice under the key TTPRn.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim File_Add_STR1 As OpenFileDialog = New OpenFileDialog()
        Dim openfileFlage1 As DialogResult
        Dim path As String
        File_Add_STR1.Title = "请选择模板文件"
        File_Add_STR1.InitialDirectory = Application.StartupPath & "\模板"
        File_Add_STR1.Filter = "word文件(*.DOC)|*.Doc|所有文件(*.*)|*.*"
        openfileFlage1 = File_Add_STR1.ShowDialog(Me)
        If File_Add_STR1.FileName <> "" And openfileFlage1 = Windows.Forms.DialogResult.OK Then
            path = File_Add_STR1.FileName
            Me.TTTextFileName.Text = path
            '【批量打印】
            Dim strFile As String
            strFile = Application.StartupPath & "\systemconfig.ini"
            WriteINI("Batch Print Records", "TTPRn", path, strFile)
        End If
    End Sub
End Class
End Namespace
