' Saves the options dialog's controls into Profile.ini in the application's startup folder, then
' reads a set of keys back into shared program-wide variables so the running program picks up the
' new values. Writing comes first and reading second, so each variable reflects what the file
' holds after the save, including keys this handler leaves untouched. Afterwards it creates the
' configured folders and closes the dialog with an OK result.
Namespace drareno
Partial Public Class optionForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Three buttons share this handler, so each of them saves, reloads and closes in the same way.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click, Button1.Click, Button7.Click
        Dim f2, f3 As String
        Try


            ' The path is built from the executable's folder rather than the current directory, so
            ' the file's location does not depend on how the program was started.
            Dim iniFile As String = Application.StartupPath & "\Profile.ini"
            WriteINI("系统设置", "开机欢迎", CheckBoxWelcome.Checked, iniFile)
            WriteINI("系统设置", "计时间隔", numTimeJG.Value, iniFile)

            ' MaxRFiles is set straight from the control rather than reread from the file;
            ' Convert.ToInt32 rounds the Decimal value to the nearest integer, with halves going
            ' to the even number, so 2.5 becomes 2.
            MaxRFiles = Convert.ToInt32(NumericUpDown1.Value)
            WriteINI("存储路径", "当前值", NumericUpDown1.Value, iniFile)

            If Etime.Checked Then
                WriteINI("系统设置", "显示时间", "开", iniFile)
            Else
                WriteINI("系统设置", "显示时间", "关", iniFile)
            End If
            If AutoUnitCourse.Checked Then
                WriteINI("系统设置", "项目联动", "开", iniFile)
            Else
                WriteINI("系统设置", "项目联动", "关", iniFile)
            End If
            If Can_Check_Num.Checked Then
                WriteINI("系统设置", "显示号码", "开", iniFile)
            Else
                WriteINI("系统设置", "显示号码", "关", iniFile)
            End If

            If Check_CanTest.Checked Then
                WriteINI("系统设置", "分项测量", "开", iniFile)
            Else
                WriteINI("系统设置", "分项测量", "关", iniFile)
            End If

            If OtherPX.Checked Then
                WriteINI("系统设置", "转化排序", "开", iniFile)
            Else
                WriteINI("系统设置", "转化排序", "关", iniFile)
            End If

            If ChecK_setPart.Checked Then

                WriteINI("系统设置", "8组分组", "开", iniFile)
            Else
                WriteINI("系统设置", "8组分组", "关", iniFile)
            End If
            ' Only the two exact texts map to their own stored values; any other text, including
            ' an empty one, is stored as the basic mode.
            If js_mode.Text = "按管理设置" Then
                WriteINI("系统设置", "计时模式", "管理编号", iniFile)
            ElseIf js_mode.Text = "按站点设定" Then
                WriteINI("系统设置", "计时模式", "站点", iniFile)
            Else
                WriteINI("系统设置", "计时模式", "基本", iniFile)
            End If


            If RadioButtonFZ.Checked Then
                WriteINI("系统设置", "计分方式", "站点", iniFile)
            Else
                WriteINI("系统设置", "计分方式", "基本", iniFile)
            End If

            ' A blank entry writes nothing, so the key keeps its earlier value; the reread below
            ' falls back to its default only when the key has never been written.
            If Not Record_Type.Text.Trim = "" Then
                WriteINI("系统设置", "记录标识", Record_Type.Text.Trim, iniFile)
            End If
            If Con_JYLQ.Checked Then
                WriteINI("系统设置", "记录连贯", "开", iniFile)
            Else
                WriteINI("系统设置", "记录连贯", "关", iniFile)
            End If
            If Net_ResultTo.Checked Then
                WriteINI("系统设置", "网络传输", "非传输", iniFile)
            Else
                WriteINI("系统设置", "网络传输", "关", iniFile)
            End If
            If HmsSet.Checked Then
                WriteINI("系统设置", "时间类型", "非传输", iniFile)
            Else
                WriteINI("系统设置", "时间类型", "关", iniFile)
            End If
            WriteINI("系统设置", "创建升级", Promotion1.Text, iniFile)
            WriteINI("系统设置", "选择升级", Promotion2.Text, iniFile)
            WriteINI("系统设置", "升级条件", Promotion3.Text, iniFile)
            WriteINI("系统设置", "第一名", Promotion_num1.Value, iniFile)
            WriteINI("系统设置", "第二名", Promotion_num2.Value, iniFile)
            WriteINI("系统设置", "第三名", Promotion_num3.Value, iniFile)

            If RadioButtonT.Checked = True Then
                WriteINI("存储路径", "选择模式", "开", iniFile)
            Else
                WriteINI("存储路径", "选择模式", "关", iniFile)
            End If
            If new_mode.Checked = True Then
                WriteINI("存储路径", "按钮模式", "开", iniFile)
            Else
                WriteINI("存储路径", "按钮模式", "关", iniFile)
            End If
            If RadioButtonFF.Checked = True Then
                WriteINI("存储路径", "自动备份", "开", iniFile)
            Else
                WriteINI("存储路径", "自动备份", "关", iniFile)
            End If

            ' Empty folder fields are filled in the controls themselves as well as in the file, so
            ' the dialog shows the path that was saved; the backup folder field gets no such
            ' default.
            If TextBox1.Text = "" Then
                TextBox1.Text = System.Windows.Forms.Application.LocalUserAppDataPath
            End If
            If TextBox2.Text = "" Then
                TextBox2.Text = System.Windows.Forms.Application.LocalUserAppDataPath
            End If
            If TextBox3.Text = "" Then
                TextBox3.Text = System.Windows.Forms.Application.LocalUserAppDataPath
            End If
            WriteINI("存储路径", "数据库目录", TextBox1.Text, iniFile)
            WriteINI("存储路径", "输出表目录", TextBox2.Text, iniFile)
            WriteINI("存储路径", "输入文件目录", TextBox3.Text, iniFile)
            WriteINI("存储路径", "备份文件目录", TextBox4.Text, iniFile)
            If Back_Auto.Checked = True Then
                WriteINI("存储路径", "定时备份", "非传输", iniFile)
            Else
                WriteINI("存储路径", "定时备份", "关", iniFile)
            End If
            WriteINI("系统设置", "预选等级", CheckYSDJ.Checked, iniFile)
            WriteINI("系统设置", "预选破纪录", CheckYSPJL.Checked, iniFile)
            WriteINI("系统设置", "当前记录", Nowrecordchk.Checked, iniFile)
            ' The message box is modal, so the rereads below run only after the user dismisses it.
            MsgBox("设置成功，部分功能请关闭重启软件后生效！", MsgBoxStyle.Information, "系统提示")
            ' Each read supplies a default that is used when the key is missing; comparing against
            ' the on string turns the stored switches back into Booleans.
            WelcomeStr = GetINI("系统设置", "开机欢迎", "", iniFile)
            timeJG = GetINI("系统设置", "计时间隔", 5, iniFile)
            RecordWay = GetINI("系统设置", "计分方式", "", iniFile)
            RecordType = GetINI("系统设置", "记录标识", "毫秒", iniFile)
            SYSItemName_LF = GetINI("存储路径", "自动备份", "", iniFile) = "开"
            FileDBPath = GetINI("存储路径", "数据库目录", "", iniFile)
            FileOUTEXCEL = GetINI("存储路径", "输出表目录", "", iniFile)
            FileINEXCEL = GetINI("存储路径", "输入文件目录", "", iniFile)
            FileBackPath = GetINI("存储路径", "备份文件目录", "", iniFile)
            PressYSDJ = GetINI("系统设置", "预选等级", "", iniFile)
            PressYSPJL = GetINI("系统设置", "预选破纪录", "", iniFile)
            ' A missing key defaults to on here and for the number display below, while the two
            ' switches after that default to off.
            ConJYLQ = GetINI("系统设置", "记录连贯", "开", iniFile) = "开"
            NowRecord = GetINI("系统设置", "当前记录", False, iniFile)
            Can_CheckNum = GetINI("系统设置", "显示号码", "开", iniFile) = "开"
            Can_test = GetINI("系统设置", "分项测量", "", iniFile) = "开"
            setPart = GetINI("系统设置", "8组分组", "", iniFile) = "开"
            ' Because the default equals the compared value, this flag is true when the key is
            ' absent.
            HmsSeting = GetINI("系统设置", "时间类型", "非传输", iniFile) = "非传输"
            If GetINI("存储路径", "选择模式", "", iniFile) = "开" Then
                ProUnitItemNEW = True
            Else
                ProUnitItemNEW = False
            End If

            f2 = GetINI("系统设置", "系统密码", "", iniFile)
            f3 = GetINI("系统设置", "密码参数", "", iniFile)


        Catch ex As Exception
            ' Any failure while writing or rereading lands here and skips the remaining writes and
            ' reads, so the file and the shared variables may be only partly updated.
            MsgBox("请检查接口设置对话框选择！", MsgBoxStyle.Information, "系统提示")
        End Try
        ' This block runs even if the block above failed, so it may use the earlier global paths.
        ' FileBackPath is reread with the other folder paths above.
        Try
            ' The folders are created in turn; an exception stops the ones after it.
            makedir(FileDBPath)
            makedir(FileOUTEXCEL)
            makedir(FileINEXCEL)
            makedir(FileBackPath)
        Catch ex As Exception
            MsgBox("文件路径设置不正确！", MsgBoxStyle.Information, "系统提示")
        End Try
        ' The dialog reports OK even if either block above failed.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
End Namespace
