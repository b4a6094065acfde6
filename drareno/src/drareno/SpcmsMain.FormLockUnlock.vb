' Switches the main form between a locked state with no file open, an unlocked state for the file
' named in ModuleMain.OpenFileName, and three grid views that rebind Grid1. FormLock and
' FormUNLock both clear ModuleMain.LastSelect and LastNum1 to LastNum4 and show MyMxd over MyMsz.
' The view procedures do the reverse and turn on the add, save and delete controls. SUBFZGL and
' SUBDWGL each set ModuleMain.NowTable to a fixed name before calling SetDataBinding. SUBFZXMGL
' loads the list first, then either falls back to SUBFZGL or opens the add-item dialog. FormUNLock
' also uses the registration values to decide which extra labels and menu items are enabled.
Imports FlexCell
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports Microsoft.Win32
Imports System.Management
Imports Aspose.Cells

Namespace drareno
Partial Public Class SpcmsMain

#Region "¸±³ÌÐòÖ´ÐÐ"
    ''' <summary>
    ''' Shows the add, save and delete controls and MyMsz before checking the group list. It only
    ''' rebinds the grid in the dialog branch, so with three or more rows the current binding stays
    ''' in place.
    ''' </summary>
    Private Sub SUBFZXMGL()
        LoadList()
        Button_ADD.Visible = True
        ToolStripButtonQN.Visible = True
        ToolStripButtonsave.Visible = True
        SaveToolStripMenuItem.Enabled = True
        ButtonSave.Enabled = True
        ToolStripButtonDel.Enabled = True
        ToolStripButton4.Enabled = True
        panelFZ.Visible = True
        LabelDQWZ.Text = "µ±Ç°Î»ÖÃ£º¸±³ÌÐòÖ´ÐÐ¸¡¶¯Òµ£®Ä¿Â¼·ÖÀà¡£"
        MyMsz.Visible = True
        MyMxd.Visible = False
        StatusStrip.Items(0).Text = "¸±³ÌÐòÖ´ÐÐ¡£"
        helpme("¸±³ÌÐòÖ´ÐÐ  -  " & "¸£¹úÖý¼Ü²¼Ð¾ÎÄÌå¡ïJia Jia Font. ¹ûÁÖ Liu Jian Kai.", "ÒÔ¹Ì¶šµÄÄ¿Â¼²Ù×÷ÒµÎñ£¬Èç ¹æ»®¡¢ºÏÍ¬¡¢½ÚµÌ....", "^ %°Ñ³ÌÐò¹Ì¶¨Ô­¼þ¡¢ÇÐ¸î¡¢×óÓÒ¶ÔÆëµÈÖ´ÐÐÄ¿Â¼°ó¶¨ÎªÔ­¼þ¿½±´ÖÁÄ¿Â¼£¬Ð´ÈëÕâÐÐÄ¿Â¼ÖÐ¡£^" & "%¹ó±ä%·¢Éú±ä»¯£¬³ÌÐòÔ­¼þ±äÖµ¡£^%²»Äý%ÒòÔ­¼þ·¢Éú±ä»¯¶ø×Ô¶¯²»Äý½á£®Ê¹ÈÕÆÚÎ§ÈÆµ±Ç°Õâ¸öÖªµÀÊÇÊ²Ã´ÈÕ×Ó¡£^%²»¸²¸Ç%Ã¿¸öÖ´ÐÐÄ¿Â¼¶¼²»»á±»¸²¸Ç£®^%×ÔÖÆÀÛ¼ÆÐòºÅ%Ö´ÐÐÄ¿Â¼µÄÐòºÅ×Ô¶¯±ä»¯£¬±£Ö¤¸ôÐÐ²»ÂÒ¡£^" & _
            "")
        ' A combo holding zero or one item takes this branch, for example a single entry. After
        ' the message, Rwin runs and then SUBFZGL, so the user lands on the "zx" view instead of
        ' this one.
        If ComboBoxGroup.Items.Count <= 1 Then
            MsgBox("", MsgBoxStyle.Critical, "")
            Rwin()
            SUBFZGL()
        Else
            ' Fewer than 3 grid rows with a group chosen opens the add-item dialog, and the grid
            ' is then rebound to the events table, as Button_ADD does after the same dialog.
            If Grid1.Rows < 3 And Not (ComboBoxGroup.Text = "") Then
                My.Forms.DiaLog_Add_Item.ShowDialog()
                ' NowTable takes the value held in rSt_BMITEM rather than a literal, as the other
                ' views use.
                ModuleMain.NowTable = rSt_BMITEM
                ' AutoRedraw is off while SetDataBinding runs and back on before Refresh, so the
                ' grid is drawn once after the rebind.
                Grid1.AutoRedraw = False
                SetDataBinding()
                Grid1.AutoRedraw = True
                Grid1.Refresh()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Unlike SUBFZXMGL, this view also enables ToolStripButtonToExcel and turns on row numbers
    ''' after binding.
    ''' </summary>
    Private Sub SUBFZGL()
        LabelDQWZ.Text = "µ±Ç°Î»ÖÃ£º¸±³ÌÐòÖ´ÐÐ¸¡¶¯Òµ£®Í¨ÓÃÏî¹ÜÀí¡£"
        MyMsz.Visible = True
        MyMxd.Visible = False
        ToolStripButton4.Enabled = True
        Button_ADD.Visible = True
        ToolStripButtonsave.Visible = True
        SaveToolStripMenuItem.Enabled = True
        ButtonSave.Enabled = True
        ToolStripButtonDel.Enabled = True
        ToolStripButtonToExcel.Enabled = True
        StatusStrip.Items(0).Text = "¸±³ÌÐòÖ´ÐÐ¡£"
        helpme("¸±³ÌÐòÖ´ÐÐ¹ËÓÚÕû¸ö¸£¹úÊ¢ÌÈÊéÑ¡¹¤ÒµµÄÒµÎñÖå¡£", "º£Ñó¸£¹úÒµ¡¢ÖÆ¿îÒµ¡¢ÎÞÏß¶ÈÒµÎñÀàµÄ¡°Ö´ÐÐ¡±¾ßÌåÕ¹ÏÖ¡£", " # ºÁÃ××Ö%¸£¹úÊý¾Ý¿â¡ï»² °¸³ÌÐò¹ØÁª×ÊÁÏ¿â%ÓÐÏÞÖ´ÐÐ¸ø³ÌÐò¿ÉÖ´ÐÐ¼þ°ó¶¨³É¡°×Ø¡±Ãûµ¥£¬Èç£ºµ÷ÓÃ²úÆ·±äÖµ±í _ ¡£")
        ' NowTable is assigned before the rebinding call, the same order each view switch here
        ' follows.
        ModuleMain.NowTable = "zx"
        Grid1.AutoRedraw = False
        SetDataBinding()
        Grid1.AutoRedraw = True
        Grid1.DisplayRowNumber = True
        Grid1.Refresh()
    End Sub
    ''' <summary>
    ''' Same control setup as SUBFZGL, plus PanelJL. ButtonNum's position depends on whether
    ''' ButtonPart is shown.
    ''' </summary>
    Private Sub SUBDWGL()
        MyMsz.Visible = True
        MyMxd.Visible = False
        Button_ADD.Visible = True
        PanelJL.Visible = True
        ToolStripButtonsave.Visible = True
        SaveToolStripMenuItem.Enabled = True
        ButtonSave.Enabled = True
        ToolStripButtonDel.Enabled = True
        ToolStripButtonToExcel.Enabled = True
        ToolStripButton4.Enabled = True
        ' With setPart on, ButtonNum sits 135 pixels left of ButtonPart, for example 365 when
        ' ButtonPart.Left is 500. With it off, ButtonNum takes ButtonPart's own position, filling
        ' the gap the hidden button leaves.
        If ModuleMain.setPart Then
            ButtonPart.Visible = True
            ButtonNum.Left = ButtonPart.Left - 135
        Else
            ButtonPart.Visible = False
            ButtonNum.Left = ButtonPart.Left
        End If
        LabelDQWZ.Text = "µ±Ç°Î»ÖÃ£º¸±³ÌÐòÖ´ÐÐ¸¡¶¯Òµ£®³ÌÐò¶¨ÒåµÄ¡°×Ô´ø¡±¶ÔÏó¡£"
        StatusStrip.Items(0).Text = "¸±³ÌÐòÖ´ÐÐ¡£"
        helpme("¸÷ÃûÄ¿ÌåÅÍÉú¡°¶ÔÏó¡±£¬¿ÉÆðÃûÎª¡°±ä×Ê¡±ÃûÄ¿¡£", "ÒÓÈç°Ü½âÑÇ½²Ê¦ÅÍÉú°ÄÖÞ±ä×Ê¹ú¶ÔÏó£º°ÄÖÞ¡£ÒÓÈçÀÏË§Á½ÁË½«ÏàÒªÉúÄÐÅ®ÒËÊ± ÇÐ¸î ÎªÊÐ³¡¶ÔÏó£ºÀÏÈË¡£", " ¹ýÂËÆ÷ÇÐ¸î£º×°ÔØÃûÄ¿²¢ÐÞ¸Ä¶¨Òå×ÊÁÏ³ÌÐò»á×ÔÔÚÓÃ£¬NPCÀàµÈÇÐ¸îÂÛ¹ý¿ÉÇáËÉ¶ÔÏóÎªÆäËû ¹ýÂËÆ÷ ¡£         ")
        ModuleMain.NowTable = "dw"
        Grid1.AutoRedraw = False
        SetDataBinding()
        Grid1.AutoRedraw = True
        Grid1.DisplayRowNumber = True
        Grid1.Refresh()
    End Sub
    ''' <summary>
    ''' Disables Panel1 to Panel5, the menu items and every Label_ entry, and hides the save
    ''' controls and ToolStripButtonQN. FormUNLock turns most of these back on.
    ''' </summary>
    Public Sub FormLock()
        ModuleMain.LastSelect = ""
        ModuleMain.LastNum1 = ""
        ModuleMain.LastNum2 = ""
        ModuleMain.LastNum3 = ""
        ModuleMain.LastNum4 = ""
        MyMxd.Visible = True
        MyMsz.Visible = False
        Panel1.Enabled = False
        Panel2.Enabled = False
        Panel3.Enabled = False
        Panel4.Enabled = False
        Panel5.Enabled = False
        ToolStripButtonQN.Visible = False
        YDHGLToolStripMenuItem.Enabled = False
        bsxxToolStripMenuItem.Enabled = False
        ToolStripMenuSetItem.Enabled = False
        ToolStripButtonsave.Visible = False
        ' changeed is reset here only, and FormUNLock leaves it unchanged.
        changeed = False
        SaveToolStripMenuItem.Enabled = False
        ButtonSave.Enabled = False
        ToolStripButtonDel.Enabled = False
        ToolStripButtonToExcel.Enabled = False
        SaveAsToolStripMenuItem.Enabled = False
        Label_01.Enabled = False
        Label_02.Enabled = False
        Label_07.Enabled = False
        Label_08.Enabled = False
        Label_03.Enabled = False
        Label_04.Enabled = False
        Label_05.Enabled = False
        Label_06.Enabled = False
        Label_11.Enabled = False
        Label_12.Enabled = False
        Label_15.Enabled = False
        Label_13.Enabled = False
        Label_14.Enabled = False
        Label_28.Enabled = False
        Label_2A.Enabled = False
        Label_29.Enabled = False
        Label_27.Enabled = False
        Label_21.Enabled = False
        Label_22.Enabled = False
        Label_23.Enabled = False
        Label_24.Enabled = False
        Label_25.Enabled = False
        Label_26.Enabled = False
        Label_31.Enabled = False
        Label_32.Enabled = False
        Label_33.Enabled = False
        Label_35.Enabled = False
        Label_36.Enabled = False
        Label_34.Enabled = False
        Label_41.Enabled = False
        Label_42.Enabled = False
        Label_43.Enabled = False
        Label_44.Enabled = False
        Label_45.Enabled = False
        Label_46.Enabled = False
        Label_47.Enabled = False
        ' The locked title has no file name, while FormUNLock appends ModuleMain.OpenFileName to
        ' the same text.
        Me.Text = "°üÉú¹úÐ¾Ä£¿é¡ï»² Peldafen Module"
        StatusStrip.Items(0).Text = "Î´ÓëÎïÀíÎÄ¼þ¹ØÁª!"
        helpme("Î´ÓëÎïÀíÎÄ¼þ°ó¶¨£¬ÇëÊ¹ÓÃ¿ÉÖ´ÐÐ¼þ¹ÜÀí´òÈë¹À»ý¼ÆÊýÎÄ¼þ¼´¿É¡£", "Ã¿¸öÎÄ¼þ°üÊôÓÚÓÐÏÞÓÃ»§¡°Í¶×Ê¼ÆÊý¡±Ó²¼þ£®Ãô¸Ð»ý¼ÆÊýÎÄ¼þ£®", "%»ý¼ÆÊýÎÄ¼þ%ºÏ·¨ÓÃ»§Ï²»¶¸£¹úÊý¾Ý£¬È·ÈÏ¸£¹ú¸ÐºÙ£ªÆäÌá³öÇëÇóÔÚÒ»´òÈ«ÅúÊ±¼äµÄ 100% Óï¾ä ¡ñÄÚÈÝ Üí£º%¿É°ü°&&£®Ò²Ðí£¬ÒËÊ±µÊÔ­´´Òµ¹¦µÄË¼ÏëÀíÄîÒò»Ý¼õÔö¡£%¹À»ý¼ÆÊý£®Ö®ÎÄ¼þ£ª±£´æ¸£»ýÓÎÏ·£ºÂë²¸¡£")
    End Sub
    ''' <summary>
    ''' Re-enables panels, menus and labels, but does not show ToolStripButtonsave or
    ''' ToolStripButtonQN, or enable ButtonSave, delete or Excel export. Those come back only when
    ''' one of the view procedures runs.
    ''' </summary>
    Public Sub FormUNLock()
        ModuleMain.LastSelect = ""
        ModuleMain.LastNum1 = ""
        ModuleMain.LastNum2 = ""
        ModuleMain.LastNum3 = ""
        ModuleMain.LastNum4 = ""
        MyMxd.Visible = True
        MyMsz.Visible = False
        Panel1.Enabled = True
        Panel2.Enabled = True
        Panel3.Enabled = True
        Panel4.Enabled = True
        Panel5.Enabled = True
        bsxxToolStripMenuItem.Enabled = True
        YDHGLToolStripMenuItem.Enabled = True
        ToolStripMenuSetItem.Enabled = True
        SaveAsToolStripMenuItem.Enabled = True
        Label_01.Enabled = True
        Label_02.Enabled = True
        Label_07.Enabled = True
        Label_08.Enabled = True
        Label_03.Enabled = True
        Label_04.Enabled = True
        Label_11.Enabled = True
        Label_12.Enabled = True
        Label_06.Enabled = True
        Label_14.Enabled = True
        Label_28.Enabled = True
        Label_2A.Enabled = True
        Label_29.Enabled = True
        Label_27.Enabled = True
        Label_21.Enabled = True
        Label_22.Enabled = True
        Label_23.Enabled = True
        Label_24.Enabled = True
        Label_25.Enabled = True
        Label_26.Enabled = True
        Label_31.Enabled = True
        Label_32.Enabled = True
        Label_33.Enabled = True
        Label_35.Enabled = True
        Label_36.Enabled = True
        Label_34.Enabled = True
        Label_41.Enabled = True
        Label_42.Enabled = True

        ' And binds tighter than Or, so this reads as (NT888 And code matches GetCode) Or (code
        ' matches GetCode32). For example, NT888 False with RegUserCode equal to GetCode32's
        ' result still takes the first branch.
        If NT888 And RegUserCode = MD5.GetCode(RegUnit, RegUsername) Or RegUserCode = MD5.GetCode32(RegUnit, RegUsername) Then
            Label_15.Enabled = True
            Label_13.Enabled = True
            Label_05.Enabled = True
            Label_43.Enabled = True
            Label_44.Enabled = True
            Label_45.Enabled = True
            Label_46.Enabled = True
            Label_47.Enabled = True
        Else
            Label_15.Enabled = True
            Label_13.Enabled = True
            Label_05.Enabled = False
            Label_43.Enabled = False
            Label_44.Enabled = False
            Label_45.Enabled = True
            Label_46.Enabled = True
            Label_47.Enabled = True
            LinkLabel13.Enabled = False
            LinkLabel17.Enabled = False
            InputLSJLToolStripMenuItem.Enabled = False
            DJToolStripMenuItem.Enabled = False
            PJLToolStripMenuItem.Enabled = False
        End If
        ' The title and status bar both repeat the open file name, so they follow whatever
        ' OpenFileName holds when this runs.
        Me.Text = "°üÉú¹úÐ¾Ä£¿é¡ï»² Peldafen Module - " & ModuleMain.OpenFileName
        StatusStrip.Items(0).Text = "µ±Ç°¹ØÁª´ò¿ªÎä¹¦£º" & ModuleMain.OpenFileName & "¡£"
        helpme("Äã¿ÉÒÔ¹Ò½Ó¡°°üÉú¹úÐ¾Ä£¿é¡ï»² Peldafen Module¡±ÖÇÄÜÇÐ»»Îä¹¦£º" & ModuleMain.OpenFileName, "±»ÎÞÏß¶ÈÄ£¿é¹Ò½ÓµÄÎä¹¦£¬ÆäËüÄ£¿é²¿·Ö¹¦ÄÜ¿ÉÒÔÓÃ¡£! ÆäÓàÄ£¿éÎÄ¼þÖ´ÐÐ¶ÓÁÐ£¨×é³ÉÎä¹¦£© ²»ÄÜÊ¹ÓÃ¡£! ÎÞÏßÐÐÊÂ¿§·ÞÈ»Ä£¿éÊôÓÚ¡Ê·â½ûÁìÓòÊ·³Ü¡Ë½»Ò×Ó²ÅÌ£¿Ó²ÅÌ° 1MB ÄÚ´æÊµ¼ÊµÄ¡º³Ò²»Ò×Åã¡»£Ó°àÐ¶ÎÒ´¢´æÓÅ°üµÄ£°ºÅ¾Ý¿â£¬¶£°ºµÄÎä¹¦¡ Á÷¼×¡££¡", "±£´æ")
    End Sub
#End Region

End Class
End Namespace
