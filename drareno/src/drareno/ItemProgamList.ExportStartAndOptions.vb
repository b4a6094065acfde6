' Exports an item list using options chosen on this form. OK_Button_Click checks the schedule when
' schedule order is chosen, then runs toexcel on a separate STA thread. toexcel copies control
' values into class-level fields and writes them to sysconfig.ini. It then asks for a target file,
' deletes any existing file of that name, and calls makeExcel or makeword depending on the
' extension. The CheckedChanged handlers keep related options consistent, and Get_sex_AuNum counts
' athlete rows that match a group, unit and sex.
Option Strict Off
Option Explicit On

Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports System.Data
Imports System.Data.OleDb
Imports System.management
Imports System.io
Imports Aspose.Cells


Namespace drareno
Partial Public Class ItemProgamList
    Inherits System.Windows.Forms.Form

    Private Const Notitle As String = "提示"
    Private Const Message_Nulldatetime As String = "比赛日程中有项目没有日期或时间，不能按日程顺序导出！"
    ''' <summary>
    ''' Holds the connection-string prefix; Get_sex_AuNum appends OpenFileName to it to point at the
    ''' database file.
    ''' </summary>
    Private NotInheritable Class cosrt
        Public Const DBtype As String = ConnStr1
    End Class

    ''' <summary>
    ''' Returns how many rows of 运动员 match all three values at once. For example, if two athletes
    ''' share the group, unit and sex given, it returns 2. A Nothing argument is passed as an empty
    ''' string.
    ''' </summary>
    Private Function Get_sex_AuNum(ByVal groupname As String, ByVal unitname As String, ByVal sex As String) As Integer

        Dim connstring2 As String = cosrt.DBtype + OpenFileName
        Dim conn2 As OleDbConnection = New OleDbConnection(connstring2)

        Dim verifysql As String

        Dim da As OleDbDataAdapter
        Dim ds As New DataSet

        verifysql = "SELECT * FROM 运动员 WHERE  团体=? AND 单位=? AND 性别=?"
        da = New OleDbDataAdapter(verifysql, conn2)
        ' OleDb binds "?" placeholders by position, not by name, so these three calls must stay in
        ' the same order as 团体, 单位, 性别 in the SQL.
        da.SelectCommand.Parameters.AddWithValue("@groupname", If(groupname, ""))
        da.SelectCommand.Parameters.AddWithValue("@unitname", If(unitname, ""))
        da.SelectCommand.Parameters.AddWithValue("@sex", If(sex, ""))
        da.Fill(ds, "temptable")
        Get_sex_AuNum = ds.Tables("temptable").Rows.Count

        ds = Nothing
        da = Nothing
        ' Fill opens the connection itself when it is closed and closes it again afterwards, so
        ' the connection is already closed here.
        conn2.Close()

    End Function


    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        ' VB's And does not short-circuit, so hasNullDateTime is called even when RadioButton4 is
        ' unchecked.
        If RadioButton4.Checked = True And hasNullDateTime() Then
            MsgBox(Message_Nulldatetime, MsgBoxStyle.Information, Notitle)
        Else
            ' The export runs off the UI thread. The thread is set to STA because toexcel shows a
            ' SaveFileDialog, which needs an STA thread. Turning off the cross-thread check lets
            ' toexcel use this form's controls directly.
            CheckForIllegalCrossThreadCalls = False
            t = New System.Threading.Thread(AddressOf toexcel)
            t.SetApartmentState(System.Threading.ApartmentState.STA)
            t.Start()
        End If


    End Sub

    Private Sub toexcel()
        OK_Button.Hide()
        ' These fields hold the current settings for the export. The same values are saved to
        ' sysconfig.ini below.
        HeadFontSize = Convert.ToInt32(NumericUpDown1.Value)
        BodyFontSize = Convert.ToInt32(NumericUpDown2.Value)
        TitleFontsize = Convert.ToInt32(NumericUpDown5.Value)
        isbold = CheckBox9.Checked

        NumRNumber = Convert.ToInt32(NumericUpDown3.Value)
        ListRNumber = Convert.ToInt32(NumericUpDown4.Value)

        HeadFont = ComboBox1.Text
        TitleFont = ComboBox2.Text
        BodyFont = ComboBox3.Text

        ItemANum = CheckBox3.Checked
        ItemAname = CheckBox4.Checked
        ItemAUnit = CheckBox5.Checked

        mnutitle = BLeaderPhone.Checked
        ItemAnum_nam = CheckBoxNN.Checked


        ' Every option is saved under the section 用户参数 in sysconfig.ini in the application's
        ' startup folder, one key per setting.
        Dim inifile As String = Application.StartupPath + "\sysconfig.ini"
        Dim output_files_length As String


        ProgressBar1.Visible = False
        Label14.Visible = False
        WriteINI("用户参数", "Head_FontSize", HeadFontSize, inifile)
        WriteINI("用户参数", "Text_FontSize", BodyFontSize, inifile)
        WriteINI("用户参数", "Title_FontSize", TitleFontsize, inifile)
        WriteINI("用户参数", "ListRNumber", ListRNumber, inifile)
        WriteINI("用户参数", "NumRNumber", NumRNumber, inifile)
        WriteINI("用户参数", "isbold", isbold, inifile)
        WriteINI("用户参数", "HeadFont", HeadFont, inifile)
        WriteINI("用户参数", "TitleFont", TitleFont, inifile)

        WriteINI("用户参数", "TextFont", BodyFont, inifile)
        WriteINI("用户参数", "ItemANum", ItemANum, inifile)
        WriteINI("用户参数", "ItemAName", ItemAname, inifile)
        WriteINI("用户参数", "ItemAUnit", ItemAUnit, inifile)
        WriteINI("用户参数", "mnutitle", mnutitle, inifile)
        WriteINI("用户参数", "ItemAnum_nam", ItemAnum_nam, inifile)
        WriteINI("用户参数", "SexItem", CheckBoxSex.Checked, inifile)
        WriteINI("用户参数", "ItemTypeOut", CheckItemList.Checked, inifile)
        WriteINI("用户参数", "SexItempar", RadioStyle1.Checked, inifile)
        WriteINI("用户参数", "SexItempar2", RadioStyle2.Checked, inifile)
        WriteINI("用户参数", "SexItempar3", RadioStyle3.Checked, inifile)
        WriteINI("用户参数", "RadioButton3", RadioButton3.Checked, inifile)
        WriteINI("用户参数", "RadioButton4", RadioButton4.Checked, inifile)
        WriteINI("用户参数", "BLeader", BLeader.Checked, inifile)
        WriteINI("用户参数", "BLeaderPhone", BLeaderPhone.Checked, inifile)
        WriteINI("用户参数", "BCoach", BCoach.Checked, inifile)
        WriteINI("用户参数", "BSafety", BSafety.Checked, inifile)
        WriteINI("用户参数", "BSort", BSort.Text, inifile)


        Dim SfD_open As New SaveFileDialog
        Dim r As DialogResult
        SfD_open.Title = "请选择目标文件"
        SfD_open.InitialDirectory = FileDBPath
        SfD_open.FileName = Sportifo + "生成清单"
        SfD_open.Filter = "excel工作表(*.xls)|*.xls|word文件(*.doc)|*.doc"
        r = SfD_open.ShowDialog(Me)
        ' A cancelled dialog and an empty file name are handled the same way: nothing is exported
        ' and OK_Button is shown again.
        If SfD_open.FileName <> "" And r = DialogResult.OK Then

            OutPut_Files = SfD_open.FileName
            RichTextBox1.Text = "生成" + SfD_open.FileName + "中"
            ' This takes the file extension as the file type, e.g. "list.doc" gives ".doc".
            ' Anything other than ".xls" or ".xlsx" goes to makeword.
            output_files_length = Path.GetExtension(OutPut_Files)
            RichTextBox1.AppendText("需导出的文件类型:" + output_files_length + "中")
            ' An existing target file is deleted before generation. If the delete throws, the form
            ' goes back to the options view and the thread ends.
            If File.Exists(OutPut_Files) Then
                Try
                    Kill(OutPut_Files)
                Catch ex As Exception
                    MsgBox("无法生成文件", MsgBoxStyle.Critical, Notitle)
                    RichTextBox1.AppendText("无法生成文件")
                    OK_Button.Show()
                    Panel3.Hide()
                    Panel5.Show()
                    ButtonBack.Hide()
                    ProgressBar1.Visible = False
                    Label14.Visible = False
                    t.Abort()
                    Exit Sub
                End Try
            End If

            ' Panel3 (progress/log) replaces Panel5 (options) while the file is produced.
            ' ButtonBack_Click switches them back.
            Me.Panel3.Show()
            Me.Panel5.Hide()

            ' The comparison is case-sensitive, so "LIST.XLS" gives ".XLS" and goes to makeword.
            If (output_files_length = ".xls" Or output_files_length = ".xlsx") Then
                makeExcel()
            Else
                makeword()
            End If
            ButtonBack.Show()
        Else
            OK_Button.Show()
            Me.ButtonBack.Hide()
        End If
        ProgressBar1.Visible = False
        Label14.Visible = False
        ' toexcel runs on t, so this call ends the current thread itself.
        t.Abort()

    End Sub


    ''' <summary>
    ''' PanelNum is usable only while CheckBox6 is checked.
    ''' </summary>
    Private Sub CheckBox6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox6.CheckedChanged
        If CheckBox6.Checked = True Then
            PanelNum.Enabled = True
        Else
            PanelNum.Enabled = False

        End If
    End Sub

    ''' <summary>
    ''' PanelItem is usable only while CheckBox7 is checked.
    ''' </summary>
    Private Sub CheckBox7_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox7.CheckedChanged
        If CheckBox7.Checked = True Then
            PanelItem.Enabled = True
        Else
            PanelItem.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' CheckBox3 and CheckBox4 exclude CheckBoxNN. Checking either one clears CheckBoxNN and makes
    ''' RadioStyle3 selectable again.
    ''' </summary>
    Private Sub CheckBox3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox3.CheckedChanged
        If CheckBox3.Checked = True Then
            CheckBoxNN.Checked = False
            RadioStyle3.Enabled = True
        End If
    End Sub

    Private Sub CheckBox4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox4.CheckedChanged
        If CheckBox4.Checked = True Then
            CheckBoxNN.Checked = False
            RadioStyle3.Enabled = True
        End If


    End Sub

    ''' <summary>
    ''' Checking CheckBoxNN clears CheckBox3 and CheckBox4, disables RadioStyle3 and falls back to
    ''' RadioStyle1. This means the two kinds of option are never chosen together.
    ''' </summary>
    Private Sub CheckBoxNN_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxNN.CheckedChanged
        If CheckBoxNN.Checked = True Then
            CheckBox3.Checked = False
            CheckBox4.Checked = False
            RadioStyle3.Enabled = False
            RadioStyle3.Checked = False
            RadioStyle1.Checked = True
        Else
            RadioStyle3.Enabled = True

        End If

    End Sub


    ''' <summary>
    ''' Returns from the generation view to the options view so another export can be started.
    ''' </summary>
    Private Sub ButtonBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBack.Click
        OK_Button.Show()
        Panel3.Hide()
        Panel5.Show()
        ButtonBack.Hide()
    End Sub


    ''' <summary>
    ''' The BSort choice applies only when CheckBoxSex is checked, so it is disabled otherwise.
    ''' </summary>
    Private Sub CheckBoxSex_CheckedChanged(ByVal sender As System.Object, ByVal e As EventArgs) Handles CheckBoxSex.CheckedChanged
        If CheckBoxSex.Checked = True Then
            BSort.Enabled = True
        Else
            BSort.Enabled = False
        End If

    End Sub

End Class
End Namespace
