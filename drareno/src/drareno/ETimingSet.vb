Imports System
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Text

Namespace drareno
''' <summary>
''' A dialog that imports a results text file into Grid1 and writes one chosen column back to the
''' entry database. Load restores the seven column labels and the data start line from config.ini,
''' then immediately opens the file dialog. ReadTxt finds a team code (All_fz) in the header lines
''' through Get_fz, and splits each later line into grid cells. The user matches columns to meanings
''' with the COl_1 to COl_7 combo boxes, which Get_Col reads. On OK, each row is matched to an entry
''' record by the team code and its 单位 cell. The converted 起跳 value is then saved, and save_ok
''' counts the rows written.
''' </summary>
Public Class ETimingSet
    ''' <summary>
    ''' The caller must set these three before showing the form, because Load, Get_fz and the SQL in
    ''' OK_Button_Click all read them.
    ''' </summary>
    Public G_name As String
    Public I_name As String
    Public I_type As String
    ''' <summary>
    ''' The caller reads this after the dialog closes. It is never reset here, so it counts every
    ''' row updated since the form was created.
    ''' </summary>
    Public save_ok As Integer = 0
    ''' <summary>
    ''' This keeps the last file that was picked, so Button2 can read it again without another
    ''' dialog.
    ''' </summary>
    Dim openTxtFile As String
    ''' <summary>
    ''' This is the team code found by Get_fz in the header lines. ReadTxt resets it to empty for
    ''' each file, and an empty value blocks saving.
    ''' </summary>
    Dim All_fz As String

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim dat As String = Application.StartupPath & "\config.ini"

        Dim f_kg1 As String
        Dim f_jscj, f_jslx As Integer
        Dim cj As String

        ' Get_Col returns 0 when no combo box holds that label, because a VB function returns its
        ' default value.
        f_jscj = Get_Col("单位")
        f_jslx = Get_Col("起跳")
        f_kg1 = ModuleMain.Get_ItemCJGS(I_name, G_name)
        Dim sel As String
        Dim da As OleDb.OleDbDataAdapter
        Dim cmd As OleDb.OleDbCommand
        Dim ac As OleDb.OleDbConnection
        Dim ds As DataSet
        Dim ac_rows As Integer
        ' Saving needs a team code, because every lookup below filters on 单位 = All_fz.
        If All_fz <> "" Then
            ac = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ModuleMain.OpenFileName)
            ds = New DataSet
            ac.Open()
            ' Rows start at 1 because row 0 is the header row that Load hides.
            For i As Integer = 1 To Grid1.Rows - 1
                Dim fz_name As String
                fz_name = Grid1.Cell(i, f_jscj).Text
                cj = Grid1.Cell(i, f_jslx).Text
                ' An empty cell is stored as the marker "NULL" and written later as DBNull instead
                ' of being converted.
                If cj <> "" Then
                    cj = get_cj_num(keyGridpress(cj, f_kg1, True))
                Else
                    cj = "NULL"
                End If

                ' The table name is built from G_name. Quotes are doubled in each literal so that
                ' names containing an apostrophe still form valid SQL.
                sel = "select 报名名称 from rep" & G_name & " where 项目名称='" & Replace(I_name, "'", "''") & "' and 组别='" & Replace(I_type, "'", "''") & "' and 种类='" & Replace(fz_name, "'", "''") & _
                    "' and 单位='" & Replace(All_fz, "'", "''") & "' and 删除标记=0"

                ' One DataSet is reused for every row, so it is cleared first; otherwise Fill
                ' would add this row's matches to the earlier ones.
                ds.Clear()
                da = New OleDb.OleDbDataAdapter(sel, ac)
                da.Fill(ds, "报名名称")
                ac_rows = ds.Tables("报名名称").Rows.Count
                ' A row with no matching entry is skipped without a message. When several entries
                ' match, only the first one is updated.
                If ac_rows > 0 Then
                    Dim put_id As String
                    put_id = ds.Tables("报名名称").Rows(0).Item("报名名称")
                    ' OleDb binds "?" placeholders by position, so the value must be added before
                    ' the key.
                    sel = "update rep set 性别=? where 报名名称=?"
                    cmd = New OleDb.OleDbCommand(sel, ac)
                    If cj = "NULL" Then
                        cmd.Parameters.AddWithValue("?", DBNull.Value)
                    Else
                        cmd.Parameters.AddWithValue("?", cj)
                    End If
                    cmd.Parameters.AddWithValue("?", put_id)
                    cmd.ExecuteNonQuery()
                    cmd.Dispose()

                    save_ok = save_ok + 1
                End If


            Next
            ac.Close()
            Me.DialogResult = DialogResult.OK
            Me.Close()

        Else
            MsgBox("请选择或录入一个参赛队组！", MsgBoxStyle.Information, "提示")
        End If

    End Sub

 
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' Get_Col returns the 1-based number of the first combo box, in order COl_1 to COl_7, whose
    ''' text equals str. That number is also the Grid1 column index.
    ''' </summary>
    Private Function Get_Col(ByVal str) As Integer
        If COl_1.Text = str Then
            Get_Col = 1
        ElseIf COl_2.Text = str Then
            Get_Col = 2
        ElseIf COl_3.Text = str Then
            Get_Col = 3
        ElseIf COl_4.Text = str Then
            Get_Col = 4
        ElseIf COl_5.Text = str Then
            Get_Col = 5
        ElseIf COl_6.Text = str Then
            Get_Col = 6
        ElseIf COl_7.Text = str Then
            Get_Col = 7
        Else

        End If
    End Function


    Private Sub ETimingSet_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim dat As String = Application.StartupPath & "\config.ini"
        Grid1.Cols = 8
        Grid1.Column(1).Width = 80
        Grid1.Column(2).Width = 80
        Grid1.Column(3).Width = 80
        Grid1.Column(4).Width = 80
        Grid1.Column(5).Width = 80
        Grid1.Column(6).Width = 80
        Grid1.Column(7).Width = 80
        ' A height of 0 hides the fixed header row, so only the data rows show.
        Grid1.Row(0).Height = 0
        Grid1.Rows = 2
        Dim d_start As Integer
        Dim d1, d2, d3, d4, d5, d6, d7 As String
        d_start = GetINI("setup_jg", "start_line", 0, dat)
        Dim val_start As Integer
        ' cx_start_line is the 1-based line where data rows begin, 7 by default. Lines before it
        ' are treated as header lines.
        val_start = GetINI("setup_jg", "cx_start_line", 7, dat)
        d1 = GetINI("setup_jg", "col1", "总名次", dat)
        d2 = GetINI("setup_jg", "col2", "单位", dat)
        d3 = GetINI("setup_jg", "col3", "姓名", dat)
        d4 = GetINI("setup_jg", "col4", "证件号码", dat)
        d5 = GetINI("setup_jg", "col5", "种类", dat)
        d6 = GetINI("setup_jg", "col6", "起跳", dat)
        d7 = GetINI("setup_jg", "col7", "抛掷", dat)

        Startline.Value = val_start
        COl_1.Text = d1
        COl_2.Text = d2
        COl_3.Text = d3
        COl_4.Text = d4
        COl_5.Text = d5
        COl_6.Text = d6
        COl_7.Text = d7

        Label3.Text = Me.G_name & Me.I_name & Me.I_type
        ' Calling the Button1 handler here makes the file dialog open as soon as the form loads.
        Button1_Click(sender, e)
    End Sub


    ''' <summary>
    ''' The choice is saved to config.ini at once. Any other combo box showing the same label is
    ''' then blanked, so each label maps to at most one column and Get_Col's answer is not
    ''' ambiguous. The handlers for COl_2 to COl_7 do the same thing for their own key.
    ''' </summary>
    Private Sub COl_1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles COl_1.SelectedIndexChanged
        Dim dat As String = Application.StartupPath & "\config.ini"
        ModuleMain.WriteINI("setup_jg", "col1", COl_1.Text, dat)
        ' An empty selection is still saved, but it does not clear the others, so several columns
        ' may be left blank together.
        If COl_1.Text <> "" Then
            If COl_2.Text = COl_1.Text Then
                COl_2.Text = ""
            End If
            If COl_3.Text = COl_1.Text Then
                COl_3.Text = ""
            End If
            If COl_4.Text = COl_1.Text Then
                COl_4.Text = ""
            End If
            If COl_5.Text = COl_1.Text Then
                COl_5.Text = ""
            End If
            If COl_6.Text = COl_1.Text Then
                COl_6.Text = ""
            End If
            If COl_7.Text = COl_1.Text Then
                COl_7.Text = ""
            End If
        End If

    End Sub

    Private Sub COl_2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles COl_2.SelectedIndexChanged
        Dim dat As String = Application.StartupPath & "\config.ini"
        ModuleMain.WriteINI("setup_jg", "col2", COl_2.Text, dat)
        If COl_2.Text <> "" Then
            If COl_1.Text = COl_2.Text Then
                COl_1.Text = ""
            End If
            If COl_3.Text = COl_2.Text Then
                COl_3.Text = ""
            End If
            If COl_4.Text = COl_2.Text Then
                COl_4.Text = ""
            End If
            If COl_5.Text = COl_2.Text Then
                COl_5.Text = ""
            End If
            If COl_6.Text = COl_2.Text Then
                COl_6.Text = ""
            End If
            If COl_7.Text = COl_2.Text Then
                COl_7.Text = ""
            End If
        End If

    End Sub

    Private Sub COl_3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles COl_3.SelectedIndexChanged
        Dim dat As String = Application.StartupPath & "\config.ini"
        ModuleMain.WriteINI("setup_jg", "col3", COl_3.Text, dat)
        If COl_3.Text <> "" Then
            If COl_1.Text = COl_3.Text Then
                COl_1.Text = ""
            End If
            If COl_2.Text = COl_3.Text Then
                COl_2.Text = ""
            End If
            If COl_4.Text = COl_3.Text Then
                COl_4.Text = ""
            End If
            If COl_5.Text = COl_3.Text Then
                COl_5.Text = ""
            End If
            If COl_6.Text = COl_3.Text Then
                COl_6.Text = ""
            End If
            If COl_7.Text = COl_3.Text Then
                COl_7.Text = ""
            End If
        End If

    End Sub

    Private Sub COl_4_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles COl_4.SelectedIndexChanged
        Dim dat As String = Application.StartupPath & "\config.ini"
        ModuleMain.WriteINI("setup_jg", "col4", COl_4.Text, dat)
        If COl_4.Text <> "" Then
            If COl_1.Text = COl_4.Text Then
                COl_1.Text = ""
            End If
            If COl_2.Text = COl_4.Text Then
                COl_2.Text = ""
            End If
            If COl_3.Text = COl_4.Text Then
                COl_3.Text = ""
            End If
            If COl_5.Text = COl_4.Text Then
                COl_5.Text = ""
            End If
            If COl_6.Text = COl_4.Text Then
                COl_6.Text = ""
            End If
            If COl_7.Text = COl_4.Text Then
                COl_7.Text = ""
            End If
        End If
    End Sub

    Private Sub COl_5_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles COl_5.SelectedIndexChanged
        Dim dat As String = Application.StartupPath & "\config.ini"
        ModuleMain.WriteINI("setup_jg", "col5", COl_5.Text, dat)
        If COl_5.Text <> "" Then
            If COl_1.Text = COl_5.Text Then
                COl_1.Text = ""
            End If
            If COl_2.Text = COl_5.Text Then
                COl_2.Text = ""
            End If
            If COl_3.Text = COl_5.Text Then
                COl_3.Text = ""
            End If
            If COl_4.Text = COl_5.Text Then
                COl_4.Text = ""
            End If
            If COl_6.Text = COl_5.Text Then
                COl_6.Text = ""
            End If
            If COl_7.Text = COl_5.Text Then
                COl_7.Text = ""
            End If
        End If

    End Sub

    Private Sub COl_6_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles COl_6.SelectedIndexChanged
        Dim dat As String = Application.StartupPath & "\config.ini"
        ModuleMain.WriteINI("setup_jg", "col6", COl_6.Text, dat)
        If COl_6.Text <> "" Then
            If COl_1.Text = COl_6.Text Then
                COl_1.Text = ""
            End If
            If COl_2.Text = COl_6.Text Then
                COl_2.Text = ""
            End If
            If COl_3.Text = COl_6.Text Then
                COl_3.Text = ""
            End If
            If COl_4.Text = COl_6.Text Then
                COl_4.Text = ""
            End If
            If COl_5.Text = COl_6.Text Then
                COl_5.Text = ""
            End If
            If COl_7.Text = COl_6.Text Then
                COl_7.Text = ""
            End If
        End If

    End Sub

    Private Sub COl_7_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles COl_7.SelectedIndexChanged
        Dim dat As String = Application.StartupPath & "\config.ini"
        ModuleMain.WriteINI("setup_jg", "col7", COl_7.Text, dat)
        If COl_7.Text <> "" Then
            If COl_1.Text = COl_7.Text Then
                COl_1.Text = ""
            End If
            If COl_2.Text = COl_7.Text Then
                COl_2.Text = ""
            End If
            If COl_3.Text = COl_7.Text Then
                COl_3.Text = ""
            End If
            If COl_4.Text = COl_7.Text Then
                COl_4.Text = ""
            End If
            If COl_5.Text = COl_7.Text Then
                COl_5.Text = ""
            End If
            If COl_6.Text = COl_7.Text Then
                COl_6.Text = ""
            End If
        End If

    End Sub
    ''' <summary>
    ''' GetEncoding opens the file only for reading, asks Get_Encoding to guess its text encoding
    ''' from the leading bytes, and then closes the stream.
    ''' </summary>
    Public Shared Function GetEncoding(ByVal fileName As String) As System.Text.Encoding
        Dim fs As New FileStream(fileName, FileMode.Open, FileAccess.Read)
        GetEncoding = Get_Encoding(fs)
        fs.Close()
    End Function

    ''' <summary>
    ''' The guess tests only the first one or two bytes. Any first byte below &amp;HE7 means the
    ''' system default code page. FE FF means big-endian UTF-16 and FF FE means little-endian
    ''' UTF-16. Anything else from &amp;HE7 upward means UTF-8; for example, the UTF-8 mark EF BB BF
    ''' falls into this last case.
    ''' </summary>
    Private Shared Function Get_Encoding(ByVal fs As FileStream) As System.Text.Encoding
        Dim br As New BinaryReader(fs, System.Text.Encoding.Default)
        ' The file must hold at least one byte, and two if the first byte is &HE7 or above,
        ' because bom(0) and bom(1) are indexed without a length check.
        Dim bom As [Byte]() = br.ReadBytes(3)
        br.Close()
        If bom(0) < &HE7 Then
            Return Encoding.Default
        Else
            If bom(0) = &HFE AndAlso bom(1) = &HFF Then
                Return System.Text.Encoding.BigEndianUnicode
            Else
                If bom(0) = &HFF AndAlso bom(1) = &HFE Then
                    Return Encoding.Unicode
                Else
                    Return Encoding.UTF8
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' The dialog's starting folder is whatever the WriteINI call returns for the def_path key,
    ''' with FileDBPath passed as the value.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim dat As String = Application.StartupPath & "\config.ini"
        Dim ofd As OpenFileDialog
        Dim initPath As String
        Dim ok As DialogResult
        initPath = WriteINI("setup_jg", "def_path", FileDBPath, dat)
        ofd = New OpenFileDialog()
        ofd.Title = "选择要导入的文本文件"
        ofd.InitialDirectory = initPath
        ofd.Filter = "文本文件都是文件(*.txt)|*.txt"
        ok = ofd.ShowDialog(Me)

        ' The grid is emptied before the result is checked, so cancelling the dialog also leaves
        ' no data rows.
        Grid1.Rows = 1
        ' The path is stored only after a successful pick, so Button2 keeps reloading the previous
        ' file when the dialog is cancelled.
        If ofd.FileName <> "" And ok = DialogResult.OK Then
            openTxtFile = ofd.FileName
            ReadTxt(openTxtFile)
        End If
    End Sub


    ''' <summary>
    ''' ReadTxt reads the file line by line. Header lines are used only to find All_fz. Data lines
    ''' from cx_start_line onward become grid rows, each cut to at most 8 fields.
    ''' </summary>
    Private Sub ReadTxt(ByVal file As String)
        Dim dat As String = Application.StartupPath & "\config.ini"
        Dim val_start As Integer
        val_start = GetINI("setup_jg", "cx_start_line", 7, dat)
        Dim line_num As Integer
        Dim GETcod As Encoding
        Dim Fname, str As String
        Fname = System.IO.Path.GetFileName(file)
        Label5.Text = "检查单位模糊度:" & Fname
        GETcod = GetEncoding(file)


        Dim sr As StreamReader = New StreamReader(file, GETcod)
        All_fz = ""
        While sr.Peek() > 0
            str = sr.ReadLine()
            line_num += 1

            ' Each header line is tried only until a team code is found. Once All_fz is set, the
            ' remaining header lines match neither branch and are skipped.
            If line_num < val_start And All_fz = "" Then
                All_fz = Get_fz(str)
                If All_fz <> "" Then
                    Label4.Text = All_fz
                ElseIf Get_fz(Fname.Replace(".txt", "")) <> "" Then
                    All_fz = Get_fz(Fname.Replace(".txt", ""))
                    Label4.Text = All_fz
                ElseIf line_num + 1 >= val_start Then
                    Label4.Text = "无法确定单位"
                    Exit Sub
                End If


            ElseIf line_num >= val_start Then
                ' Lines containing 作弊警告 are left out of the grid.
                If InStr(str, "作弊警告") < 1 Then
                    ' "*" is treated as a field separator, the same as whitespace. An empty line
                    ' becomes "#", so it still adds a grid row with empty cells.
                    str = str.Replace("*", "#")
                    If Strings.Left(str, 1) = "" Then
                        str = "#" & str
                    End If

                    Dim strs As String
                    Dim retstr As String
                    ' Each run of whitespace becomes one "#". For example, "  1   A" becomes
                    ' "#1#A" and splits into "", "1", "A", so leading blanks produce an empty
                    ' first field.
                    strs = System.Text.RegularExpressions.Regex.Replace(str, "(\s+)", "#")
                    Dim StrArr() As String = strs.Split("#"c)
                    retstr = ""
                    For i As Integer = 0 To UBound(StrArr)
                        ' Only fields 0 to 7 are kept, matching the 8 grid columns. They are
                        ' joined with tabs because AddItem is given tab-separated text.
                        If i < 8 Then
                            retstr = retstr & StrArr(i) & vbTab
                        End If
                    Next
                    Grid1.AddItem(retstr, True)
                End If
            End If

        End While
    End Sub
    ''' <summary>
    ''' Get_fz turns a header line into a team code. It strips known words and the form's names, and
    ''' if a number remains, it prefixes that number with the part of the C单位名称表 ID before "_".
    ''' Non-numeric lines return "".
    ''' </summary>
    Private Function Get_fz(ByVal line As String) As String
        Dim str As String
        Dim ff As String
        Dim f_head As String
        Dim da As OleDb.OleDbDataAdapter
        Dim ac As OleDb.OleDbConnection
        Dim ds As DataSet
        Dim sel As String
        Dim ac_rows As Integer
        ' In this branch, the text after the first "赛" is used, so the line must contain "赛" or
        ' sArray(1) does not exist.
        If InStr(line, "总名次") > 0 Then
            Dim sArray() As String = line.Split("赛"c)
            str = sArray(1).Replace("母", "") ' 删除　
            str = str.Replace("次", "") ' 删除　
        Else
            ' Otherwise the form's own G_name, I_name and I_type are removed. For example, a line
            ' made of G_name, "3" and I_name leaves "3".
            str = line.Replace(Me.G_name, "")
            str = str.Replace(Me.I_name, "")
            str = str.Replace(Me.I_type, "")
            str = str.Replace("母", "") ' 删除　
            str = str.Replace("次", "") ' 删除　
        End If

        If IsNumeric(str) Then
            ac = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ModuleMain.OpenFileName)
            ds = New DataSet
            ac.Open()
            sel = "select ID as 单位 from C单位名称表 where 姓名='" & Me.G_name & "' and 项目名称='" & Replace(Me.I_name, "'", "''") & "' and 组别='" & Replace(Me.I_type, "'", "''") & "'"
            ds.Clear()
            da = New OleDb.OleDbDataAdapter(sel, ac)
            da.Fill(ds, "报名名称")
            ac_rows = ds.Tables("报名名称").Rows.Count
            If ac_rows > 0 Then
                Dim f_name As String
                ' Only the first matching row's ID is used, and only its text before the first "_"
                ' forms the prefix.
                f_name = ds.Tables("报名名称").Rows(0).Item("单位")
                If InStr(f_name, "_") > 0 Then
                    Dim sArray() As String = f_name.Split("_"c)
                    f_head = sArray(0)
                Else
                    f_head = f_name
                End If
                Dim i As Integer
                ff = str


                ' The number is left-padded with zeros up to the prefix's length. For prefix "A12"
                ' (3 characters) and number "5", the loop runs for i = 1 and 2, giving "005" and
                ' the result "A12_005". A number as long as the prefix or longer gets no padding.
                For i = str.Length To f_head.Length - 1
                    ff = "0" & ff
                Next i
                ff = f_head & "_" & ff
            End If
            ' When no ID row is found, ff stays Nothing. VB string comparison treats Nothing as
            ' equal to "", so callers see this as no code found.
            ac.Close()
        Else
            ff = ""
        End If
        Return ff
    End Function

    ''' <summary>
    ''' The new start line is saved at once, but it only takes effect on the next ReadTxt call, for
    ''' example through Button2.
    ''' </summary>
    Private Sub Startline_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Startline.ValueChanged
        Dim dat As String = Application.StartupPath & "\config.ini"
        ModuleMain.WriteINI("setup_jg", "cx_start_line", Startline.Value, dat)
    End Sub

    ''' <summary>
    ''' Button2 reloads the last file, so a changed start line can be applied without picking the
    ''' file again.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If openTxtFile <> "" Then
            Grid1.Rows = 1
            ReadTxt(openTxtFile)
        End If
    End Sub
End Class
End Namespace
