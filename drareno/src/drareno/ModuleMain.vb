Imports System.Data.OleDb
Imports System.Text.RegularExpressions

Imports System.IO

Namespace drareno
''' <summary>
''' Shared state and helpers for the meet program. Public fields hold the current database path and
''' session settings. The functions run short Jet OLE DB queries, read and write INI files, build
''' "#"-joined name lists, draw lane orders and turn results into grades and points. Most query
''' helpers open their own connection on OpenFileName, fill a DataSet, read the first row and close
''' again. Once OpenFileName is set, they can therefore be called in any order.
''' </summary>
Module ModuleMain
    Public WebOK As Boolean = False

    Public HardCode As String = ""

    Public timeJG As Integer
    Public autocourse As Boolean
    Public NT888 As Boolean = True
    Public MaxRFiles As Integer

    Public LastSelect, LastNum1, LastNum2, LastNum3, LastNum4 As String
    Public form_process_opened As Boolean
    Public errproess As Boolean = False

    Public PressYSPJL, PressYSDJ As Boolean

    Public oldfilename As String
    Public Can_test As Boolean

    Public setPart As Boolean

    ''' <summary>
    ''' OpenFileName is the path of the current meet database. Every query helper below that takes
    ''' no file argument builds its connection string from it, so it must point to an existing .mdb
    ''' before any of them runs.
    ''' </summary>
    Public OpenFileName, NowTable As String
    Public Sportifo As String = "体育比赛电脑管理系统"
    Public RegUnit As String = "示例单位"
    Public SportCD, SportPD, SportWD, SportJFFS, RegUsername, RegUserCode As String
    Public InputPass As String = ""
    Public WelcomeStr As Boolean = True
    Public ProUnitItem As Boolean = True
    Public ProUnitItemNEW As Boolean = True
    Public RecordWay, RecordType, FileDBPath, FileINEXCEL, FileOUTEXCEL As String

    Public FileBackPath As String
    Public BackAuto As Boolean
    Public FindR As Integer = 0
    Public FindC As Integer = 0
    Public FindTR As Integer = 0
    Public FindTC As Integer = 0

    Public GroupName As String = ""
    Public ItemName As String = ""
    Public ItemSequence As String = ""
    Public ItemType As String = ""
    Public ItemPXFS As String = ""
    Public ItemLQMC As Integer = 6
    Public ItemSC As String = ""
    Public ItemSJGS As String = ""
    Public ItemFenZ As String = ""
    Public ItemRecord As String = ""
    Public ItemRecordJB As String = ""
    Public ItemRecordFS As String = ""
    Public ItemRecordZB As String = ""

    '公共数据定义
    Public isAllItem As Boolean
    Public AllItem_Name As String
    ''' <summary>
    ''' Decides how a sex word joins a group name that has no sex marker. True puts the word in
    ''' front of the whole name. False replaces the last character with the sex word plus "组".
    ''' getsexgroup and the group-list builders read it.
    ''' </summary>
    Public ItemName_LF As Boolean
    Public SYSItemName_LF As Boolean
    Public Sport_Type As String
    Public PanSH As Long
    Public oldhelp As String
    Public ItemJSlist As String
    Public ProessMode As Boolean = True
    Public Can_CheckNum As Boolean
    Public NowRecord As Boolean

    ''' <summary>
    ''' Selects the draw in JSPaoDao. 3 shuffles the pairs (1,n) and (2,n-1) and puts the shuffled
    ''' middle first. 2 shuffles the pairs (1,2) and (n,n-1) when there are more than five lanes.
    ''' Any other value gives the fixed centre-out order.
    ''' </summary>
    Public js_paodao As Integer
    Public ConJYLQ As Boolean
    Public HmsSeting As Boolean
    '--------代码精简之处------------------------------
    Public All_CJGS As String = "1"
    ' 评分库（评分等级表 PESCOREGRAD 所在的库）：Dialog_CGPF 与 Dialog_ADD_GRADE 共用。
    Public Const DatabaseLocal As String = "\sports.mdb"
    ' Jet 连接串前缀（Dialog_check 以 ModuleMain.ConnStr1 引用，后接数据库文件路径）；DBdriver、Provider 及各窗体的同类常量都指向它。
    Public Const ConnStr1 As String = "provider=microsoft.jet.oledb.4.0;data source="
    Public Const DBdriver As String = ConnStr1
    ' 项目用时表（checkTimecost 补填项目用时所用的表）。
    Public Const FzglTable As String = "T_Item"
    ' Jet 连接串前缀（itemcheck.10、ItemTimecost 以 Provider 引用，后接数据库文件路径）。
    Public Const Provider As String = ConnStr1
    ' 平台地址：sports.ini [setting] sportlink，以 "/" 结尾，调用处直接接上页面名（file_download 与 Login51YDH 共用）
    Public ReadOnly Property sportlink As String
        Get
            ' sports.ini beside the executable is read on every access to this property, so edits
            ' to the file take effect without a restart. The literal is only the default returned
            ' when the key or the file is missing.
            Return GetINI("setting", "sportlink", "http://www.platform.example/", Application.StartupPath & "\sports.ini")
        End Get
    End Property

    ''' <summary>
    ''' These are the ANSI profile functions from kernel32. The rest of the module reaches them only
    ''' through GetINI and WriteINI.
    ''' </summary>
    Private Declare Function WritePrivateProfileString Lib "kernel32" Alias "WritePrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
    Private Declare Function GetPrivateProfileString Lib "kernel32" Alias "GetPrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer


    '成绩等级记录结构变量
    Public Structure MyGrade
        Public Name As String
        Public A, B As String
    End Structure

    Public Thisgrade As New MyGrade

    ''' <summary>
    ''' Opens a page in the default browser through the shell. The action "webok" goes straight to a
    ''' fixed page without credentials. Every other action needs the HWuser and Username keys from
    ''' config.ini next to the executable.
    ''' </summary>
    Public Sub goto51ydh(Optional action As String = "")
        If action = "webok" Then
            Process.Start("http://go.eventportal.example/mpp/wx_myphp/webok.php")
        Else
            Dim ysyconfig As String = Application.StartupPath & "\config.ini"

            Dim h_cxmm As String = GetINI("Config", "HWuser", "", ysyconfig)
            Dim h_username As String = GetINI("Config", "Username", "", ysyconfig)

            ' If either key is empty, the Login51YDH dialog is shown modally and both keys are
            ' read again once it closes. The URL then uses whatever the file holds at that point,
            ' which may still be empty.
            If h_cxmm = "" Or h_username = "" Then
                Dim fm As New Login51YDH
                fm.ShowDialog()
                h_cxmm = GetINI("Config", "HWuser", "", ysyconfig)
                h_username = GetINI("Config", "Username", "", ysyconfig)
            End If
            ' An empty action opens the start page. Any other action is appended as the goto
            ' parameter exactly as given, so the caller must pass text that is already valid
            ' inside a URL.
            If action = "" Then
                Process.Start("http://www.eventportal.example?hmp=1&username=" & h_cxmm & "&password=" & h_username)
            Else
                Dim GotoUrl As String = "http://www.eventportal.example?hmp=1&username=" & h_cxmm & "&password=" & h_username & "&goto=" & action

                Process.Start(GotoUrl)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns True when the result table of the current meet has no rows. The AUNumber values are
    ''' loaded only so they can be counted.
    ''' </summary>
    Public Function isnull_Result_table() As Boolean

        Dim mycont As New OleDbConnection("provider=microsoft.jet.oledb.4.0;data source=" & OpenFileName)
        Dim myDataSet As New DataSet
        mycont.Open()
        Dim mystr As String = "select AUNumber from result"
        Dim mydatacommand As New OleDbDataAdapter(mystr, mycont)
        mydatacommand.Fill(myDataSet)
        Dim kk As Integer = myDataSet.Tables(0).Rows.Count
        mycont.Close()
        mydatacommand.Dispose()
        myDataSet.Dispose()
        If kk > 0 Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Looks up an item's result-format text. It searches the item table of the meet database
    ''' first. For names containing "男子" it then tries a wildcard match in the system library
    ''' sports.mdb. It returns "" when neither finds a row.
    ''' </summary>
    Public Function Get_ItemCJGS(Item_Name As String, Group_Name As String) As String
        Dim Got_CJGS As String
        Dim mycont As New OleDbConnection("provider=microsoft.jet.oledb.4.0;data source=" & OpenFileName)
        Dim myDataSet As New DataSet


        mycont.Open()
        Dim NameInstr As String
        ' When Item_Name contains "#" + Group_Name + "#", the query matches on Name alone;
        ' otherwise it also requires groups to equal Group_Name.
        If InStr(Item_Name, "#" & Group_Name & "#") > 0 Then
            NameInstr = "select * from item where Name=?"
        Else
            NameInstr = "select * from item where Name=? and groups=?"
        End If

        Dim mydatacommand As New OleDbDataAdapter(NameInstr, mycont)
        mydatacommand.SelectCommand.Parameters.AddWithValue("@Name", Item_Name)
        ' The same test decides whether the second parameter is added. Jet binds ? markers by
        ' position, so the parameter count must match the query chosen above.
        If InStr(Item_Name, "#" & Group_Name & "#") <= 0 Then
            mydatacommand.SelectCommand.Parameters.AddWithValue("@groups", Group_Name)
        End If
        mydatacommand.Fill(myDataSet, "item")
        mycont.Close()
        Dim ii As Integer = myDataSet.Tables("item").Rows.Count
        If ii > 0 Then
            ' In the meet database the value comes from the free column. The library fallback
            ' below reads the CJGS column instead.
            Got_CJGS = myDataSet.Tables("item").Rows(0).Item("free")
            myDataSet.Clear()
        Else
            If InStr(Item_Name, "男子") > 0 Then
                Dim asex1, asex2 As String
                ' Splits around the first "男子". asex1 is the text before it and asex2 is
                ' everything after its first character. For example, "跳远男子甲组" gives "跳远" and
                ' "子甲组", so the LIKE pattern "跳远%子甲组" also matches the "女子" form of the same name.
                asex1 = Left(Item_Name, InStr(Item_Name, "男子") - 1)
                asex2 = Right(Item_Name, Len(Item_Name) - InStr(Item_Name, "男子"))
                ' Clear empties the rows but keeps the "item" table. The next Fill adds into that
                ' table, so the row count below reflects only the library query.
                myDataSet.Clear()
                ' The system library lives beside the executable, while the meet database lives at
                ' OpenFileName; the two are separate files.
                Dim SysmycontUrl As String = Application.StartupPath & "\sports.mdb"
                Dim Sysmycont As New OleDbConnection("provider=microsoft.jet.oledb.4.0;data source=" & SysmycontUrl)
                Sysmycont.Open()

                Dim sysmydatacommand As New OleDbDataAdapter("select * from item where Name like ?", Sysmycont)
                sysmydatacommand.SelectCommand.Parameters.AddWithValue("@Name", asex1 & "%" & asex2)
                sysmydatacommand.Fill(myDataSet, "item")
                Dim iii As Integer = myDataSet.Tables("item").Rows.Count
                Sysmycont.Close()
                If iii > 0 Then
                    ' With several library matches, the first row Jet returns is used, because the
                    ' query has no ORDER BY.
                    Got_CJGS = myDataSet.Tables("item").Rows(0).Item("CJGS")
                Else
                    Got_CJGS = ""
                End If
                myDataSet.Clear()
            Else
                Got_CJGS = ""
            End If
        End If
        Return Got_CJGS
    End Function
    ''' <summary>
    ''' Copies the meet database under a timestamped name when automatic backup is enabled in
    ''' CONFIG.INI. Failures inside the copy are reported in a message box instead of being thrown
    ''' to the caller.
    ''' </summary>
    Public Function Back_F(filenames As String) As Boolean
        Dim hh As String = Application.StartupPath & "\CONFIG.INI"
        FileBackPath = GetINI("Config", "filebackpath", "", hh)
        ' The INI text is converted to Boolean implicitly, so the key must hold text such as True
        ' or False. This conversion happens before the Try, so other text raises an exception
        ' here.
        BackAuto = GetINI("Config", "backauto", "True", hh)

        If BackAuto Then
            Dim path As String
            ' When no folder is configured, the copy goes to the per-user application data folder
            ' that WinForms supplies.
            If FileBackPath = "" Then
                path = Application.LocalUserAppDataPath
            Else
                path = FileBackPath
            End If
            Try

                ' makedir receives the configured folder. When that setting is empty it creates
                ' nothing, and the copy relies on the application data folder.
                makedir(FileBackPath)
                If filenames <> "" Then

                    ' The name is cut from OpenFileName at the position of the last "\" or "/"
                    ' found in filenames. It is the bare file name only when filenames is the same
                    ' path as OpenFileName.
                    Dim YesFilename As String = Mid(OpenFileName, Math.Max(InStrRev(filenames, "\"), InStrRev(filenames, "/")) + 1)
                    ' The suffix is month#day#hour#minute#second plus ".back", with no year and no
                    ' zero padding. For example, a time of 14:05:09 appears as 14#5#9.
                    Dim FileBack As String = path & "\" & YesFilename & Now.Month & "#" & Now.Day & "#" & Now.Hour & "#" & Now.Minute & "#" & Now.Second & ".back"
                    ' Two backups in the same second map to one name. The older file is deleted
                    ' first, because File.Copy without an overwrite flag throws when the target
                    ' exists.
                    If System.IO.File.Exists(FileBack) Then
                        Kill(FileBack)
                    End If
                    File.Copy(OpenFileName, FileBack)

                End If


            Catch ex As Exception
                MsgBox("自动备份错误,请手工备份，防止数据丢失。", vbCritical, "警告")
            End Try
        End If

    End Function
    ''' <summary>
    ''' Builds "yyyy-MM-dd/&lt;start&gt;" for one round. The date comes from exam.date and the start
    ''' from gzsc. It returns "" when the round is missing, when either column is null, or when
    ''' anything throws.
    ''' </summary>
    Public Function gettimestar(ByVal IName As String, ByVal group As String, ByVal sc As String) As String
        Try
            Dim mycont As New OleDbConnection("provider=microsoft.jet.oledb.4.0;data source=" & OpenFileName)
            Dim myDataSet As New DataSet
            mycont.Open()
            Dim mydatacommand As New OleDbDataAdapter("select date,gzsc from exam where itemname=? and groups=? and sc=?", mycont)
            mydatacommand.SelectCommand.Parameters.AddWithValue("@itemname", IName)
            mydatacommand.SelectCommand.Parameters.AddWithValue("@groups", group)
            mydatacommand.SelectCommand.Parameters.AddWithValue("@sc", sc)
            mydatacommand.Fill(myDataSet, "item")
            Dim ii As Integer = myDataSet.Tables("item").Rows.Count
            mycont.Close()
            If ii < 1 Then
                gettimestar = ""
            Else
                If IsDBNull(myDataSet.Tables("item").Rows(0).Item(0)) Or IsDBNull(myDataSet.Tables("item").Rows(0).Item(1)) Then
                    gettimestar = ""
                Else
                    Dim mytime As String
                    ' Only the part of gzsc before its first "/" is kept. For example,
                    ' "09:00/10:30" becomes "09:00"; a value without "/" is used whole.
                    If InStr(myDataSet.Tables("item").Rows(0).Item(1), "/") > 0 Then
                        mytime = Left(myDataSet.Tables("item").Rows(0).Item(1), InStr(myDataSet.Tables("item").Rows(0).Item(1), "/") - 1)
                    Else
                        mytime = myDataSet.Tables("item").Rows(0).Item(1)
                    End If
                    gettimestar = Format(CDate(myDataSet.Tables("item").Rows(0).Item(0)), "yyyy-MM-dd") + "/" + mytime
                End If
            End If
            'date,gzsc

        Catch ex As Exception
            gettimestar = ""
        End Try
    End Function

    ''' <summary>
    ''' Decodes the bytes as UTF-8. Invalid sequences become replacement characters rather than
    ''' raising an error.
    ''' </summary>
    Public Function ConvertByteArrayToString(ByVal byteArray As Byte()) As String
        Dim enc As System.Text.Encoding = System.Text.Encoding.UTF8
        Dim str As String = enc.GetString(byteArray)
        Return str
    End Function

    ''' <summary>
    ''' Returns the 1-based position of the first sex marker found, or 0 when none occurs. For
    ''' example, "青年男子组" returns 3. The markers are tested in the fixed order below, so a text
    ''' holding both "女子" and "男生" reports the position of "女子" even if "男生" comes first.
    ''' </summary>
    Public Function getspecialgroup(ByVal specialgroup As String) As Integer
        If InStr(specialgroup, "男子") > 0 Then
            Return InStr(specialgroup, "男子")
        ElseIf InStr(specialgroup, "女子") > 0 Then
            Return InStr(specialgroup, "女子")
        ElseIf InStr(specialgroup, "男生") > 0 Then
            Return InStr(specialgroup, "男生")
        ElseIf InStr(specialgroup, "女生") > 0 Then
            Return InStr(specialgroup, "女生")
        ElseIf InStr(specialgroup, "男性") > 0 Then
            Return InStr(specialgroup, "男性")
        ElseIf InStr(specialgroup, "女性") > 0 Then
            Return InStr(specialgroup, "女性")
        ElseIf InStr(specialgroup, "男(") > 0 Then
            ' The bracket markers are tested in half-width form here and in full-width form below;
            ' both count as markers.
            Return InStr(specialgroup, "男(")
        ElseIf InStr(specialgroup, "女(") > 0 Then
            Return InStr(specialgroup, "女(")
        ElseIf InStr(specialgroup, "男（") > 0 Then
            Return InStr(specialgroup, "男（")
        ElseIf InStr(specialgroup, "女（") > 0 Then
            Return InStr(specialgroup, "女（")
        Else
            Return 0
        End If
    End Function


    ''' <summary>
    ''' Only "男子" and "女子" are recognised. Any other text, including "男生" or "男(", yields the mixed
    ''' label "(男女)".
    ''' </summary>
    Public Function getsextem(ByVal group As String) As String
        If InStr(group, "男子") > 0 Then
            Return "(男)"
        ElseIf InStr(group, "女子") > 0 Then
            Return "(女)"
        Else
            Return "(男女)"
        End If
    End Function

    ''' <summary>
    ''' Follows the same rule as getsextem but returns the bare word, so any group without "男子" or
    ''' "女子" counts as "男女".
    ''' </summary>
    Public Function getsex(ByVal group As String) As String
        If InStr(group, "男子") > 0 Then
            Return "男子"
        ElseIf InStr(group, "女子") > 0 Then
            Return "女子"
        Else
            Return "男女"
        End If
    End Function

    ''' <summary>
    ''' Removes every occurrence of the three sex words. For example, "男子甲组" becomes "甲组", while
    ''' markers such as "男生" stay in the text.
    ''' </summary>
    Public Function getBigGroup(ByVal group As String) As String
        group = Replace(group, "男子", "")
        group = Replace(group, "女子", "")
        group = Replace(group, "男女", "")

        Return group
    End Function

    ''' <summary>
    ''' Builds the group name for one sex. With a marker at position p &gt; 1, the sex text is
    ''' inserted just before the marker, which stays in place. With the marker at position 1, the
    ''' sex text is simply prefixed. Without a marker the result depends on ItemName_LF: group "甲组"
    ''' with sex "女" gives "女甲组" when it is True and "甲女组" when it is False.
    ''' </summary>
    Public Function getsexgroup(ByVal sex As String, ByVal group As String)
        Dim AddI As Integer = getspecialgroup(group)
        If AddI > 0 Then
            If AddI = 1 Then
                Return sex & group
            Else
                Return Left(group, AddI - 1) & sex & Right(group, Len(group) - AddI + 1)
            End If

        Else
            If ItemName_LF = True Then
                Return sex & group
            Else
                Return Left(group, (Len(group) - 1)) & Trim(sex) & "组"
            End If

        End If
    End Function

    ''' <summary>
    ''' Returns a group's item names ordered by sequence, as "#a#b", with a leading "#" and no
    ''' trailing one. Null names are skipped, and "" comes back when nothing matches. The column is
    ''' bracketed because group is a reserved word in Jet SQL.
    ''' </summary>
    Public Function get_all_item(gropuname As String)
        Dim sb As String
        Dim mycont As New OleDbConnection("provider=microsoft.jet.oledb.4.0;data source=" & OpenFileName)
        Dim myDataSet As New DataSet
        mycont.Open()
        Dim mydatacommand As New OleDbDataAdapter("select name from item where [group]=? order by sequence", mycont)
        mydatacommand.SelectCommand.Parameters.AddWithValue("@group", gropuname)

        mydatacommand.Fill(myDataSet, "item")

        sb = ""
        If myDataSet.Tables("item").Rows.Count > 0 Then
            For i As Integer = 0 To myDataSet.Tables("item").Rows.Count - 1 Step 1
                If Not IsDBNull(myDataSet.Tables("item").Rows(i).Item("name")) Then
                    sb = sb + "#" & myDataSet.Tables("item").Rows(i).Item("name")
                End If
            Next
        End If
        Return sb
    End Function

    ''' <summary>
    ''' Lists the three sex variants of a group base name, each followed by "#", with one "#" in
    ''' front of the whole list. For example, "甲组" with ItemName_LF False gives "#男甲组#女甲组#男女甲组#".
    ''' When getspecialgroup finds a marker, the sex word goes before that marker instead.
    ''' </summary>
    Public Function get_full_sex_group(item As String) As String
        Dim agroup As String
        Dim item_add As Integer = getspecialgroup(item)
        agroup = "#"
        If item_add > 0 Then
            If item_add = 1 Then
                agroup += "男" & item & "#"
                agroup += "女" & item & "#"
                agroup += "男女" & item & "#"
            Else
                agroup += Left(item, item_add - 1) + "男" & Right(item, Len(item) - item_add + 1) & "#"
                agroup += Left(item, item_add - 1) + "女" & Right(item, Len(item) - item_add + 1) & "#"
                agroup += Left(item, item_add - 1) + "男女" & Right(item, Len(item) - item_add + 1) & "#"
            End If
        Else
            If ItemName_LF = True Then
                agroup += "男" & item & "#"
                agroup += "女" & item & "#"
                agroup += "男女" & item & "#"
            Else
                agroup += "男" & Left(item, Len(item) - 1) & "组#"
                agroup += "女" & Left(item, Len(item) - 1) & "组#"
                agroup += "男女" & Left(item, Len(item) - 1) & "组#"
            End If
        End If
        Return agroup.Replace("##", "")
    End Function

    ''' <summary>
    ''' Builds the same kind of list from the first [group] row whose base equals item. Column 0
    ''' supplies the name and columns 1 to 3 the male, female and mixed flags. Only variants whose
    ''' flag is True are added, and they are built from column 0 rather than from the argument.
    ''' </summary>
    Public Function get_all_sex_group(item As String) As String
        Dim agroup As String
        Dim mycont As New OleDbConnection("provider=microsoft.jet.oledb.4.0;data source=" & OpenFileName)
        Dim myDataSet As New DataSet
        mycont.Open()
        Dim mydatacommand As New OleDbDataAdapter("select * from [group] where base=?", mycont)
        mydatacommand.SelectCommand.Parameters.AddWithValue("@base", item)

        mydatacommand.Fill(myDataSet, "item")
        Dim m, w, wm As Boolean
        Dim All As String
        All = "#"
        ' When no row matches or no flag is set, All stays "#". The final Replace leaves a lone
        ' "#" unchanged, so the caller gets "#" rather than "".
        If myDataSet.Tables("item").Rows.Count > 0 Then
            m = myDataSet.Tables("item").Rows(0).Item(1)
            w = myDataSet.Tables("item").Rows(0).Item(2)
            wm = myDataSet.Tables("item").Rows(0).Item(3)
            Dim item_add As Integer = getspecialgroup(myDataSet.Tables("item").Rows(0).Item(0))
            If item_add > 0 Then
                If item_add = 1 Then
                    If m Then All = All + "男" + myDataSet.Tables("item").Rows(0).Item(0) + "#"
                    If w Then All = All + "女" + myDataSet.Tables("item").Rows(0).Item(0) + "#"
                    If wm Then All = All + "男女" + myDataSet.Tables("item").Rows(0).Item(0) + "#"
                Else
                    If m Then All = All + Left(myDataSet.Tables("item").Rows(0).Item(0), item_add - 1) + "男" + Right(myDataSet.Tables("item").Rows(0).Item(0), Len(myDataSet.Tables("item").Rows(0).Item(0)) - item_add + 1) + "#"
                    If w Then All = All + Left(myDataSet.Tables("item").Rows(0).Item(0), item_add - 1) + "女" + Right(myDataSet.Tables("item").Rows(0).Item(0), Len(myDataSet.Tables("item").Rows(0).Item(0)) - item_add + 1) + "#"
                    If wm Then All = All + Left(myDataSet.Tables("item").Rows(0).Item(0), item_add - 1) + "男女" + Right(myDataSet.Tables("item").Rows(0).Item(0), Len(myDataSet.Tables("item").Rows(0).Item(0)) - item_add + 1) + "#"

                End If
            Else
                If ItemName_LF = True Then
                    If m Then All = All + "男" + myDataSet.Tables("item").Rows(0).Item(0) + "#"
                    If w Then All = All + "女" + myDataSet.Tables("item").Rows(0).Item(0) + "#"
                    If wm Then All = All + "男女" + myDataSet.Tables("item").Rows(0).Item(0) + "#"
                Else
                    If m Then All = All + "男" + Left(myDataSet.Tables("item").Rows(0).Item(0), Len(myDataSet.Tables("item").Rows(0).Item(0)) - 1) + "组#"
                    If w Then All = All + "女" + Left(myDataSet.Tables("item").Rows(0).Item(0), Len(myDataSet.Tables("item").Rows(0).Item(0)) - 1) + "组#"
                    If wm Then All = All + "男女" + Left(myDataSet.Tables("item").Rows(0).Item(0), Len(myDataSet.Tables("item").Rows(0).Item(0)) - 1) + "组#"


                End If
            End If
        End If
        agroup = All.Replace("##", "")
        mycont.Close()
        mycont = Nothing
        'item,male,female,malefemale
        Return agroup
    End Function

    ' 在当前比赛库（OpenFileName）上执行带 ? 参数的查询，返回结果表（新写的窗体共用）。
    Friend Function MeetTable(ByVal sql As String, ByVal ParamArray values() As String) As DataTable
        ' Values are bound in the order given, and Jet matches them to the ? markers by position.
        ' The parameter name "?" therefore carries no meaning, and values must follow the order of
        ' the markers. Every value goes in as a String.
        Dim cnn As New OleDbConnection(ConnStr1 & OpenFileName)
        Dim ds As New DataSet
        Dim da As New OleDbDataAdapter(sql, cnn)
        For Each v As String In values
            da.SelectCommand.Parameters.AddWithValue("?", v)
        Next
        cnn.Open()
        da.Fill(ds, "table")
        cnn.Close()
        ' The returned table belongs to the local DataSet. Its rows are already loaded and the
        ' connection is closed by the time the caller gets it.
        Return ds.Tables("table")
    End Function

    ''' <summary>
    ''' For every [group] row, ordered by item, appends the enabled sex variants, each with a
    ''' leading "#". For example, a row "甲组" with the male and female flags set and ItemName_LF True
    ''' adds "#男甲组#女甲组". The ItemName_LF False branch also appends a "#" after each entry.
    ''' </summary>
    Public Function allgroupnames() As String
        Dim allnames As String
        Dim mycont As New OleDbConnection("provider=microsoft.jet.oledb.4.0;data source=" & OpenFileName)
        Dim myDataSet As New DataSet
        mycont.Open()
        Dim mydatacommand As New OleDbDataAdapter("select *  from [group] order by item", mycont)
        mydatacommand.Fill(myDataSet, "item")
        allnames = ""
        Dim m, w, wm As Boolean

        For al As Integer = 0 To myDataSet.Tables("item").Rows.Count - 1 Step 1
            m = myDataSet.Tables("item").Rows(al).Item(1)
            w = myDataSet.Tables("item").Rows(al).Item(2)
            wm = myDataSet.Tables("item").Rows(al).Item(3)
            Dim item_add As Integer = getspecialgroup(myDataSet.Tables("item").Rows(al).Item(0))
            If item_add > 0 Then
                If item_add = 1 Then
                    If m Then allnames = allnames + "#男" + myDataSet.Tables("item").Rows(al).Item(0)
                    If w Then allnames = allnames + "#女" + myDataSet.Tables("item").Rows(al).Item(0)
                    If wm Then allnames = allnames + "#男女" + myDataSet.Tables("item").Rows(al).Item(0)
                Else
                    If m Then allnames = allnames + "#" + Left(myDataSet.Tables("item").Rows(al).Item(0), item_add - 1) + "男" + Right(myDataSet.Tables("item").Rows(al).Item(0), Len(myDataSet.Tables("item").Rows(al).Item(0)) - item_add + 1)
                    If w Then allnames = allnames + "#" + Left(myDataSet.Tables("item").Rows(al).Item(0), item_add - 1) + "女" + Right(myDataSet.Tables("item").Rows(al).Item(0), Len(myDataSet.Tables("item").Rows(al).Item(0)) - item_add + 1)
                    If wm Then allnames = allnames + "#" + Left(myDataSet.Tables("item").Rows(al).Item(0), item_add - 1) + "男女" + Right(myDataSet.Tables("item").Rows(al).Item(0), Len(myDataSet.Tables("item").Rows(al).Item(0)) - item_add + 1)
                End If
            Else
                If ItemName_LF = True Then
                    If m Then allnames = allnames + "#男" + myDataSet.Tables("item").Rows(al).Item(0)
                    If w Then allnames = allnames + "#女" + myDataSet.Tables("item").Rows(al).Item(0)
                    If wm Then allnames = allnames + "#男女" + myDataSet.Tables("item").Rows(al).Item(0)
                Else
                    If m Then allnames = allnames + "#" + Left(myDataSet.Tables("item").Rows(al).Item(0), Len(myDataSet.Tables("item").Rows(al).Item(0)) - 1) + "男组#"
                    If w Then allnames = allnames + "#" + Left(myDataSet.Tables("item").Rows(al).Item(0), Len(myDataSet.Tables("item").Rows(al).Item(0)) - 1) + "女组#"
                    If wm Then allnames = allnames + "#" + Left(myDataSet.Tables("item").Rows(al).Item(0), Len(myDataSet.Tables("item").Rows(al).Item(0)) - 1) + "男女组#"
                End If
            End If
        Next
        allgroupnames = allnames
        mycont.Close()
        mycont = Nothing
        Return allgroupnames
    End Function


    ''' <summary>
    ''' Returns lqmc for the item and group, or 1 when no row matches. The module default ItemLQMC
    ''' of 6 plays no part here.
    ''' </summary>
    Public Function getItemLQMC(ByVal Tname As String, ByVal Tgroup As String) As Integer
        Dim mycont As New OleDbConnection("provider=microsoft.jet.oledb.4.0;data source=" & OpenFileName)
        Dim myDataSet As New DataSet
        Dim mydatacommand As OleDbDataAdapter
        Dim ItemNumber As Integer
        mycont.Open()

        mydatacommand = New OleDbDataAdapter("select lqmc from item where name=? and groups=?", mycont)
        mydatacommand.SelectCommand.Parameters.AddWithValue("@name", Tname)
        mydatacommand.SelectCommand.Parameters.AddWithValue("@groups", Tgroup)

        mydatacommand.Fill(myDataSet, "item")
        ItemNumber = myDataSet.Tables("item").Rows.Count
        If ItemNumber > 0 Then
            getItemLQMC = myDataSet.Tables("item").Rows(0).Item(0)
        Else
            getItemLQMC = 1
        End If
        mycont.Close()
    End Function
    ''' <summary>
    ''' Returns aunum for the item and group. If there is no row and the name contains "#", it
    ''' searches the system library with "%after%before". For example, "跳远#甲组" becomes the pattern
    ''' "%甲组%跳远". Otherwise, and when the library finds nothing, it returns 1.
    ''' </summary>
    Public Function getItemAuNum(ByVal Tname As String, ByVal Tgroup As String) As Integer
        Dim mycont As New OleDbConnection("provider=microsoft.jet.oledb.4.0;data source=" & OpenFileName)
        Dim myDataSet As New DataSet
        Dim mydatacommand As OleDbDataAdapter
        Dim ItemNumber As Integer
        mycont.Open()
        mydatacommand = New OleDbDataAdapter("select aunum from item where name=? and groups=?", mycont)
        mydatacommand.SelectCommand.Parameters.AddWithValue("@name", Tname)
        mydatacommand.SelectCommand.Parameters.AddWithValue("@groups", Tgroup)
        mydatacommand.Fill(myDataSet, "item")
        ItemNumber = myDataSet.Tables("item").Rows.Count
        If ItemNumber > 0 Then
            getItemAuNum = myDataSet.Tables("item").Rows(0).Item(0)
        Else
            If InStr(Tname, "#") > 0 Then
                Dim SysmycontUrl As String = Application.StartupPath & "\sports.mdb"
                Dim Sysmycont As New OleDbConnection("provider=microsoft.jet.oledb.4.0;data source=" & SysmycontUrl)
                Dim asex1 As String
                Dim asex2 As String
                asex1 = Left(Tname, InStr(Tname, "#") - 1)
                asex2 = Right(Tname, Len(Tname) - InStr(Tname, "#"))
                myDataSet.Clear()
                ' A fresh DataSet makes the library query fill a new "item" table whose row count
                ' covers only that query.
                myDataSet = New DataSet

                mydatacommand = New OleDbDataAdapter("select aunum from item where name like ?", Sysmycont)
                mydatacommand.SelectCommand.Parameters.AddWithValue("@name", "%" & asex2 & "%" & asex1)
                mydatacommand.Fill(myDataSet, "item")
                ItemNumber = myDataSet.Tables("item").Rows.Count
                If ItemNumber > 0 Then
                    getItemAuNum = myDataSet.Tables("item").Rows(0).Item(0)
                Else
                    getItemAuNum = 1
                End If
            Else
                getItemAuNum = 1
            End If
        End If
        mycont.Close()
    End Function
    ''' <summary>
    ''' Returns groupnum from exam for the item, group and round, or 1 when there is no row or the
    ''' value is null.
    ''' </summary>
    Public Function getItemNums(ByVal Tname As String, ByVal Tgroup As String, ByVal Ttype As String) As Integer
        Dim mycont As New OleDbConnection("provider=microsoft.jet.oledb.4.0;data source=" & OpenFileName)
        Dim myDataSet As New DataSet
        Dim mydatacommand As OleDbDataAdapter
        Dim ItemNumber As Integer
        mycont.Open()
        mydatacommand = New OleDbDataAdapter("select groupnum from exam where itemname=? and groups=? and itemtype =?", mycont)
        mydatacommand.SelectCommand.Parameters.AddWithValue("@itemname", Tname)
        mydatacommand.SelectCommand.Parameters.AddWithValue("@groups", Tgroup)
        mydatacommand.SelectCommand.Parameters.AddWithValue("@itemtype", Ttype)
        mydatacommand.Fill(myDataSet, "item")
        ItemNumber = myDataSet.Tables("item").Rows.Count
        If ItemNumber > 0 Then
            If IsDBNull(myDataSet.Tables("item").Rows(0).Item(0)) Then
                getItemNums = 1
            Else
                getItemNums = myDataSet.Tables("item").Rows(0).Item(0)
            End If

        Else
            getItemNums = 1
        End If
        mycont.Close()
    End Function

    ''' <summary>
    ''' Returns the round (exam.itemtype) that follows Ttype for the item and group. It returns ""
    ''' when Ttype is the last round or is absent. For example, with rounds 预赛, 复赛 and 决赛 in sc
    ''' order, Ttype 复赛 gives 决赛.
    ''' </summary>
    Public Function willsc(ByVal Tname As String, ByVal Tgroup As String, ByVal Ttype As String) As String
        Dim mycont As New OleDbConnection("provider=microsoft.jet.oledb.4.0;data source=" & OpenFileName)
        Dim myDataSet As New DataSet
        Dim mydatacommand As OleDbDataAdapter

        Dim ItemNumber As Integer
        Dim mstr As String

        willsc = ""
        mycont.Open()
        ' Rows are ordered by sc read as a whole number, so round 10 sorts after round 9 and not
        ' after round 1.
        mydatacommand = New OleDbDataAdapter("select itemtype from exam where itemname=? and groups=? order by cint(sc)", mycont)
        mydatacommand.SelectCommand.Parameters.AddWithValue("@itemname", Tname)
        mydatacommand.SelectCommand.Parameters.AddWithValue("@groups", Tgroup)
        mydatacommand.Fill(myDataSet, "item")
        ItemNumber = myDataSet.Tables("item").Rows.Count
        If ItemNumber > 0 Then
            ' The loop does not stop at a match, so when Ttype occurs twice the later occurrence
            ' decides the answer.
            For i As Integer = 0 To ItemNumber - 1 Step 1
                mstr = myDataSet.Tables("item").Rows(i).Item(0)
                If Ttype = mstr Then
                    If i < ItemNumber - 1 Then
                        willsc = myDataSet.Tables("item").Rows(i + 1).Item(0)
                    Else
                        willsc = ""
                    End If
                End If
            Next
        Else
            willsc = ""
        End If
        mycont.Close()
    End Function
    ''' <summary>
    ''' Mirrors willsc and returns the round before Ttype, or "" when Ttype is the first round or
    ''' absent. With the same three rounds, Ttype 复赛 gives 预赛.
    ''' </summary>
    Public Function lastsc(ByVal Tname As String, ByVal Tgroup As String, ByVal Ttype As String) As String
        Dim mycont As New OleDbConnection("provider=microsoft.jet.oledb.4.0;data source=" & OpenFileName)
        Dim myDataSet As New DataSet
        Dim mydatacommand As OleDbDataAdapter
        Dim ItemNumber As Integer
        Dim i As Integer
        lastsc = ""
        mycont.Open()
        mydatacommand = New OleDbDataAdapter("select itemtype from exam where itemname=? and groups=? order by cint(sc)", mycont)
        mydatacommand.SelectCommand.Parameters.AddWithValue("@itemname", Tname)
        mydatacommand.SelectCommand.Parameters.AddWithValue("@groups", Tgroup)
        mydatacommand.Fill(myDataSet, "item")
        ItemNumber = myDataSet.Tables("item").Rows.Count
        If ItemNumber > 0 Then
            For i = 0 To ItemNumber - 1 Step 1
                If Ttype = myDataSet.Tables("item").Rows(i).Item(0) Then
                    If i > 0 Then
                        lastsc = myDataSet.Tables("item").Rows(i - 1).Item(0)
                    Else
                        lastsc = ""
                    End If
                End If
            Next
        Else
            lastsc = ""
        End If
        mycont.Close()
    End Function

    ''' <summary>
    ''' Reads item names for one itemtype from the file given, not from OpenFileName. Each distinct
    ''' non-empty name is returned wrapped in its own pair of "#", as in "#A##B#".
    ''' </summary>
    Public Function ItemList(ByVal Itemtype As String, ByVal File_Name As String) As String
        Dim mycont As New OleDbConnection("provider=microsoft.jet.oledb.4.0;data source=" & File_Name)
        Dim myDataSet As New DataSet
        Dim mydatacommand As OleDbDataAdapter
        Dim ItemNumber As Integer
        Dim i As Integer
        Dim nnn As String
        ItemList = ""

        mycont.Open()
        mydatacommand = New OleDbDataAdapter("select name from Item where itemtype=?", mycont)
        mydatacommand.SelectCommand.Parameters.AddWithValue("@itemtype", Itemtype)
        mydatacommand.Fill(myDataSet, "item")

        ItemNumber = myDataSet.Tables("item").Rows.Count - 1
        For i = 0 To ItemNumber
            nnn = "#" + myDataSet.Tables("item").Rows(i).Item(0) + "#"
            ' Searching for "#name#" skips names already added. The surrounding separators stop a
            ' short name from matching inside a longer one.
            If InStr(ItemList, nnn) <= 0 And myDataSet.Tables("item").Rows(i).Item(0) <> "" Then
                ItemList = ItemList + nnn
            End If
        Next
        mycont.Close()
    End Function

    ''' <summary>
    ''' Returns 1 when it created the folder, and 0 when the path is empty or already exists.
    ''' Exceptions from CreateDirectory propagate to the caller.
    ''' </summary>
    Public Function makedir(ByVal SharePath As String)
        If SharePath <> "" Then
            If System.IO.Directory.Exists(SharePath) = False Then
                Dim ddd As System.IO.DirectoryInfo = System.IO.Directory.CreateDirectory(SharePath)
                Return 1
            Else
                Return 0
            End If
        Else
            Return 0
        End If

    End Function

    ''' <summary>
    ''' Gives the lane order spreading out from the centre, starting at ceil(n/2) and alternating
    ''' one lane inward and one outward. For 8 lanes the result is "4#5#3#6#2#7#1#8#", and for 7
    ''' lanes it is "4#5#3#6#2#7#1#". Every entry ends with "#".
    ''' </summary>
    Public Function PaoDao(ByVal AllPaoDao As Integer) As String
        Dim jishuo As Integer
        Dim IIs As Integer
        PaoDao = ""
        Dim ccc, ddd As Integer

        ' An even count starts at n/2. An odd count starts at the integer half plus one, so 7
        ' lanes start at 4.
        If (AllPaoDao / 2) = Int(AllPaoDao / 2) Then
            ccc = AllPaoDao / 2
        Else
            ccc = Int(AllPaoDao / 2) + 1
        End If

        IIs = ccc
        ddd = ccc + 1
        ' The loop makes ccc passes, each adding one inner lane and at most one outer lane.
        For jishuo = ccc To 1 Step -1

            If IIs >= 1 Then
                PaoDao = PaoDao & IIs & "#"
            End If
            ' The outer lane is added only while it is on the track, so an odd count ends at its last lane.
            If ddd <= Int(AllPaoDao) Then
                PaoDao = PaoDao & ddd & "#"
            End If

            IIs = IIs - 1
            ddd = ddd + 1

        Next

    End Function

    ''' <summary>
    ''' Draws a lane order as "#"-joined numbers, with the shuffled middle block first and the outer
    ''' pairs after it. The result has no separator at either end; the fallback branch is the
    ''' exception and ends with "#".
    ''' </summary>
    Public Function JSPaoDao(ByVal AllPaoDao As Integer) As String
        Dim bba As String
        Dim jjj As Integer
        Dim s1, s2, s3, s4, s5, s6 As String
        Dim i, iP, ii, jj As Integer
        Dim ccaa, cc, xb, ps As String
        Dim cci, ddd, cci1, ddd1, iticlc, jjjb As Integer
        ' In mode 3 with 8 lanes, the lanes 3 to 6 come first in random order, then 2 and 7, then
        ' 1 and 8 in random order within each pair. A possible result is "5#3#6#4#7#2#1#8".
        If js_paodao = 3 Then
            i = 1
            iP = AllPaoDao
            ii = 1
            ' A pair is drawn only while lanes remain on both sides (i < iP). When the two ends
            ' meet, the single remaining lane becomes the middle block.
            If i < iP Then
                s1 = rnd_paodao(i & "#" & iP)
                i = i + ii
                iP = iP - ii
            Else
                s1 = ""
            End If
            If i < iP Then
                s2 = rnd_paodao(i & "#" & iP)
                i = i + ii
                iP = iP - ii
            Else
                s2 = ""
            End If
            If i < iP Then
                ' Starting from "#" and adding "#" + lane yields "##3#4#5#6". Replacing "##"
                ' removes the leading pair, which leaves "3#4#5#6" for rnd_paodao.
                s3 = "#"
                For jj = i To iP Step 1
                    s3 = s3 & "#" & jj
                Next
                s3 = s3.Replace("##", "")
                s3 = rnd_paodao(s3)
            Else
                If i = iP Then
                    s3 = i
                Else
                    s3 = ""
                End If
            End If
            Return s3 & IIf(s2 <> "", "#" & s2, "") & IIf(s1 <> "", "#" & s1, "")
        ElseIf js_paodao = 2 And AllPaoDao > 5 Then
            cci = 1
            ddd = AllPaoDao
            If cci < ddd Then
                cc = rnd_paodao(cci & "#" & (cci + 1))
                cci = cci + 2
            Else
                cc = ""
            End If

            If cci < ddd Then
                xb = rnd_paodao(ddd & "#" & (ddd - 1))
                ddd = ddd - 2
            Else
                xb = ""
            End If
            If cci < ddd Then
                ccaa = "#"
                For jjj = cci To ddd Step 1
                    ccaa = ccaa & "#" & jjj
                Next
                ccaa = ccaa.Replace("##", "")
                ccaa = rnd_paodao(ccaa)
            Else

                If cci = ddd Then
                    ccaa = cci
                Else
                    ccaa = ""
                End If

            End If

            Return ccaa & IIf(xb <> "", "#" & xb, "") & IIf(cc <> "", "#" & cc, "")
        Else
            ' The fallback is the same centre-out order as PaoDao, including the trailing "#".
            JSPaoDao = ""
            If AllPaoDao / 2 = Int(AllPaoDao / 2) Then
                iticlc = AllPaoDao / 2
            Else
                iticlc = Int(AllPaoDao / 2) + 1
            End If

            cci1 = iticlc
            ddd1 = iticlc + 1
            For jjjb = iticlc To 1 Step -1
                If cci1 >= 1 Then
                    JSPaoDao = JSPaoDao & cci1 & "#"
                End If
                If ddd1 <= Int(AllPaoDao) Then
                    JSPaoDao = JSPaoDao & ddd1 & "#"
                End If
                cci1 = cci1 - 1
                ddd1 = ddd1 + 1
            Next
        End If

    End Function

    ''' <summary>
    ''' Shuffles "#"-separated entries with a Fisher–Yates pass and joins them again with "#". A
    ''' single entry, or empty input (which splits to one element), is returned unchanged.
    ''' </summary>
    Public Function rnd_paodao(ByVal paodao_str As String) As String
        Dim st() As String
        Dim i As Integer
        Dim temp As Long
        Dim r As Long
        Dim s As String
        st = Split(paodao_str, "#")
        i = st.Length
        If i > 1 Then
            ' Randomize reseeds from the system timer on every call.
            Randomize()
            For r = 0 To i - 1
                ' Rnd lies in [0,1), so ff falls between r and i-1, and each slot swaps with
                ' itself or a later slot.
                Dim ff As Integer = Fix(Rnd() * (i - r)) + r
                ' temp is a Long, so every entry must be numeric text. Entries come back as their
                ' integer text, for example "07" becomes "7".
                temp = st(r)
                st(r) = st(ff)
                st(ff) = temp
            Next
            ' The same "#" start and "##" Replace trick yields "a#b#c" with no separator at either
            ' end.
            s = "#"
            For r = 0 To i - 1
                s = s & "#" & st(r)
            Next
            Return s.Replace("##", "")
        Else
            Return paodao_str
        End If
    End Function

    ''' <summary>
    ''' Returns item.name for a numeric id, or "" when no row matches. Because id is an Integer, its
    ''' text in the SQL is plain digits.
    ''' </summary>
    Public Function ItemIDto_name(ByVal id As Integer) As String
        Dim mycont As New OleDbConnection
        mycont.ConnectionString = "provider=microsoft.jet.oledb.4.0;data source=" & OpenFileName
        Dim iNumber As Integer
        Dim myDataSet As New DataSet

        mycont.Open()
        Dim myadapter As New OleDbDataAdapter("select name from item where id=" & id, mycont)
        myadapter.Fill(myDataSet, "item")
        iNumber = myDataSet.Tables("item").Rows.Count
        If iNumber > 0 Then
            ItemIDto_name = myDataSet.Tables("item").Rows(0).Item(0)
        Else
            ItemIDto_name = ""
        End If
        mycont.Close()
    End Function
    ''' <summary>
    ''' Uses the same lookup as ItemIDto_name but reads exam.itemtype, so id here refers to an exam
    ''' row.
    ''' </summary>
    Public Function ItemIDto_sc(ByVal id As Integer) As String
        Dim mycont As New OleDbConnection
        mycont.ConnectionString = "provider=microsoft.jet.oledb.4.0;data source=" & OpenFileName
        Dim iNumber As Integer
        Dim myDataSet As New DataSet

        mycont.Open()
        Dim myadapter As New OleDbDataAdapter("select itemtype from exam where id=" & id, mycont)
        myadapter.Fill(myDataSet, "item")
        iNumber = myDataSet.Tables("item").Rows.Count
        If iNumber > 0 Then
            ItemIDto_sc = myDataSet.Tables("item").Rows(0).Item(0)
        Else
            ItemIDto_sc = ""
        End If
        mycont.Close()
    End Function

    ''' <summary>
    ''' Reads exam.groups for an exam row id, returning "" when absent.
    ''' </summary>
    Public Function ItemIDto_group(ByVal id As Integer) As String
        Dim mycont As New OleDbConnection
        mycont.ConnectionString = "provider=microsoft.jet.oledb.4.0;data source=" & OpenFileName
        Dim iNumber As Integer
        Dim myDataSet As New DataSet

        mycont.Open()
        Dim myadapter As New OleDbDataAdapter("select groups from exam where id=" & id, mycont)
        myadapter.Fill(myDataSet, "item")
        iNumber = myDataSet.Tables("item").Rows.Count
        If iNumber > 0 Then
            ItemIDto_group = myDataSet.Tables("item").Rows(0).Item(0)
        Else
            ItemIDto_group = ""
        End If
        mycont.Close()
    End Function










    ''' <summary>
    ''' Returns the first grade name whose threshold the result reaches. It walks GradeName and
    ''' Recordstr ("#"-separated, in the same order) from the first entry. With Lt, smaller is
    ''' better (ThisStr &lt;= threshold); otherwise larger is better. Recordstr needs at least as
    ''' many entries as GradeName.
    ''' </summary>
    Public Function GoGrade(ByVal ThisStr As Double, ByVal Recordstr As String, ByVal GradeName As String, ByVal GradeN As String, ByVal Lt As Boolean) As String

        Dim Record_Gradeo As String
        Dim Record_grade() As String
        Dim GradeName_array() As String
        Dim ri As Integer

        Record_Gradeo = GradeN.ToString

        GoGrade = ""
        If Recordstr <> "" Then
            Record_grade = Recordstr.Split("#")
            GradeName_array = GradeName.Split("#")
            For ri = 0 To GradeName_array.Length - 1
                ' An empty threshold skips that grade entirely, including the GradeN stop test
                ' below.
                If Record_grade(ri) <> "" Then

                    Dim GenA As Double = ModuleKey_Convert.get_cj_num(Record_grade(ri))
                    If Lt Then
                        If ThisStr <= GenA Then

                            GoGrade = GradeName_array(ri)
                            Exit For
                        End If
                    Else
                        If ThisStr >= GenA Then
                            GoGrade = GradeName_array(ri)
                            Exit For
                        End If
                    End If
                    ' After the grade named GradeN fails, the walk stops, so grades listed after
                    ' it are never awarded. For example, take names "优秀#良好#及格", converted
                    ' thresholds 12, 14 and 16, and Lt True. A result of 13.5 gives "良好". With
                    ' GradeN set to "良好", a result of 15 gives "".
                    If GradeName_array(ri) = Record_Gradeo Then
                        Exit For
                    End If
                End If
            Next
            Return GoGrade
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Turns a result into points. Grade_CJ holds thresholds and Grade_num their points,
    ''' "#"-separated and best first. Add_CJ and Add_num give bonus points for beating the top
    ''' threshold. The result has two decimals, and "" comes back when Grade_CJ is empty.
    ''' </summary>
    Public Function GreadNum(ByVal ThisCJStr As Double, ByVal Grade_CJ As String, ByVal Grade_num As String, ByVal Add_CJ As String, ByVal Add_num As String, ByVal Lt As Boolean, ByVal Item_SJGS As String) As String
        Dim Record_Gradeo As Double
        Dim Record_Value As Double
        Dim Record_grade() As String
        Dim GradeNumbers() As String
        Dim Point_CJ() As String
        Dim Point_No() As String
        Dim ri As Integer
        Dim No_Grade As Integer
        Dim ThisMinus, RecordMinus As Single
        Dim BackNum, Backadd As Single
        Dim BackPoint, Backcj As Single

        If Grade_CJ <> "" Then
            Record_grade = Grade_CJ.Split("#")
            GradeNumbers = Grade_num.Split("#")

            ' Keeps the highest point value whose threshold is met, and No_Grade remembers its
            ' index. If no threshold is met, both stay 0.
            For ri = 0 To GradeNumbers.Length - 1

                If Record_grade(ri) <> "" Then
                    Record_Value = Record_grade(ri)
                    If Lt Then
                        If ThisCJStr <= Record_Value Then
                            If Record_Gradeo < GradeNumbers(ri) Then
                                Record_Gradeo = GradeNumbers(ri)
                                No_Grade = ri
                            End If
                        End If
                    Else
                        If ThisCJStr >= Record_Value Then
                            If Record_Gradeo < GradeNumbers(ri) Then

                                Record_Gradeo = GradeNumbers(ri)
                                No_Grade = ri
                            End If
                        End If
                    End If


                End If


                '数字范围内

            Next
            BackPoint = 0
            Backcj = 0
            BackNum = 0
            Backadd = 0
            RecordMinus = 0
            Dim ThisC As Single
            ' Between two thresholds, points are interpolated linearly toward the next better
            ' threshold. Example with Lt True, thresholds "12#13#14", points "100#90#80" and a
            ' result of 13.4: the threshold 14 is met (80 points, index 2). ThisC = (14 - 13.4) /
            ' (14 - 13) × (90 - 80) = 6, giving "86.00".
            If ThisCJStr <> Record_grade(No_Grade) And No_Grade > 0 Then
                BackPoint = StrToS(Record_grade(No_Grade - 1))
                BackNum = StrToS(Record_grade(No_Grade))
                Backcj = StrToS(ThisCJStr)
                Backadd = StrToS(GradeNumbers(No_Grade - 1))
                RecordMinus = StrToS(GradeNumbers(No_Grade))
                If Lt Then
                    ThisC = (BackNum - Backcj) / (BackNum - BackPoint) * (Backadd - RecordMinus)      '设每t秒，加or减n分
                Else
                    ThisC = (Backcj - BackNum) / (BackPoint - BackNum) * (Backadd - RecordMinus)  '设每t秒，加or减n分
                End If

                Record_Gradeo = Record_Gradeo + ThisC

                If Record_Gradeo < 0 Then
                    GreadNum = 0
                ElseIf Record_Gradeo > GradeNumbers(0) Then
                    Record_Gradeo = 100
                End If
                GreadNum = FormatNumber(Record_Gradeo, 2)

            Else
                ' A result exactly on the matched threshold gets that threshold's points with no
                ' adjustment.
                If ThisCJStr = Record_grade(No_Grade) Then
                    GreadNum = FormatNumber(Record_Gradeo, 2)
                Else
                    ' Here No_Grade is 0, meaning the result is at or past the top threshold, or
                    ' met none. BackNum is the margin by which the result beats the top threshold;
                    ' it is negative when no threshold was met.
                    ThisMinus = StrToS(ThisCJStr)
                    RecordMinus = StrToS(Record_grade(0))
                    Point_CJ = Add_CJ.Split("#")
                    Point_No = Add_num.Split("#")
                    If Lt Then
                        BackNum = RecordMinus - ThisMinus
                    Else
                        BackNum = ThisMinus - RecordMinus
                    End If
                    Backadd = 0   '位置码
                    ' Walks from the last bonus entry toward the first, keeping the largest bonus
                    ' whose margin is reached, and stops at the first margin not reached. Add_CJ
                    ' must therefore list margins from largest to smallest. Example: top threshold
                    ' 12 worth 100, Add_CJ "0.3#0.2#0.1", Add_num "3#2#1", result 11.75 (margin
                    ' 0.25). The margins 0.1 and 0.2 are reached, 0.3 is not, so the result is
                    ' "102.00".
                    For x As Integer = Point_No.Length - 1 To 0 Step -1
                        If Point_CJ(x) <> "" Then
                            BackPoint = StrToS(Point_CJ(x))

                            If BackNum >= BackPoint Then
                                If Backadd < Point_No(x) Then
                                    Backadd = Point_No(x)
                                End If
                            Else
                                Exit For
                            End If
                        End If
                    Next
                    GreadNum = FormatNumber(Record_Gradeo + Backadd, 2)
                End If
            End If

        Else
            GreadNum = ""
        End If
    End Function
    ''' <summary>
    ''' Parses result text into seconds as a Single. Full-width colons and periods and apostrophe
    ''' marks are normalised, 秒 separates whole seconds from fractions, and colons split hours,
    ''' minutes and seconds. For example, "1:05.3" gives 65.3, "12秒5" gives 12.5 and "1:02:03" gives
    ''' 3723.
    ''' </summary>
    Public Function StrToS(ByVal TimeStr As String) As Single
        Dim UnHour, UnMin As Integer
        Dim UnEnd As Single
        TimeStr = Replace(TimeStr, "：", ":")
        TimeStr = Replace(TimeStr, "．", ".")
        TimeStr = Replace(TimeStr, "’", ".")
        TimeStr = Replace(TimeStr, "'", ".")
        TimeStr = Replace(TimeStr, "＇", "")
        TimeStr = Replace(TimeStr, ChrW(&HFF02), "")
        TimeStr = Replace(TimeStr, "\", "")
        TimeStr = Replace(TimeStr, ChrW(&H201D), "")
        TimeStr = Replace(TimeStr, ChrW(&H201C), "")
        TimeStr = Replace(TimeStr, "？", "")
        TimeStr = Replace(TimeStr, "?", "")
        TimeStr = Replace(TimeStr, "/", "")
        If InStr(TimeStr, "''") > 0 Then
            TimeStr = Replace(TimeStr, "''", "")
            TimeStr = Replace(TimeStr, "'", "")
        Else
            TimeStr = Replace(TimeStr, "''", "秒")
            TimeStr = Replace(TimeStr, "'", "秒")
        End If
        ' Text without 秒 gets one appended, and text ending in 秒 gets "0" appended. Either way a 秒
        ' with something after it is always present for the split below.
        If InStr(TimeStr, "秒") < 1 Then
            TimeStr = TimeStr & "秒"
        Else
            If InStr(TimeStr, "秒") = TimeStr.Length Then
                TimeStr = TimeStr & "0"
            End If
        End If
        Dim iks As String
        ' iks holds whatever follows 秒 and becomes the fraction, unless the text already contains
        ' ".". For example, "12秒5" becomes "12.5", while "13.4秒" stays "13.4".
        iks = Right(TimeStr, TimeStr.Length - InStr(TimeStr, "秒"))

        iks = "." & iks
        TimeStr = Left(TimeStr, InStr(TimeStr, "秒") - 1) & If(TimeStr.Contains("."), "", iks)

        Dim as1, as2 As String
        Dim Ks() As String
        Ks = TimeStr.Split(":")

        ' Two parts are read as minutes and seconds, three as hours, minutes and seconds. Anything
        ' else is read whole as seconds.
        If Ks.Length = 2 Then
            UnHour = 0
            UnMin = Ks(0) * 60
            UnEnd = Ks(1)
        ElseIf Ks.Length = 3 Then
            UnHour = Ks(0) * 3600
            UnMin = Ks(1) * 60
            UnEnd = Ks(2)
        Else
            UnHour = 0
            UnMin = 0
            UnEnd = Ks(0)
        End If
        Return UnHour + UnMin + UnEnd
    End Function
    ''' <summary>
    ''' Returns True when the result strictly beats at least one non-empty record in the
    ''' "|"-separated list: below it when Lt is set, above it otherwise. An equal result does not
    ''' count, and an empty list gives False.
    ''' </summary>
    Public Function JLCL(ByVal ThisStr As Double, ByVal Recordstr As String, ByVal Lt As Boolean) As Boolean
        Dim Record_Gradeo As Double

        Dim Record_grade() As String
        Dim ri As Integer

        If Recordstr <> "" Then
            Record_grade = Recordstr.Split("|")
            For ri = 0 To Record_grade.Length - 1
                Record_Gradeo = ModuleKey_Convert.get_cj_num(Record_grade(ri))
                If Record_grade(ri) <> "" Then
                    If Lt Then
                        If ThisStr < Record_Gradeo Then
                            JLCL = True
                            Exit For
                        Else
                            JLCL = False
                        End If
                    Else
                        If ThisStr > Record_Gradeo Then
                            JLCL = True
                            Exit For
                        Else
                            JLCL = False
                        End If
                    End If
                Else
                    JLCL = False
                End If
            Next
        Else
            JLCL = False
        End If
    End Function
    ''' <summary>
    ''' Pair returned by PJLCX: A holds the chosen record value and B its paired entry from the
    ''' second list.
    ''' </summary>
    Public Structure PJLIFO
        Public A As String
        Public B As String
    End Structure
    ''' <summary>
    ''' Among the records in ACJStr ("|"-separated) that CJSTR beats according to JLCL, picks one
    ''' and returns it with the entry at the same position in AJBStr. The two lists must line up by
    ''' position.
    ''' </summary>
    Public Function PJLCX(ByVal CJSTR As Double, ByVal ACJStr As String, ByVal AJBStr As String, ByVal LF As Boolean) As PJLIFO

        Dim CJO, JBo, CJYS, jbys As String
        Dim CJN(), JBN(), CJYsn(), JBYsn() As String
        Dim CJP, JBP As String
        Dim i As Integer
        CJO = ""
        JBo = ""
        CJYS = ""
        jbys = ""
        i = 0
        Dim cjint As Double
        cjint = CJSTR
        PJLCX.A = ""
        PJLCX.B = ""

        If ACJStr <> "" And AJBStr <> "" Then
            CJN = ACJStr.Split("|")
            JBN = AJBStr.Split("|")
            For ri As Integer = 0 To CJN.Length - 1
                ' Each record goes to JLCL on its own, so JLCL judges exactly one record per call.
                ' Beaten records and their partners are collected, each followed by "|".
                If JLCL(cjint, CJN(ri), LF) Then
                    CJO = CJO + CJN(ri) + "|"
                    JBo = JBo + JBN(ri) + "|"
                    i = i + 1
                End If
            Next
            CJYsn = CJO.Split("|")
            JBYsn = JBo.Split("|")
            ' Split always yields at least one element. When nothing was beaten, that element is
            ' empty, and A and B come back as "".
            If (CJYsn.Length - 1) >= 0 Then
                CJP = CJYsn(0)
                JBP = JBYsn(0)
                For ri As Integer = 0 To CJYsn.Length - 1
                    If LF Then
                        ' With LF the lowest-comparing record is kept; otherwise the highest is
                        ' kept. The comparison is made on the stored text values, and the empty
                        ' trailing entry is skipped.
                        If CJYsn(ri) < CJP And CJYsn(ri) <> "" Then
                            CJP = CJYsn(ri)
                            JBP = JBYsn(ri)
                        End If
                    Else
                        If CJYsn(ri) > CJP And CJYsn(ri) <> "" Then
                            CJP = CJYsn(ri)
                            JBP = JBYsn(ri)
                        End If
                    End If
                Next
            Else
                CJP = ""
                JBP = ""
            End If
            PJLCX.A = CJP
            PJLCX.B = JBP
        Else
            PJLCX.A = ""
            PJLCX.B = ""
        End If


    End Function
    ''' <summary>
    ''' Appends "组" unless the text is empty or already ends with it. For example, "甲" becomes "甲组".
    ''' </summary>
    Public Function KeyItemPress(ByVal Str As String) As String

        Dim AddStr As String
        AddStr = Right(Str, 1)
        If AddStr <> "组" And Str <> "" Then
            Return Str + "组"
        Else
            Return Str
        End If
    End Function

    ''' <summary>
    ''' LSet pads the unassigned temp to 256 spaces, which serve as the receiving buffer for the
    ''' API. The API writes a NUL-terminated value, so only the text before the first Chr(0) is
    ''' returned. Longer values come back truncated, and lpDefault is returned when the key is
    ''' missing.
    ''' </summary>
    Public Function GetINI(ByVal Section As String, ByVal AppName As String, ByVal lpDefault As String, ByVal FileName As String) As String
        Dim temp As String
        temp = LSet(temp, 256)
        GetPrivateProfileString(Section, AppName, lpDefault, temp, Len(temp), FileName)
        Return (Left(temp, InStr(temp, Chr(0)) - 1))
    End Function
    '写入数据
    Public Function WriteINI(ByVal Section As String, ByVal AppName As String, ByVal lpDefault As String, ByVal FileName As String) As Long
        ' lpDefault is the value written under the key. The API result is zero when the write
        ' fails.
        Return WritePrivateProfileString(Section, AppName, lpDefault, FileName)
    End Function


    ''' <summary>
    ''' Returns the athlete name for an au id with tab characters removed. It returns "" when ID is
    ''' empty, no row matches or the name is null. CLng requires ID to be numeric text, so other
    ''' text throws.
    ''' </summary>
    Public Function IdToName(ByVal ID As String) As String
        Dim i As Integer
        If ID <> "" Then
            Dim mycont As New OleDbConnection("provider=microsoft.jet.oledb.4.0;data source=" & OpenFileName)
            Dim myDataSet As New DataSet
            Dim mydatacommand As OleDbDataAdapter
            Dim mystr As String
            mystr = "select name from au where id=?"
            mycont.Open()
            mydatacommand = New OleDbDataAdapter(mystr, mycont)
            mydatacommand.SelectCommand.Parameters.AddWithValue("@id", CLng(ID))
            mydatacommand.Fill(myDataSet, "au")
            i = myDataSet.Tables("au").Rows.Count - 1
            If i >= 0 Then
                If IsDBNull(myDataSet.Tables("au").Rows(0).Item(0)) Then
                    IdToName = ""
                Else
                    IdToName = Replace(CStr(myDataSet.Tables("au").Rows(0).Item(0)), ControlChars.Tab, "")
                End If
            Else
                IdToName = ""
            End If
            mycont.Close()
            myDataSet = Nothing
            mydatacommand = Nothing
        Else
            IdToName = ""
        End If
    End Function
    ''' <summary>
    ''' Follows the same rules as IdToName but returns cardid, without removing tabs.
    ''' </summary>
    Public Function IdToCard(ByVal ID As String) As String
        Dim i As Integer
        If ID <> "" Then
            Dim mycont As New OleDbConnection("provider=microsoft.jet.oledb.4.0;data source=" & OpenFileName)
            Dim myDataSet As New DataSet
            Dim mydatacommand As OleDbDataAdapter
            Dim mystr As String
            mystr = "select cardid from au where id=?"
            mycont.Open()
            mydatacommand = New OleDbDataAdapter(mystr, mycont)
            mydatacommand.SelectCommand.Parameters.AddWithValue("@id", CLng(ID))
            mydatacommand.Fill(myDataSet, "au")
            i = myDataSet.Tables("au").Rows.Count - 1
            If i >= 0 Then
                If IsDBNull(myDataSet.Tables("au").Rows(0).Item(0)) Then
                    IdToCard = ""
                Else
                    IdToCard = myDataSet.Tables("au").Rows(0).Item(0)
                End If
            Else
                IdToCard = ""
            End If
            mycont.Close()
            myDataSet = Nothing
            mydatacommand = Nothing
        Else
            IdToCard = ""
        End If
    End Function
    ''' <summary>
    ''' Returns aunumber for an au id under the same rules: "" for an empty ID, no row or null, and
    ''' non-numeric text throws.
    ''' </summary>
    Public Function IdToNumber(ByVal ID As String) As String
        Dim i As Integer
        If ID <> "" Then
            Dim mycont As New OleDbConnection("provider=microsoft.jet.oledb.4.0;data source=" & OpenFileName)
            Dim myDataSet As New DataSet
            Dim mydatacommand As OleDbDataAdapter
            Dim mystr As String
            mystr = "select aunumber from au where id=?"
            mycont.Open()
            mydatacommand = New OleDbDataAdapter(mystr, mycont)
            mydatacommand.SelectCommand.Parameters.AddWithValue("@id", CLng(ID))
            mydatacommand.Fill(myDataSet, "au")
            i = myDataSet.Tables("au").Rows.Count - 1
            If i >= 0 Then
                If IsDBNull(myDataSet.Tables("au").Rows(0).Item(0)) Then
                    IdToNumber = ""
                Else
                    IdToNumber = myDataSet.Tables("au").Rows(0).Item(0)
                End If
            Else
                IdToNumber = ""
            End If
            mycont.Close()
            myDataSet = Nothing
            mydatacommand = Nothing
        Else
            IdToNumber = ""
        End If
    End Function

    ''' <summary>
    ''' Looks up the athlete name by aunumber, passed as text. It returns "" when Num is empty, no
    ''' row matches or the name is null.
    ''' </summary>
    Public Function NumToName(ByVal Num As String) As String
        Dim i As Integer
        If Num <> "" Then
            Dim mycont As New OleDbConnection("provider=microsoft.jet.oledb.4.0;data source=" & OpenFileName)
            Dim myDataSet As New DataSet
            Dim mydatacommand As OleDbDataAdapter
            Dim mystr As String
            mystr = "select name from au where aunumber=?"
            mycont.Open()
            mydatacommand = New OleDbDataAdapter(mystr, mycont)
            mydatacommand.SelectCommand.Parameters.AddWithValue("@aunumber", Num)
            mydatacommand.Fill(myDataSet, "au")
            i = myDataSet.Tables("au").Rows.Count - 1
            If i >= 0 Then
                If IsDBNull(myDataSet.Tables("au").Rows(0).Item(0)) Then
                    NumToName = ""
                Else
                    NumToName = myDataSet.Tables("au").Rows(0).Item(0)
                End If
            Else
                NumToName = ""
            End If
            mycont.Close()
            myDataSet = Nothing
            mydatacommand = Nothing
        Else
            NumToName = ""
        End If
    End Function

    ''' <summary>
    ''' Returns True when any au row matches the name, unit and sex. The IDs are loaded only so they
    ''' can be counted.
    ''' </summary>
    Public Function FindUnitID(ByVal Names As String, ByVal unitname As String, ByVal sex As String) As Boolean
        Dim Findunit As Boolean
        Dim i As Integer
        Dim mycont As New OleDbConnection("provider=microsoft.jet.oledb.4.0;data source=" & OpenFileName)
        Dim myDataSet As New DataSet
        Dim mydatacommand As OleDbDataAdapter
        Dim mystr As String
        mystr = "select ID from au where name=? and unitname=? and sex=?"
        mycont.Open()
        mydatacommand = New OleDbDataAdapter(mystr, mycont)
        mydatacommand.SelectCommand.Parameters.AddWithValue("@name", Names)
        mydatacommand.SelectCommand.Parameters.AddWithValue("@unitname", unitname)
        mydatacommand.SelectCommand.Parameters.AddWithValue("@sex", sex)
        mydatacommand.Fill(myDataSet, "au")
        i = myDataSet.Tables("au").Rows.Count - 1
        If i >= 0 Then
            Findunit = True
        Else
            Findunit = False
        End If
        mycont.Close()
        myDataSet = Nothing
        mydatacommand = Nothing
        Return Findunit
    End Function

    ''' <summary>
    ''' Returns the ID of the first athlete, in Jet's row order, matching the name, unit, sex and
    ''' group; otherwise "".
    ''' </summary>
    Public Function NameSexToID(ByVal Names As String, ByVal unitname As String, ByVal sex As String, ByVal AthlerGroup As String) As String
        Dim i As Integer
        Dim ainumber As Integer
        Dim agroups As String

        Dim mycont As New OleDbConnection("provider=microsoft.jet.oledb.4.0;data source=" & OpenFileName)
        Dim myDataSet As New DataSet
        Dim mydatacommand As OleDbDataAdapter
        Dim mystr As String
        mystr = "select ID from au where name=? and unitname=? and sex=? and groups= ?"
        mycont.Open()
        mydatacommand = New OleDbDataAdapter(mystr, mycont)
        mydatacommand.SelectCommand.Parameters.AddWithValue("@name", Names)
        mydatacommand.SelectCommand.Parameters.AddWithValue("@unitname", unitname)
        mydatacommand.SelectCommand.Parameters.AddWithValue("@sex", sex)
        mydatacommand.SelectCommand.Parameters.AddWithValue("@groups", AthlerGroup)
        mydatacommand.Fill(myDataSet, "au")
        i = myDataSet.Tables("au").Rows.Count - 1
        If i >= 0 Then
            If IsDBNull(myDataSet.Tables("au").Rows(0).Item(0)) Then
                NameSexToID = ""
            Else
                NameSexToID = myDataSet.Tables("au").Rows(0).Item(0)
            End If
        Else
            NameSexToID = ""
        End If
        mycont.Close()
        myDataSet = Nothing
        mydatacommand = Nothing
    End Function

    ''' <summary>
    ''' Finds an athlete ID by name and unit, adding the number as a condition when one is given. On
    ''' no match it shows a warning box, worded by whether a number was supplied, and returns "".
    ''' </summary>
    Public Function NameToID(ByVal Names As String, ByVal unitname As String, ByVal numb As String) As String
        Dim i As Integer
        Dim ainumber As Integer
        Dim agroups As String

        Dim mycont As New OleDbConnection("provider=microsoft.jet.oledb.4.0;data source=" & OpenFileName)
        Dim myDataSet As New DataSet
        Dim mydatacommand As OleDbDataAdapter
        Dim mystr As String
        If numb <> "" Then
            mystr = "select ID from au where name=? and unitname=? and aunumber=?"
        Else
            mystr = "select ID from au where name=? and unitname=?"
        End If
        mycont.Open()
        mydatacommand = New OleDbDataAdapter(mystr, mycont)
        mydatacommand.SelectCommand.Parameters.AddWithValue("@name", Names)
        mydatacommand.SelectCommand.Parameters.AddWithValue("@unitname", unitname)
        If numb <> "" Then
            mydatacommand.SelectCommand.Parameters.AddWithValue("@aunumber", numb)
        End If
        mydatacommand.Fill(myDataSet, "au")
        i = myDataSet.Tables("au").Rows.Count - 1
        If i >= 0 Then
            If IsDBNull(myDataSet.Tables("au").Rows(0).Item(0)) Then
                NameToID = ""
            Else
                NameToID = myDataSet.Tables("au").Rows(0).Item(0)
            End If
        Else
            If numb = "" Then
                MsgBox("在系统中没有找到 " & Names & " 的信息，确定工作单位正确么？", vbCritical, "警告")
            Else
                MsgBox("在系统中编号:" & numb & " 对应的运动员不叫 " & Names, vbCritical, "警告")
            End If
            NameToID = ""
        End If
        mycont.Close()
        myDataSet = Nothing
        mydatacommand = Nothing
    End Function

    ''' <summary>
    ''' Decides whether result still holds old-style athlete numbers. It takes the first result
    ''' row's AUNumber and looks for it in au.aunumber. It returns True when that number is not
    ''' found or the lookup throws, and False when it is found.
    ''' </summary>
    Public Function isold20(ByVal thfilename As String) As Boolean
        Dim kk, jj As Integer
        Dim mycont As New OleDbConnection("provider=microsoft.jet.oledb.4.0;data source=" & thfilename)
        Dim myDataSet As New DataSet
        Dim myDataSet2 As New DataSet
        Dim mydatacommand As OleDbDataAdapter
        Dim mystrs As String
        Dim AuNUmb As String
        mystrs = "select AUNumber from result"
        mycont.Open()
        mydatacommand = New OleDbDataAdapter(mystrs, mycont)
        mydatacommand.Fill(myDataSet, "result")
        kk = myDataSet.Tables("result").Rows.Count - 1
        ' kk is the row count minus one, so the lookup runs only when result has two or more rows.
        ' With fewer rows the function returns its default, False.
        If kk > 0 Then
            AuNUmb = myDataSet.Tables("result").Rows(0).Item(0)
            If kk >= 0 Then
                Try
                    mystrs = "select id from au where aunumber=?"
                    mydatacommand = New OleDbDataAdapter(mystrs, mycont)
                    mydatacommand.SelectCommand.Parameters.AddWithValue("@aunumber", AuNUmb)
                    mydatacommand.Fill(myDataSet2, "au")
                    jj = myDataSet2.Tables("au").Rows.Count - 1
                    If jj >= 0 Then

                        isold20 = False
                    Else

                        isold20 = True
                    End If
                Catch ex As Exception
                    isold20 = True
                End Try
            Else
                isold20 = False
            End If
        End If
        mycont.Close()
        myDataSet.Dispose()
        myDataSet2.Dispose()
    End Function

    ''' <summary>
    ''' Returns the rounds of an item and group ordered by numeric sc, each trimmed and followed by
    ''' "#". For example: "预赛#决赛#".
    ''' </summary>
    Private Function get_all_sc(G_name As String, I_name As String) As String
        Dim itemsc As String
        Dim sc As String
        Dim Ki As Integer
        Dim mycont As New OleDbConnection("provider=microsoft.jet.oledb.4.0;data source=" & OpenFileName)
        Dim myDataSet As New DataSet
        Dim mydatacommand As OleDbDataAdapter
        mycont.Open()
        mydatacommand = New OleDbDataAdapter("select itemtype from exam where itemname=? and groups=? order by cint(sc)", mycont)
        mydatacommand.SelectCommand.Parameters.AddWithValue("@itemname", I_name)
        mydatacommand.SelectCommand.Parameters.AddWithValue("@groups", G_name)
        mydatacommand.Fill(myDataSet, "item")
        itemsc = ""
        For Ki = 0 To myDataSet.Tables("item").Rows.Count - 1
            itemsc += Trim(myDataSet.Tables("item").Rows(Ki).Item(0)) + "#"
        Next
        mycont.Close()
        mycont = Nothing
        Return itemsc
    End Function

    ''' <summary>
    ''' Returns "是" when result has rows for the round after item_sq with itemtype au_name, and "否"
    ''' otherwise.
    ''' </summary>
    Public Function rise(G_name As String, I_name As String, item_sq As String, au_name As String)
        Dim a1 As String = ""
        Dim span As String

        Dim i As Integer
        span = get_all_sc(G_name, I_name)
        Dim gg As String()
        Dim kk As Integer
        ' "预赛#决赛#" splits into "预赛", "决赛" and "". For item_sq "预赛", a1 becomes "决赛". For the last
        ' round, a1 is the empty trailing entry, and if item_sq is not found a1 stays "".
        gg = span.Split("#")
        For kk = 0 To gg.Length - 1
            ' Debug.Write is compiled only into debug builds, so release builds skip this trace.
            Debug.Write(kk & ">>>" & gg(kk) & vbCrLf)
            If gg(kk) <> "" Then
                If item_sq = gg(kk) Then
                    a1 = gg(kk + 1)
                End If
            End If
        Next
        Dim mycont As New OleDbConnection("provider=microsoft.jet.oledb.4.0;data source=" & OpenFileName)
        Dim myDataSet As New DataSet
        Dim mydatacommand As OleDbDataAdapter

        mycont.Open()
        mydatacommand = New OleDbDataAdapter("select * from result where item=? and groups=? and sc=? and itemtype=?", mycont)
        mydatacommand.SelectCommand.Parameters.AddWithValue("@item", I_name)
        mydatacommand.SelectCommand.Parameters.AddWithValue("@groups", G_name)
        ' a1, which holds a round name, is matched against result.sc.
        mydatacommand.SelectCommand.Parameters.AddWithValue("@sc", a1)
        mydatacommand.SelectCommand.Parameters.AddWithValue("@itemtype", au_name)
        mydatacommand.Fill(myDataSet, "item")
        i = myDataSet.Tables("item").Rows.Count
        mycont.Close()
        If i > 0 Then
            Return "是"
        Else
            Return "否"
        End If

    End Function

    ''' <summary>
    ''' Rewrites result.AuNumber from the value in au column 0 to the ID that NameToID finds from
    ''' name, unit and optional number (columns 1 to 3). Progress shows on form_goon. It returns
    ''' True after the last row and False on any exception.
    ''' </summary>
    Public Function olddbtonew(thfilename As String) As Boolean
        Try

            Dim Uname As String
            Dim i, jj As Integer
            Dim aunumber As String


            Dim mycont As New OleDbConnection("provider=microsoft.jet.oledb.4.0;data source=" & thfilename)
            Dim myDataSet As New DataSet
            Dim mydatacommand As OleDbDataAdapter
            Dim mystr As String
            mystr = "select * from au"
            mycont.Open()
            mydatacommand = New OleDbDataAdapter(mystr, mycont)
            mydatacommand.Fill(myDataSet, "au")
            jj = myDataSet.Tables("au").Rows.Count - 1
            ' form_goon is shown non-modally and refreshed on every row, so the progress bar
            ' repaints during the loop.
            form_goon.Show()

            ' Maximum is the last row index, matching the i that becomes Value on the final pass.
            form_goon.ProgressBar1.Maximum = jj
            For i = 0 To jj
                form_goon.ProgressBar1.Value = i
                form_goon.Label1.Text = i & "/" & jj
                form_goon.Refresh()
                Uname = myDataSet.Tables("au").Rows(i).Item(0)
                If IsDBNull(myDataSet.Tables("au").Rows(i).Item(3)) Then
                    ' For an athlete it cannot match, NameToID shows its warning box and returns
                    ' "". CLng then fails on "" and the catch ends the conversion.
                    aunumber = NameToID(myDataSet.Tables("au").Rows(i).Item(1), myDataSet.Tables("au").Rows(i).Item(2), "")
                Else
                    aunumber = NameToID(myDataSet.Tables("au").Rows(i).Item(1), myDataSet.Tables("au").Rows(i).Item(2), myDataSet.Tables("au").Rows(i).Item(3))
                End If

                Dim s As String = ("update result set AuNumber=? where AuNumber=?")
                Dim sqlcom As New OleDbCommand(s, mycont)
                sqlcom.Parameters.AddWithValue("@AuNumber", CLng(aunumber))
                sqlcom.Parameters.AddWithValue("@OldNumber", Uname)
                ' Each update runs on its own, with no transaction. Rows updated before an
                ' exception stay changed.
                sqlcom.ExecuteNonQuery()
                sqlcom.Dispose()

            Next
            olddbtonew = True
            form_goon.Close()
            mycont.Close()
            myDataSet.Dispose()


        Catch ex As Exception
            olddbtonew = False
            form_goon.Close()

        End Try
    End Function

    ''' <summary>
    ''' Shows InputBoxM modally, with Captions as both title and heading and mrstr prefilled. It
    ''' returns the entered text on OK and mrstr unchanged otherwise.
    ''' </summary>
    Public Function InputForm(ByVal Captions As String, ByVal mrstr As String, msg_str As String, form_height As Integer) As String

        Dim formo As New InputBoxM

        formo.Height = form_height


        formo.Text = Captions
        formo.Label1.Text = Captions
        formo.Label2.Text = msg_str
        formo.MaskedTextBox1.Text = mrstr
        formo.ShowDialog()
        If formo.DialogResult = Windows.Forms.DialogResult.OK Then
            InputForm = formo.MaskedTextBox1.Text
        Else
            InputForm = mrstr
        End If
        formo.Dispose()
    End Function

    ''' <summary>
    ''' Returns True when the exam row for the round and item has sorttype 升序, 升 or 级别. It returns
    ''' False when no row matches or the value differs; only the first row is checked.
    ''' </summary>
    Public Function ISTTJL_item(ByVal itemname As String, ByVal termtype As String) As Boolean
        Dim myadapter As OleDbDataAdapter
        Dim myconnection As OleDbConnection
        Dim myDataSet As New DataSet
        Dim myselectstr As String
        myconnection = New OleDbConnection("provider=microsoft.jet.oledb.4.0;data source=" & OpenFileName)
        myconnection.Open()

        myselectstr = "select type,sorttype from exam where itemtype=? and itemname=?"
        myadapter = New OleDbDataAdapter(myselectstr, myconnection)
        myadapter.SelectCommand.Parameters.AddWithValue("@itemtype", termtype)
        myadapter.SelectCommand.Parameters.AddWithValue("@itemname", itemname)
        myadapter.Fill(myDataSet, "item")
        Dim iz As Integer
        Dim ss As Object
        iz = myDataSet.Tables("item").Rows.Count
        myconnection.Close()
        myconnection.Dispose()
        myadapter.Dispose()
        myDataSet.Dispose()
        If iz >= 1 Then
            ss = myDataSet.Tables("item").Rows(0).Item(1)
            If myDataSet.Tables("item").Rows(0).Item(1) = "升序" Or myDataSet.Tables("item").Rows(0).Item(1) = "升" Or myDataSet.Tables("item").Rows(0).Item(1) = "级别" Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Runs the same test as ISTTJL_item after rewriting "男子" to "男" and "女生" to "女" in termtype.
    ''' Other sex words pass through unchanged.
    ''' </summary>
    Public Function ISHHTT_item(ByVal itemname As String, ByVal termtype As String) As Boolean
        Dim myadapter As OleDbDataAdapter
        Dim myconnection As OleDbConnection
        Dim myDataSet As New DataSet
        Dim myselectstr As String
        termtype = Replace(termtype, "男子", "男")
        termtype = Replace(termtype, "女生", "女")

        myconnection = New OleDbConnection("provider=microsoft.jet.oledb.4.0;data source=" & OpenFileName)
        myconnection.Open()

        myselectstr = "select type,sorttype from exam where itemtype=? and itemname=?"

        myadapter = New OleDbDataAdapter(myselectstr, myconnection)
        myadapter.SelectCommand.Parameters.AddWithValue("@itemtype", termtype)
        myadapter.SelectCommand.Parameters.AddWithValue("@itemname", itemname)
        myadapter.Fill(myDataSet, "item")
        Dim iz As Integer
        Dim ss As Object
        iz = myDataSet.Tables("item").Rows.Count
        myconnection.Close()
        myconnection.Dispose()
        myadapter.Dispose()
        myDataSet.Dispose()
        If iz >= 1 Then
            ss = myDataSet.Tables("item").Rows(0).Item(1)
            If myDataSet.Tables("item").Rows(0).Item(1) = "升序" Or myDataSet.Tables("item").Rows(0).Item(1) = "升" Or myDataSet.Tables("item").Rows(0).Item(1) = "级别" Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Returns every fz.FZ value as "#a#b", with a leading "#" and none at the end, or "" when the
    ''' table is empty.
    ''' </summary>
    Public Function load_fengzhi() As String
        Dim kk As Integer
        Dim i As Integer

        Dim mycont As New OleDbConnection("provider=microsoft.jet.oledb.4.0;data source=" & OpenFileName)
        Dim myDataSet As New DataSet
        Dim mydatacommand As OleDbDataAdapter
        Dim mystrs As String
        mystrs = "select FZ from fz"
        mycont.Open()
        mydatacommand = New OleDbDataAdapter(mystrs, mycont)
        mydatacommand.Fill(myDataSet, "fz")
        kk = myDataSet.Tables("fz").Rows.Count
        load_fengzhi = ""
        If kk >= 1 Then
            For i = 0 To kk - 1
                load_fengzhi = load_fengzhi + "#" & myDataSet.Tables("fz").Rows(i).Item(0)
            Next
        Else
            load_fengzhi = ""
        End If
        mydatacommand = Nothing
        myDataSet = Nothing
        mycont.Close()
    End Function

    ''' <summary>
    ''' Returns bzfznum.fz for the itemtype. When no row matches or the value is null, it returns
    ''' the text "没值", which callers can test for.
    ''' </summary>
    Public Function load_value(ByVal biaozhun As String) As String
        Dim kk As Integer
        Dim mycont As New OleDbConnection("provider=microsoft.jet.oledb.4.0;data source=" & OpenFileName)
        Dim myDataSet As New DataSet
        Dim mydatacommand As OleDbDataAdapter
        Dim mystrs As String
        mystrs = "select fz from bzfznum where itemtype=?"
        mycont.Open()
        mydatacommand = New OleDbDataAdapter(mystrs, mycont)
        mydatacommand.SelectCommand.Parameters.AddWithValue("@itemtype", biaozhun)
        mydatacommand.Fill(myDataSet, "fz")
        kk = myDataSet.Tables("fz").Rows.Count

        If kk < 1 Then
            load_value = "没值"
        Else
            If IsDBNull(myDataSet.Tables("fz").Rows(0).Item(0)) Then
                load_value = "没值"
            Else
                load_value = myDataSet.Tables("fz").Rows(0).Item(0)
            End If
        End If


        mydatacommand = Nothing
        myDataSet = Nothing
        mycont.Close()

    End Function

    ''' <summary>
    ''' Removes every character that is not 0 to 9. For example, "A12-3" becomes "123". The return
    ''' type is Object.
    ''' </summary>
    Public Function getnum(ByVal str1 As String)
        Return Regex.Replace(str1, "[^0-9]", "", RegexOptions.Compiled)  '获取str1中的数字

    End Function

    ''' <summary>
    ''' Returns the column 0 values of include_item as "#a#b#". It returns "" when the table is
    ''' missing or has no rows.
    ''' </summary>
    Public Function head_mpp_sports() As String
        Dim Mpp_sports_Year As Integer
        Dim mycont As New OleDbConnection("provider=microsoft.jet.oledb.4.0;data source=" & OpenFileName)
        Dim table_report As DataTable
        Dim table_Row As DataRow
        Dim alltables As Integer
        Dim table As String
        mycont.Open()
        With mycont
            ' The restriction array limits the schema rows to user tables of type TABLE. The loop
            ' below only checks that include_item is present before it is queried.
            table_report = .GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})
            alltables = 0
        End With
        table = False
        For Each table_Row In table_report.Rows
            If table_Row("TABLE_NAME") = "include_item" Then
                alltables = 1
                Exit For
            End If
        Next

        If alltables = 1 Then


            Dim Sql1 As String = "select * from include_item"
            Dim Mpp_Adapter As New OleDbDataAdapter(Sql1, mycont)
            Dim Ds_d As New DataSet
            Mpp_Adapter.Fill(Ds_d, "item")
            Mpp_sports_Year = Ds_d.Tables("item").Rows.Count
            If Mpp_sports_Year > 0 Then
                table = "#"
                For i As Integer = 0 To Mpp_sports_Year - 1
                    table = table & Ds_d.Tables("item").Rows(i).Item(0) & "#"
                Next
            Else
                table = ""
            End If

        Else
            table = ""
        End If


        mycont.Close()
        Return table
    End Function

    ''' <summary>
    ''' Finds the first result row after id (in id order) for the item and returns "id#name". The id
    ''' in the result is the one passed in, not the found row's. It returns "" when there is no row
    ''' or the name is null.
    ''' </summary>
    Public Function get_all_au(ByVal id As Integer, ByVal Item_name As String) As String
        Dim mycont As New OleDbConnection("provider=microsoft.jet.oledb.4.0;data source=" & OpenFileName)
        mycont.Open()
        Dim myDataSet As New DataSet
        Dim mysql = "select name from result where id>" & id & " and item=? order by id"

        Dim Mpp_Adapter As New OleDbDataAdapter(mysql, mycont)
        Mpp_Adapter.SelectCommand.Parameters.AddWithValue("@item", Item_name)
        Mpp_Adapter.Fill(myDataSet, "au")
        mycont.Close()

        Dim nin As Integer = myDataSet.Tables("au").Rows.Count

        Dim myname As String
        If nin > 0 Then
            If IsDBNull(myDataSet.Tables("au").Rows(0).Item(0)) Then
                myname = ""
            Else
                myname = id & "#" & myDataSet.Tables("au").Rows(0).Item(0)
            End If
        Else
            myname = ""
        End If

        If myname <> "" Then
            Dim findno As String
            Dim mnamestr() As String
            ' The rebuild drops empty parts. For example, id 5 and name "A" give "##5#A", which
            ' becomes "5#A" after the Replace.
            findno = "#"
            mnamestr = Split(myname, "#")
            For i As Integer = LBound(mnamestr) To UBound(mnamestr)
                If mnamestr(i) <> "" Then
                    findno = findno + "#" + mnamestr(i)
                End If
            Next
            If findno = "#" Or findno = "" Then
                myname = ""
            Else
                myname = findno.Replace("##", "")
            End If
        Else
            myname = ""
        End If

        myDataSet.Dispose()
        Mpp_Adapter.Dispose()
        Return myname
    End Function

    ''' <summary>
    ''' Returns True when at least one Number=2 row for the item lies strictly between id and the
    ''' next Number=1 row for that item. With no later Number=1 row, min() yields Null, the
    ''' comparison matches nothing and the result is False.
    ''' </summary>
    Public Function is_part_au(ByVal id As Integer, ByVal Item_name As String) As Boolean
        Dim mycont As New OleDbConnection("provider=microsoft.jet.oledb.4.0;data source=" & OpenFileName)
        mycont.Open()
        Dim mysql As String = "select Number from result where id>" & id & " and id<(select min(id) from result where id>" & id & " and Number=1 and item=?) and Number=2 and item=? order by id"

        Dim myDataSet As New DataSet
        Dim Mpp_Adapter As New OleDbDataAdapter(mysql, mycont)
        ' Both ? markers take the item name and are bound by position: the subquery's marker
        ' first, then the outer query's.
        Mpp_Adapter.SelectCommand.Parameters.AddWithValue("@item1", Item_name)
        Mpp_Adapter.SelectCommand.Parameters.AddWithValue("@item2", Item_name)
        Mpp_Adapter.Fill(myDataSet, "au")
        mycont.Close()

        Dim mycont2 As Integer = myDataSet.Tables("au").Rows.Count

        If mycont2 > 0 Then

            is_part_au = True
        Else
            is_part_au = False
        End If
        myDataSet.Dispose()
        Mpp_Adapter.Dispose()
    End Function

    ''' <summary>
    ''' Returns modelnum for an item matched by name only, in any group, truncated by Int. It
    ''' returns 1 when no row matches or the value is null.
    ''' </summary>
    Public Function get_mpp_itemnumber(ByVal Item_name As String) As Integer
        Dim mycont As New OleDbConnection("provider=microsoft.jet.oledb.4.0;data source=" & OpenFileName)

        Dim mystrnum As Integer
        Dim mysql As String = "select modelnum from item where name=?"
        Dim myDataSet As New DataSet
        mycont.Open()
        Dim Mpp_Adapter As New OleDbDataAdapter(mysql, mycont)
        Mpp_Adapter.SelectCommand.Parameters.AddWithValue("@name", Item_name)
        Mpp_Adapter.Fill(myDataSet, "item")
        Dim aa As Integer = myDataSet.Tables("item").Rows.Count
        If aa < 1 Then
            mystrnum = 1
        Else
            If IsDBNull(myDataSet.Tables("item").Rows(0).Item(0)) Then
                mystrnum = 1
            Else
                mystrnum = Int(myDataSet.Tables("item").Rows(0).Item(0))
            End If
        End If

        myDataSet.Dispose()
        Mpp_Adapter.Dispose()
        mycont.Dispose()
        Return mystrnum
    End Function

    ''' <summary>
    ''' Maps "#"-separated IDs to athlete numbers joined by "#", dropping empty or unknown IDs.
    ''' "#3#7" builds "##n3#n7", which becomes "n3#n7"; if nothing is found the result is "". A
    ''' single ID without "#" is looked up directly. Every lookup opens its own connection.
    ''' </summary>
    Public Function get_Au_number(ByVal IDstr As String) As String

        If IDstr = "" Then
            get_Au_number = ""
        Else
            If InStr(IDstr, "#") > 0 Then
                get_Au_number = "#"
                Dim IDsn() As String
                Dim iiz As Integer
                Dim thoh As String
                IDsn = Split(IDstr, "#")
                For iiz = LBound(IDsn) To UBound(IDsn)
                    thoh = IdToNumber(IDsn(iiz))
                    If thoh <> "" Then
                        get_Au_number = get_Au_number & "#" & thoh
                    End If
                Next
                get_Au_number = Replace(get_Au_number, "##", "")
                If get_Au_number = "#" Then
                    get_Au_number = ""
                End If
            Else
                get_Au_number = IdToNumber(IDstr)
            End If
        End If
    End Function
    ''' <summary>
    ''' Does the same as get_Au_number but maps each ID to the athlete's name through IdToName.
    ''' </summary>
    Public Function get_Au_name(ByVal IDstr As String) As String

        If IDstr = "" Then
            get_Au_name = ""
        Else
            If InStr(IDstr, "#") > 0 Then
                get_Au_name = "#"
                Dim IDsn() As String
                Dim iiz As Integer
                Dim thoh As String
                IDsn = Split(IDstr, "#")
                For iiz = LBound(IDsn) To UBound(IDsn)
                    thoh = IdToName(IDsn(iiz))
                    If thoh <> "" Then
                        get_Au_name = get_Au_name & "#" & thoh
                    End If
                Next
                get_Au_name = Replace(get_Au_name, "##", "")
                If get_Au_name = "#" Then
                    get_Au_name = ""
                End If
            Else
                get_Au_name = IdToName(IDstr)
            End If
        End If




    End Function

    ''' <summary>
    ''' Returns a random ordering of 1 to allnum as "#a#b…" with a leading "#". For example, 3 might
    ''' give "#2#3#1", and 0 gives "".
    ''' </summary>
    Public Function getfenzunum_str(ByVal allnum As Integer) As String
        Dim as1 As Integer
        Dim ar(allnum - 1) As Long, ks As Integer
        Randomize()
        For as1 = 0 To allnum - 1 Step 1
            ' Each slot draws a whole number from 1 to allnum, because Rnd lies in [0,1).
            ar(as1) = Int((allnum - 1 + 1) * Rnd() + 1)
            For ks = 0 To as1 - 1
                If ar(as1) = ar(ks) Then
                    ' On a duplicate the loop counter is stepped back, so Next brings it to the
                    ' same slot and a new number is drawn there.
                    as1 -= 1
                    Exit For
                End If
            Next
        Next
        getfenzunum_str = ""
        For ks = 0 To allnum - 1
            getfenzunum_str = getfenzunum_str & "#" & ar(ks)
        Next


    End Function

    ''' <summary>
    ''' Returns True for the six marker symbols listed below and False for any other text, including
    ''' the empty string.
    ''' </summary>
    Public Function is_sign(ByVal str As String) As Boolean
        If str = "√" Then
            Return True
        ElseIf str = "×" Then
            Return True
        ElseIf str = "●" Then
            Return True
        ElseIf str = "◐" Then
            Return True
        ElseIf str = "△" Then
            Return True
        ElseIf str = "※" Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Returns True when the trimmed text starts with "*" and ends with "组", as in "*甲组". The
    ''' parameter is untyped, so Trim converts whatever is passed.
    ''' </summary>
    Public Function is_NewTeam(ByVal str) As Boolean
        str = Trim(str)
        Dim gftd, ksftd As String
        gftd = Right(str, 1)
        ksftd = Left(str, 1)
        If gftd = "组" And ksftd = "*" Then
            Return True
        Else
            Return False
        End If
    End Function
End Module
End Namespace
