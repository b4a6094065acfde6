' Drives the main form's left-hand navigation and resets the shared workspace before each view.
' Five section buttons call showlabel, which shows that section's link labels in a two-column
' grid, hides every other section's labels and restacks the buttons so the chosen one sits under
' its predecessors. Each link label handler either opens a dialog or separate form, or calls Rwin
' to clear panels, toolbar state and grid settings before loading a view into Grid1. Several
' report entries run only when the registration check passes, and helpme writes three-part
' guidance into the help text box.
Namespace drareno
Partial Public Class SpcmsMain
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Serves both as the title of message boxes and as a prefix on some message texts.
    ''' </summary>
    Private Const msgboxstart As String = "提示"
    ''' <summary>
    ''' Table name assigned to NowTable before the grid is rebound after an event row is added.
    ''' </summary>
    Private Const rSt_BMITEM As String = "items"
    ''' <summary>
    ''' Font face used when the help text size is changed.
    ''' </summary>
    Private Const hzk As String = "宋体"

    ''' <summary>
    ''' n picks the section (1 to 5) whose labels are shown; every other group is hidden, so any
    ''' value outside 1 to 5 hides all labels and leaves the buttons where they are.
    ''' </summary>
    Private Sub showlabel(ByVal n As Integer)
        Dim LablesWid As Integer
        ' The right-hand column sits further out on a wide navigation pane: a splitter at 216 or
        ' more puts it at x=177, otherwise at x=107, while the left column is always at x=12.
        If SplitContainer.SplitterDistance > 215 Then
            LablesWid = 177
        Else
            LablesWid = 107
        End If
        ' Each section button takes one 24-pixel step of height, so a section's first label row
        ' moves down 25 pixels per button stacked above it: 45, 70, 95, 120 and 145 for sections 1
        ' to 5.
        Dim lableHei As Integer = 25 '默认高度
        If n = 1 Then
            ' Buttons below the chosen section stack up from the bottom edge; with a container
            ' height of 600 this gives tops of 505, 529, 553 and 575 for Button02 to Button05.
            Button02.Top = SplitContainer.Height - (lableHei - 1) * 4 + 1
            Button03.Top = SplitContainer.Height - (lableHei - 1) * 3 + 1
            Button04.Top = SplitContainer.Height - (lableHei - 1) * 2 + 1
            Button05.Top = SplitContainer.Height - lableHei
            Label_01.Show()
            Label_02.Show()
            Label_03.Show()
            Label_07.Show()
            Label_08.Show()
            Label_04.Show()
            Label_05.Show()
            Label_06.Show()
            Label_01.Left = 12
            Label_01.Top = 45
            Label_02.Left = LablesWid
            Label_02.Top = 45
            Label_03.Left = 12
            Label_03.Top = 130
            Label_04.Left = LablesWid
            Label_04.Top = 130
            Label_06.Left = 12
            Label_06.Top = 205
            Label_05.Left = LablesWid
            Label_05.Top = 205
            Label_07.Left = 12
            Label_07.Top = 280
            Label_08.Left = LablesWid
            Label_08.Top = 280
        Else
            Label_01.Hide()
            Label_02.Hide()
            Label_03.Hide()
            Label_04.Hide()
            Label_05.Hide()
            Label_06.Hide()
            Label_07.Hide()
            Label_08.Hide()
        End If

        ' Section 2 keeps Button02 just below Button01 at y=24, and pushes Button03 to Button05 to
        ' the bottom.
        If n = 2 Then
            Button02.Top = lableHei - 1
            Button05.Top = SplitContainer.Height - lableHei
            Button04.Top = SplitContainer.Height - (lableHei - 1) * 2 + 1
            Button03.Top = SplitContainer.Height - (lableHei - 1) * 3 + 1
            Label_11.Show()
            Label_12.Show()
            Label_15.Show()
            Label_13.Show()
            Label_14.Show()
            Label_11.Left = 12
            Label_11.Top = 70
            Label_12.Left = LablesWid
            Label_12.Top = 70
            Label_13.Left = 12
            Label_13.Top = 145
            Label_14.Left = LablesWid
            Label_14.Top = 145
            Label_15.Left = 12
            Label_15.Top = 220

        Else
            Label_11.Hide()
            Label_12.Hide()
            Label_15.Hide()
            Label_13.Hide()
            Label_14.Hide()
        End If

        If n = 3 Then
            ' Docking is switched off here and in section 4 so that the Top values take effect;
            ' sections 1, 2 and 5 leave Dock as it was already set.
            Button02.Dock = System.Windows.Forms.DockStyle.None
            Button02.Top = lableHei - 1
            Button03.Dock = System.Windows.Forms.DockStyle.None
            Button03.Top = (lableHei - 1) * 2
            Button04.Dock = System.Windows.Forms.DockStyle.None
            Button04.Top = SplitContainer.Height - (lableHei - 1) * 2 + 1
            Button05.Dock = System.Windows.Forms.DockStyle.None
            Button05.Top = SplitContainer.Height - lableHei
            Label_21.Show()
            Label_22.Show()
            Label_23.Show()
            Label_24.Show()
            Label_25.Show()
            Label_26.Show()
            Label_27.Show()
            Label_28.Show()
            Label_29.Show()
            Label_2A.Show()
            Label_21.Left = 12
            Label_21.Top = 95
            Label_22.Left = LablesWid
            Label_22.Top = 95
            Label_23.Left = 12
            Label_23.Top = 170
            Label_24.Left = LablesWid
            Label_24.Top = 170
            Label_25.Left = 12
            Label_25.Top = 245
            Label_26.Left = LablesWid
            Label_26.Top = 245
            Label_27.Left = 12
            Label_27.Top = 320
            Label_28.Left = LablesWid
            Label_28.Top = 320
            Label_29.Left = 12
            Label_29.Top = 395
            Label_2A.Left = LablesWid
            Label_2A.Top = 395
        Else
            Label_21.Hide()
            Label_22.Hide()
            Label_23.Hide()
            Label_24.Hide()
            Label_25.Hide()
            Label_26.Hide()
            Label_27.Hide()
            Label_28.Hide()
            Label_29.Hide()
            Label_2A.Hide()
        End If

        If n = 4 Then
            ' buddnum is assigned only when section 4 is chosen; no other section changes it.
            buddnum = 3
            Button02.Dock = System.Windows.Forms.DockStyle.None
            Button02.Top = lableHei - 1
            Button03.Dock = System.Windows.Forms.DockStyle.None
            Button03.Top = (lableHei - 1) * 2
            Button04.Dock = System.Windows.Forms.DockStyle.None
            Button04.Top = (lableHei - 1) * 3
            Button05.Top = SplitContainer.Height - lableHei
            Label_31.Show()
            Label_32.Show()
            Label_33.Show()
            Label_34.Show()
            Label_35.Show()
            Label_36.Show()
            Label_31.Left = 12
            Label_31.Top = 120
            Label_32.Left = LablesWid
            Label_32.Top = 120
            Label_33.Left = 12
            Label_33.Top = 220
            Label_34.Left = LablesWid
            Label_34.Top = 220
            Label_35.Left = 12
            Label_35.Top = 320
            Label_36.Left = LablesWid
            Label_36.Top = 320
        Else
            Label_31.Hide()
            Label_32.Hide()
            Label_33.Hide()
            Label_34.Hide()
            Label_35.Hide()
            Label_36.Hide()
        End If

        ' Section 5 is last, so all buttons stack at the top (24, 48, 72, 96) and its labels start
        ' at y=145.
        If n = 5 Then
            Button02.Top = lableHei - 1
            Button03.Top = (lableHei - 1) * 2
            Button04.Top = (lableHei - 1) * 3
            Button05.Top = (lableHei - 1) * 4
            Label_41.Show()
            Label_42.Show()
            Label_43.Show()
            Label_44.Show()
            Label_45.Show()
            Label_46.Show()
            Label_47.Show()
            Label_41.Left = 12
            Label_41.Top = 145
            Label_42.Left = LablesWid
            Label_42.Top = 145
            Label_43.Left = 12
            Label_43.Top = 220
            Label_44.Left = LablesWid
            Label_44.Top = 220
            Label_45.Left = 12
            Label_45.Top = 295
            Label_46.Left = LablesWid
            Label_46.Top = 295
            Label_47.Left = 12
            Label_47.Top = 370
        Else
            Label_41.Hide()
            Label_42.Hide()
            Label_43.Hide()
            Label_44.Hide()
            Label_45.Hide()
            Label_46.Hide()
            Label_47.Hide()
        End If
    End Sub

    Private Sub Button01_Click(sender As Object, e As EventArgs) Handles Button01.Click
        showlabel(1)
    End Sub

    Private Sub Button02_Click(sender As Object, e As EventArgs) Handles Button02.Click
        showlabel(2)
    End Sub

    Private Sub Button03_Click(sender As Object, e As EventArgs) Handles Button03.Click
        showlabel(3)
        ' The three strings are wrapped in double quotes and become the three lines of the help
        ' box.
        helpme(Chr(34) & "系统设置" & Chr(34), Chr(34) & "参赛代表队名单数据导入" & Chr(34), Chr(34) & "为方便报项赛区机要人员将名单库文件制作在U盘中在赛区内转移,制谱程序的名单库数据导入" & Chr(34))
    End Sub

    Private Sub Button04_Click(sender As Object, e As EventArgs) Handles Button04.Click
        showlabel(4)
    End Sub

    Private Sub Button05_Click(sender As Object, e As EventArgs) Handles Button05.Click
        showlabel(5)
    End Sub

    Private Sub SpcmsMain_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Pins the menu strip and tool strip at the top on every resize, the tool strip 25 pixels
        ' below the menu.
        MenuStrip.Top = 0
        ToolStrip.Top = 25
    End Sub

    Private Sub Label51_Click(sender As Object, e As EventArgs) Handles Label_41.Click
        Rwin()
        ' Rwin has just set the splitter to 40; this report view widens it to 65.
        MyMsz.SplitterDistance = 45 + 20

        ItemREport1()
    End Sub

    Private Sub Label52_Click(sender As Object, e As EventArgs) Handles Label_42.Click
        Rwin()
        MyMsz.SplitterDistance = 45 + 20

        ItemREport2()
    End Sub

    Private Sub Label53_Click(sender As Object, e As EventArgs) Handles Label_43.Click
        ' VB's And and Or do not short-circuit, so both MD5 codes are computed every time; access
        ' is granted when NT888 is set and the stored code matches GetCode, or when it matches
        ' GetCode32 regardless of NT888.
        If (NT888 And RegUserCode = MD5.GetCode(RegUnit, RegUsername)) Or RegUserCode = MD5.GetCode32(RegUnit, RegUsername) Then
            Rwin()
            ItemREport3()
        Else
            ' Without a matching code the report is not loaded; a notice is shown and a control
            ' panel command is started minimized.
            MsgBox(msgboxstart & "您还没有注册本软件，只有注册用户才能使用更多功能，详情请访问““帮助””菜单中的《关于软件注册》", MsgBoxStyle.Information, msgboxstart)
            Shell("control userpasswords2", AppWinStyle.MinimizedFocus)
        End If
    End Sub

    Private Sub Label54_Click(sender As Object, e As EventArgs) Handles Label_44.Click
        If (NT888 And RegUserCode = MD5.GetCode(RegUnit, RegUsername)) Or RegUserCode = MD5.GetCode32(RegUnit, RegUsername) Then
            Rwin()
            ItemREport4()
        Else
            MsgBox(msgboxstart & "您还没有注册本软件，只有注册用户才能使用更多功能，详情请访问““帮助””菜单中的《关于软件注册》", MsgBoxStyle.Information, msgboxstart)
            Shell("control userpasswords2", AppWinStyle.MinimizedFocus)
        End If
    End Sub

    Private Sub Label43_Click(sender As Object, e As EventArgs) Handles Label_33.Click
        ' The main form is hidden and ProessMode is set before the processing form is shown.
        Me.Hide()
        ProessMode = True
        Itemprocess.Show()
    End Sub

    Private Sub Label42_Click(sender As Object, e As EventArgs) Handles Label_32.Click
        Me.Hide()
        ItemCheck.Show()
    End Sub

    Private Sub Label41_Click(sender As Object, e As EventArgs) Handles Label_31.Click
        Rwin()
        ItemList()
    End Sub

    Private Sub Label35_Click(sender As Object, e As EventArgs) Handles Label_25.Click
        ' Opens a document kept in a subfolder of the program's startup directory, handing the
        ' full path to Process.Start.
        Dim ProgramTablefullname As String = Application.StartupPath & "\除名单裁判号外项目登入制谱\裁判号获取流程.docx"
        System.Diagnostics.Process.Start(ProgramTablefullname)
    End Sub

    Private Sub Label34_Click(sender As Object, e As EventArgs) Handles Label_24.Click
        Dim myitemPro As New ItemProgamList
        myitemPro.ShowDialog()
    End Sub

    Private Sub Label33_Click(sender As Object, e As EventArgs) Handles Label_23.Click
        time_view.ShowDialog()
    End Sub

    Private Sub Label32_Click(sender As Object, e As EventArgs) Handles Label_22.Click
        Dim SQL As String = "select * from rST_Group"
        ' Starts at None so that, when isnull_Result returns False and the group dialog is
        ' skipped, the OK test below fails and no prompt appears.
        Dim groupResult As System.Windows.Forms.DialogResult = System.Windows.Forms.DialogResult.None
        If isnull_Result(SQL) Then groupResult = SetItemGroup.ShowDialog()
        ' The follow-up prompt appears only when the group dialog returned OK and errproess is not
        ' set.
        If Not errproess And groupResult = System.Windows.Forms.DialogResult.OK Then
            Dim YorN As Integer = MsgBox("环境设置为男女一组：需要重新制谱（共享浏览报名文件数据）吗？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, msgboxstart)
            ' 6 is the Yes result of MsgBox, so only a Yes answer opens time_view.
            If YorN = 6 Then
                time_view.ShowDialog()
            End If
        End If
    End Sub

    Private Sub Label31_Click(sender As Object, e As EventArgs) Handles Label_21.Click
        ' SetNumForm is shown only when check_num returns True.
        If check_num() Then SetNumForm.ShowDialog()
    End Sub

    Private Sub Label25_Click(sender As Object, e As EventArgs) Handles Label_14.Click
        Rwin()
        SUBAthleTABLE()
    End Sub

    Private Sub Label22_Click(sender As Object, e As EventArgs) Handles Label_12.Click
        ExcelToItem.ShowDialog()

    End Sub

    Private Sub Label24_Click(sender As Object, e As EventArgs) Handles Label_13.Click
        time_process.ShowDialog()
    End Sub

    Private Sub Label23_Click(sender As Object, e As EventArgs) Handles Label_15.Click
        unit_item_report.ShowDialog()
    End Sub

    Private Sub Label21_Click(sender As Object, e As EventArgs) Handles Label_11.Click
        '导出到报名库
        ItemToexcel.ShowDialog()
    End Sub

    Private Sub Label14_Click(sender As Object, e As EventArgs) Handles Label_04.Click
        Rwin()
        SUBJLGL()
    End Sub

    Private Sub Label13_Click(sender As Object, e As EventArgs) Handles Label_03.Click
        Rwin()
        SUBDWGL()

    End Sub

    Private Sub Label12_Click(sender As Object, e As EventArgs) Handles Label_02.Click
        Rwin()
        checkTimecost()
        SUBFZXMGL()
    End Sub

    Private Sub Label11_Click(sender As Object, e As EventArgs) Handles Label_01.Click
        Rwin()
        SUBFZGL()
    End Sub

    ''' <summary>
    ''' Puts the workspace back into a neutral state before a view is loaded: floating panels hidden
    ''' and moved, editing and save controls disabled, the changeed flag cleared and Grid1 unlocked.
    ''' Callers run it first and then load their own view, which turns on what it needs.
    ''' </summary>
    Private Sub Rwin()
        MyMsz.SplitterDistance = 40
        Button_ADD.Visible = False
        ToolStripButtonQN.Visible = False
        panelFZ.Visible = False
        MyMxd.Visible = False
        MyMsz.Visible = False
        Panel1.Enabled = False
        Panel2.Enabled = False
        Panel3.Enabled = False
        Panel4.Enabled = False
        Panel5.Enabled = False
        PanelJL.Visible = False
        PanelBJCX.Visible = False
        PanelCJ.Visible = False
        PanelJXTJ.Visible = False
        PanelClass.Visible = False
        PanelJL.Visible = False
        PanelBJCX.Visible = False
        PanelCJ.Visible = False
        PanelJXTJ.Visible = False
        PanelClass.Visible = False
        ' Each floating panel is parked 60 pixels from the right edge of SplitContainer1 and 10
        ' from the top; for a width of 900 and a 300-pixel panel, Left becomes 540.
        panelFZ.Left = SplitContainer1.Width - panelFZ.Width - 60
        PanelJL.Left = SplitContainer1.Width - PanelJL.Width - 60
        PanelBJCX.Left = SplitContainer1.Width - PanelBJCX.Width - 60
        PanelCJ.Left = SplitContainer1.Width - PanelCJ.Width - 60
        PanelJXTJ.Left = SplitContainer1.Width - PanelJXTJ.Width - 60
        PanelClass.Left = SplitContainer1.Width - PanelClass.Width - 60
        panelFZ.Top = 10
        PanelJL.Top = 10
        PanelBJCX.Top = 10
        PanelCJ.Top = 10
        PanelJXTJ.Top = 10
        PanelClass.Top = 10
        Grid1.Locked = False
        ToolStripButtonToExcel.Enabled = False
        ToolStripButtonsave.Visible = False
        changeed = False
        SaveToolStripMenuItem.Enabled = False
        ButtonSave.Enabled = False
        ToolStripButtonDel.Enabled = False
        ToolStripButton4.Enabled = False
        findToolStripMenuItem.Visible = False
        ' Columns 4 and 5 go back to plain text cells and row numbers are turned off; an exception
        ' here, for example from a column index the grid does not have, is caught and ignored so
        ' the reset still finishes.
        Try
            Grid1.Column(4).CellType = FlexCell.CellTypeEnum.TextBox
            Grid1.Column(5).CellType = FlexCell.CellTypeEnum.TextBox
            Grid1.DisplayRowNumber = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns to the start screen: MyMxd is shown instead of MyMsz, Panels 1 to 5 are enabled
    ''' again, and the save, delete and export controls stay off.
    ''' </summary>
    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click
        MyMsz.Visible = False
        MyMxd.Visible = True
        MyMxd.Visible = True
        Panel1.Enabled = True
        Panel2.Enabled = True
        Panel3.Enabled = True
        Panel4.Enabled = True
        Panel5.Enabled = True
        SaveToolStripMenuItem.Enabled = False
        ButtonSave.Enabled = False

        ToolStripButtonDel.Enabled = False
        PanelJL.Visible = False
        PanelBJCX.Visible = False
        PanelCJ.Visible = False
        PanelClass.Visible = False

        Grid1.Locked = False
        ToolStripButtonToExcel.Enabled = False
        ToolStripButtonsave.Visible = False
        changeed = False
        ToolStripButton4.Enabled = False
        findToolStripMenuItem.Visible = False
        ToolStripButtonQN.Visible = False
        helpme("", Chr(34) & "欢迎进入体育竞赛项目处理软件" & Chr(34), "")
    End Sub

    Private Sub Label15_Click(sender As Object, e As EventArgs) Handles Label_05.Click
        ProRecordIn.ShowDialog()
    End Sub

    Private Sub Button12_Click(sender As Object, e As EventArgs) Handles Button_ADD.Click

        ' LabelDQWZ.Text names the current section, as the views set it. Only the groups, events and
        ' units views add a row, and any other value does nothing.
        Select Case LabelDQWZ.Text
            Case "µ±Ç°Î»ÖÃ£º¸±³ÌÐòÖ´ÐÐ¸¡¶¯Òµ£®Í¨ÓÃÏî¹ÜÀí¡£"
                DialigFZGL.ShowDialog()
                SUBFZGL()
            Case "µ±Ç°Î»ÖÃ£º¸±³ÌÐòÖ´ÐÐ¸¡¶¯Òµ£®Ä¿Â¼·ÖÀà¡£"
                ' An event cannot be added before a group exists, so an empty group box stops here
                ' with an error message.
                If ComboBoxGroup.Text = "" Then
                    MsgBox("未设置组的情况下，如何添加项目？请先设置分组！", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, msgboxstart)
                Else
                    DiaLog_Add_Item.ShowDialog()
                    NowTable = rSt_BMITEM
                    ' Redraw is turned off while the grid is rebound and switched back on
                    ' afterwards, followed by one explicit refresh.
                    Grid1.AutoRedraw = False
                    SetDataBinding()
                    Grid1.AutoRedraw = True
                    Grid1.Refresh()
                End If

            Case "µ±Ç°Î»ÖÃ£º¸±³ÌÐòÖ´ÐÐ¸¡¶¯Òµ£®³ÌÐò¶¨ÒåµÄ¡°×Ô´ø¡±¶ÔÏó¡£"
                Dialog_Unit_Add.ShowDialog()
                SUBDWGL()
                ' The unit list is reloaded first, then focus is placed on column 2 of the row two
                ' above the end; with 10 rows that is row 8.
                If Dialog_Unit_Add.DialogResult = Windows.Forms.DialogResult.OK Then
                    Grid1.Cell(Grid1.Rows - 2, 2).SetFocus()
                End If
        End Select


    End Sub

    Private Sub ToolStripMenuItem4_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem4.Click
        SetGrade.ShowDialog()
    End Sub

    Private Sub LinkLabel17_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel17.LinkClicked
        ' Same registration check as the report labels; on success it also switches the navigation
        ' to section 5 so the labels match the report shown.
        If (NT888 And RegUserCode = MD5.GetCode(RegUnit, RegUsername)) Or RegUserCode = MD5.GetCode32(RegUnit, RegUsername) Then
            Rwin()
            showlabel(5)
            ItemREport4()
        Else
            MsgBox(msgboxstart & "您还没有注册本软件，只有注册用户才能使用更多功能，详情请访问““帮助””菜单中的《关于软件注册》", MsgBoxStyle.Information, msgboxstart)
            Shell("control userpasswords2", AppWinStyle.MinimizedFocus)
        End If
    End Sub

    Private Sub cjpf_ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles cjpf_ToolStripMenuItem.Click
        Dialog_CGPF.ShowDialog()
    End Sub

    Private Sub ckbmbToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ckbmbToolStripMenuItem.Click
        ' Opens the same view as Label_14, but also switches the navigation to section 2.
        Rwin()
        showlabel(2)

        SUBAthleTABLE()
    End Sub

    Private Sub myhelpToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles myhelpToolStripMenuItem.Click
        ' The menu check mark and the help pane stay in step: checked shows Panel2, unchecked
        ' collapses it.
        myhelpToolStripMenuItem.Checked = Not myhelpToolStripMenuItem.Checked
        SplitContainer2.Panel2Collapsed = Not myhelpToolStripMenuItem.Checked
    End Sub

    ''' <summary>
    ''' Joins the three parts with CRLF, so an empty part leaves a blank line in the help box.
    ''' </summary>
    Private Sub helpme(ByVal msg1 As String, ByVal msg2 As String, ByVal msg3 As String)
        textboxhelp.Text = msg1 & vbCrLf & msg2 & vbCrLf & msg3
    End Sub

    Private Sub DJToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DJToolStripMenuItem.Click
        If (NT888 And RegUserCode = MD5.GetCode(RegUnit, RegUsername)) Or RegUserCode = MD5.GetCode32(RegUnit, RegUsername) Then
            Rwin()
            showlabel(5)
            ItemREport4()
        Else
            MsgBox(msgboxstart & "您还没有注册本软件，只有注册用户才能使用更多功能，详情请访问““帮助””菜单中的《关于软件注册》", MsgBoxStyle.Information, msgboxstart)
            Shell("control userpasswords2", AppWinStyle.MinimizedFocus)
        End If
    End Sub

    Private Sub NumericUpDown2_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown2.ValueChanged
        ' The spinner value becomes the font size, measured in world units rather than points.
        textboxhelp.Font = New Drawing.Font(hzk, NumericUpDown2.Value, FontStyle.Regular, GraphicsUnit.World)
    End Sub

    Private Sub Label20_Click(sender As Object, e As EventArgs) Handles Label20.Click
        ' The label's own text records which state the pane is in: with the &H text the current
        ' splitter position is saved to PanSH before the pane is shrunk to a 25-pixel strip
        ' (height 400 gives 375), and the other text restores PanSH.
        If Label20.Text = "操作提示(&H)" Then
            PanSH = SplitContainer2.SplitterDistance
            SplitContainer2.SplitterDistance = SplitContainer2.Height - 25
            Label20.Text = "操作提示(&L)"
        Else
            SplitContainer2.SplitterDistance = PanSH
            Label20.Text = "操作提示(&H)"
        End If
    End Sub

    Private Sub Label18_Click(sender As Object, e As EventArgs) Handles Label18.Click
        ' Opens a help file kept in the program's startup directory.
        System.Diagnostics.Process.Start(Application.StartupPath & "\软件龙城凯悦帮助文档v4.chm")
    End Sub

    Private Sub ToolStripButtonsave_Click(sender As Object, e As EventArgs) Handles ToolStripButtonsave.Click
        ' Passes True to savegrid1.
        Call savegrid1(True)
    End Sub


    Private Sub updateToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles updateToolStripMenuItem.Click
        MsgBox("制谱程序已经正常升级", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, msgboxstart)
    End Sub

End Class
End Namespace
