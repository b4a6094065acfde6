' On form load, reads settings from the Profile.ini file beside the executable and shows them in
' the option form's controls. Values are first stored in class-level fields such as timeJG,
' RecordWay and the directory paths. They are then copied into check boxes, radio buttons, text
' boxes and numeric controls. Switch-like settings become booleans by comparing the stored text
' with a marker string, so the default given in each call decides the state when a key is missing.
Namespace drareno
Partial Public Class optionForm
    Inherits System.Windows.Forms.Form

    Private Sub optionForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Built from Application.StartupPath, so the settings are read relative to the program's
        ' folder, not the current working directory.
        Dim fileParteINI As String = Application.StartupPath & "\Profile.ini"

        '@ 获取一些配置.
        WelcomeStr = GetINI("系统设置", "开机欢迎", True, fileParteINI)
        timeJG = GetINI("系统设置", "计时间隔", 5, fileParteINI)
        RecordWay = GetINI("系统设置", "计分方式", "", fileParteINI)
        RecordType = GetINI("系统设置", "记录标识", "标准打印头的标题", fileParteINI)

        FileDBPath = GetINI("存储路径", "数据库目录", "", fileParteINI)

        ' Only an exact match with "开" yields True; with an empty default, a missing key leaves
        ' ProUnitItemNEW False.
        ProUnitItemNEW = GetINI("存储路径", "选择模式", "", fileParteINI) = "开"
        SYSItemName_LF = GetINI("存储路径", "自动备份", "", fileParteINI) = "开"
        FileOUTEXCEL = GetINI("存储路径", "输出表目录", "", fileParteINI)
        FileINEXCEL = GetINI("存储路径", "输入文件目录", "", fileParteINI)
        FileBackPath = GetINI("存储路径", "备份文件目录", "", fileParteINI)
        ' Here the default equals the compared text, so a missing key gives True; any other stored
        ' text gives False.
        BackAuto = GetINI("存储路径", "定时备份", "非传输", fileParteINI) = "非传输"

        Can_CheckNum = GetINI("系统设置", "显示号码", "开", fileParteINI) = "开"
        ConJYLQ = GetINI("系统设置", "记录连贯", "开", fileParteINI) = "开"
        Can_test = GetINI("系统设置", "分项测量", "", fileParteINI) = "开"
        setPart = GetINI("系统设置", "8组分组", "", fileParteINI) = "开"

        ' Relies on implicit conversion of WelcomeStr, whose read default is True, to Boolean.
        CheckBoxWelcome.Checked = WelcomeStr
        PressYSDJ = GetINI("系统设置", "预选等级", False, fileParteINI)
        PressYSPJL = GetINI("系统设置", "预选破纪录", False, fileParteINI)
        HmsSet.Checked = GetINI("系统设置", "时间类型", "非传输", fileParteINI) = "非传输"
        NowRecord = GetINI("系统设置", "当前记录", False, fileParteINI)
        js_paodao = GetINI("未见那些", "交道形式", 1, fileParteINI)
        Promotion1.Text = GetINI("系统设置", "创建升级", "晋级一到达成绩", fileParteINI) ' 获得默认的升级方式
        Promotion2.Text = GetINI("系统设置", "选择升级", "晋级一到达成绩", fileParteINI) ' 获得默认的升级方式
        Promotion3.Text = GetINI("系统设置", "升级条件", "晋级一到达成绩", fileParteINI) ' 获得默认的升级方式
        Promotion_num1.Value = GetINI("系统设置", "第一名", "0", fileParteINI)
        Promotion_num2.Value = GetINI("系统设置", "第二名", "0", fileParteINI)
        Promotion_num3.Value = GetINI("系统设置", "第三名", "0", fileParteINI)
        OtherPX.Checked = GetINI("系统设置", "转化排序", "", fileParteINI) = "开"


        ' Values 3 and 2 pick the special modes; any other value, including the default 1, falls
        ' to the by-lane mode and its label text.
        If js_paodao = 3 Then
            js_mode.Text = "按区间赛跑"
            Label12.Text = "晋级路数"
        ElseIf js_paodao = 2 Then
            Label12.Text = "赛道名称随机"
            js_mode.Text = "随机抽签"
        Else
            Label12.Text = "赛道名称正常"
            js_mode.Text = "按道次赛跑"


        End If


        ' Unlike HmsSet, the default is empty, so a missing key leaves Net_ResultTo unchecked.
        Dim string_Net_ResultTo As Boolean = GetINI("系统设置", "网络传输", "", fileParteINI) = "非传输"

        Net_ResultTo.Checked = string_Net_ResultTo

        CheckYSDJ.Checked = PressYSDJ
        CheckYSPJL.Checked = PressYSPJL
        Nowrecordchk.Checked = NowRecord
        MaxRFiles = GetINI("存储路径", "当前值", "0", fileParteINI)
        numTimeJG.Text = timeJG
        ' MaxRFiles defaults to "0"; NumericUpDown raises ArgumentOutOfRangeException if the value
        ' lies outside its Minimum and Maximum.
        NumericUpDown1.Value = MaxRFiles

        Dim str_new_mode As Boolean = GetINI("存储路径", "按钮模式", "开", fileParteINI) = "开"
        Select Case str_new_mode
            Case True : new_mode.Checked = True
            Case Else : new_mode.Checked = False
        End Select


        Dim str_EtimeChk As Boolean = GetINI("系统设置", "显示时间", "", fileParteINI) = "开"
        Select Case str_EtimeChk
            Case True : Etime.Checked = True
            Case Else : Etime.Checked = False
        End Select

        ' Only "分组" selects RadioButtonFZ; the empty default or any other text selects
        ' RadioButtonTY.
        Select Case RecordWay
            Case "分组" : RadioButtonFZ.Checked = True
            Case Else : RadioButtonTY.Checked = True
        End Select
        Record_Type.Text = RecordType
        If ProUnitItemNEW Then
            RadioButtonT.Checked = True
        Else
            RadioButtonNT.Checked = True
        End If

        If SYSItemName_LF = True Then
            RadioButtonFF.Checked = True
        Else
            RadioButtonLL.Checked = True
        End If

        If ConJYLQ Then
            Con_JYLQ.Checked = True
        Else
            Con_JYLQ.Checked = False
        End If

        ' An empty path only changes what the text box shows; FileDBPath itself stays empty. The
        ' same applies to the three paths below.
        If FileDBPath = "" Then
            TextBox1.Text = Application.LocalUserAppDataPath
        Else
            TextBox1.Text = FileDBPath
        End If

        If FileOUTEXCEL = "" Then
            TextBox2.Text = Application.LocalUserAppDataPath
        Else
            TextBox2.Text = FileOUTEXCEL
        End If

        If FileINEXCEL = "" Then
            TextBox3.Text = Application.LocalUserAppDataPath
        Else
            TextBox3.Text = FileINEXCEL
        End If

        If FileBackPath = "" Then
            TextBox4.Text = Application.LocalUserAppDataPath
        Else
            TextBox4.Text = FileBackPath
        End If

        Can_Check_Num.Checked = Can_CheckNum

        Check_CanTest.Checked = Can_test
        ChecK_setPart.Checked = setPart

        Back_Auto.Checked = BackAuto


        ' The default is empty, so AutoUnitCourse is checked only when the stored text is "开".
        Dim str_auto_unit_course As Boolean = GetINI("系统设置", "项目联动", "", fileParteINI) = "开" '自动创建项目
        AutoUnitCourse.Checked = str_auto_unit_course

    End Sub
End Class
End Namespace
