Namespace drareno
Partial Class SpcmsMain
    Inherits System.Windows.Forms.Form

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SpcmsMain))
        '
        'ToolStripMenuSetItem
        '
        Me.ToolStripMenuSetItem.Name = My.Resources.Resources.ToolStripMenuSetItem
        Me.ToolStripMenuSetItem.Size = New System.Drawing.Size(228, 24)
        Me.ToolStripMenuSetItem.Text = My.Resources.Resources.CPSZ
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = My.Resources.Resources.ToolStripSeparator3
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(225, 6)
        '
        'ToolBarToolStripMenuItem
        '
        Me.ToolBarToolStripMenuItem.Checked = True
        Me.ToolBarToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolBarToolStripMenuItem.Name = My.Resources.Resources.ToolBarToolStripMenuItem
        Me.ToolBarToolStripMenuItem.Size = New System.Drawing.Size(228, 24)
        Me.ToolBarToolStripMenuItem.Text = My.Resources.Resources.GJL
        '
        'statusBarToolStripMenuItem
        '
        Me.statusBarToolStripMenuItem.Checked = True
        Me.statusBarToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.statusBarToolStripMenuItem.Name = My.Resources.Resources.statusBarToolStripMenuItem
        Me.statusBarToolStripMenuItem.Size = New System.Drawing.Size(228, 24)
        Me.statusBarToolStripMenuItem.Text = My.Resources.Resources.ZTL
        '
        'myhelpToolStripMenuItem
        '
        Me.myhelpToolStripMenuItem.Checked = True
        Me.myhelpToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.myhelpToolStripMenuItem.Name = My.Resources.Resources.myhelpToolStripMenuItem
        Me.myhelpToolStripMenuItem.Size = New System.Drawing.Size(228, 24)
        Me.myhelpToolStripMenuItem.Text = My.Resources.Resources.ZDLTS
        '
        'FoldersToolStripMenuItem
        '
        Me.FoldersToolStripMenuItem.Checked = True
        Me.FoldersToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.FoldersToolStripMenuItem.Name = My.Resources.Resources.FoldersToolStripMenuItem
        Me.FoldersToolStripMenuItem.Size = New System.Drawing.Size(228, 24)
        Me.FoldersToolStripMenuItem.Text = My.Resources.Resources.FOLDERS
        '
        'ToolStripMenuItem_Font
        '
        Me.ToolStripMenuItem_Font.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem_FontBig, Me.ToolStripMenuItem_FontSmall})
        Me.ToolStripMenuItem_Font.Name = My.Resources.Resources.ToolStripMenuItem_Font
        Me.ToolStripMenuItem_Font.Size = New System.Drawing.Size(228, 24)
        Me.ToolStripMenuItem_Font.Text = My.Resources.Resources.FONTSIZE
        '
        'ToolStripMenuItem_FontBig
        '
        Me.ToolStripMenuItem_FontBig.Name = My.Resources.Resources.ToolStripMenuItem_FontBig
        Me.ToolStripMenuItem_FontBig.Size = New System.Drawing.Size(108, 24)
        Me.ToolStripMenuItem_FontBig.Text = My.Resources.Resources.XX
        '
        'ToolStripMenuItem_FontSmall
        '
        Me.ToolStripMenuItem_FontSmall.Checked = True
        Me.ToolStripMenuItem_FontSmall.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolStripMenuItem_FontSmall.Name = My.Resources.Resources.ToolStripMenuItem_FontSmall
        Me.ToolStripMenuItem_FontSmall.Size = New System.Drawing.Size(108, 24)
        Me.ToolStripMenuItem_FontSmall.Text = My.Resources.Resources.XD
        '
        'YDHGLToolStripMenuItem
        '
        Me.YDHGLToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.loadSetted, Me.ToolStripMenuItem6, Me.QQGLToolStripMenuItem, Me.xmtbToolStripMenuItem, Me.ToolStripSeparator4, Me.zxcxdToolStripMenuItem1})
        Me.YDHGLToolStripMenuItem.Enabled = False
        Me.YDHGLToolStripMenuItem.Name = My.Resources.Resources.YDHGLToolStripMenuItem
        Me.YDHGLToolStripMenuItem.Size = New System.Drawing.Size(100, 24)
        Me.YDHGLToolStripMenuItem.Text = My.Resources.Resources.YDHGL
        '
        'loadSetted
        '
        Me.loadSetted.Name = My.Resources.Resources.loadSetted
        Me.loadSetted.Size = New System.Drawing.Size(183, 24)
        Me.loadSetted.Text = My.Resources.Resources.DLZCZD
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = My.Resources.Resources.ToolStripMenuItem6
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(180, 6)
        '
        'QQGLToolStripMenuItem
        '
        Me.QQGLToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FZGLToolStripMenuItem, Me.fzxmglToolStripMenuItem, Me.dwglToolStripMenuItem, Me.jlglToolStripMenuItem, Me.ToolStripMenuItemTextGZ, Me.fzglTool})
        Me.QQGLToolStripMenuItem.Name = My.Resources.Resources.QQGLToolStripMenuItem
        Me.QQGLToolStripMenuItem.Size = New System.Drawing.Size(183, 24)
        Me.QQGLToolStripMenuItem.Text = My.Resources.Resources.QQGL
        '
        'FZGLToolStripMenuItem
        '
        Me.FZGLToolStripMenuItem.Name = My.Resources.Resources.FZGLToolStripMenuItem
        Me.FZGLToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys)
        Me.FZGLToolStripMenuItem.Size = New System.Drawing.Size(188, 24)
        Me.FZGLToolStripMenuItem.Text = My.Resources.Resources.FZGL
        '
        'fzxmglToolStripMenuItem
        '
        Me.fzxmglToolStripMenuItem.Name = My.Resources.Resources.fzxmglToolStripMenuItem
        Me.fzxmglToolStripMenuItem.Size = New System.Drawing.Size(188, 24)
        Me.fzxmglToolStripMenuItem.Text = My.Resources.Resources.ZSXX
        '
        'dwglToolStripMenuItem
        '
        Me.dwglToolStripMenuItem.Name = My.Resources.Resources.dwglToolStripMenuItem
        Me.dwglToolStripMenuItem.Size = New System.Drawing.Size(188, 24)
        Me.dwglToolStripMenuItem.Text = My.Resources.Resources.DWGL
        '
        'jlglToolStripMenuItem
        '
        Me.jlglToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.YDHJLGLToolStripMenuItem, Me.InputLSJLToolStripMenuItem})
        Me.jlglToolStripMenuItem.Name = My.Resources.Resources.jlglToolStripMenuItem
        Me.jlglToolStripMenuItem.Size = New System.Drawing.Size(188, 24)
        Me.jlglToolStripMenuItem.Text = My.Resources.Resources.JLGL
        '
        'YDHJLGLToolStripMenuItem
        '
        Me.YDHJLGLToolStripMenuItem.Name = My.Resources.Resources.YDHJLGLToolStripMenuItem
        Me.YDHJLGLToolStripMenuItem.Size = New System.Drawing.Size(183, 24)
        Me.YDHJLGLToolStripMenuItem.Text = My.Resources.Resources.JLGL
        '
        'InputLSJLToolStripMenuItem
        '
        Me.InputLSJLToolStripMenuItem.Name = My.Resources.Resources.InputLSJLToolStripMenuItem
        Me.InputLSJLToolStripMenuItem.Size = New System.Drawing.Size(183, 24)
        Me.InputLSJLToolStripMenuItem.Text = My.Resources.Resources.LSJLLR
        '
        'ToolStripMenuItemTextGZ
        '
        Me.ToolStripMenuItemTextGZ.Name = My.Resources.Resources.ToolStripMenuItemTextGZ
        Me.ToolStripMenuItemTextGZ.Size = New System.Drawing.Size(188, 24)
        Me.ToolStripMenuItemTextGZ.Text = My.Resources.Resources.WBBJ
        '
        'fzglTool
        '
        Me.fzglTool.Name = My.Resources.Resources.fzglTool
        Me.fzglTool.Size = New System.Drawing.Size(188, 24)
        Me.fzglTool.Text = My.Resources.Resources.GZGL
        '
        'xmtbToolStripMenuItem
        '
        Me.xmtbToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toexcelToolStripMenuItem, Me.inexcelToolStripMenuItem, Me.ckbmbToolStripMenuItem})
        Me.xmtbToolStripMenuItem.Name = My.Resources.Resources.xmtbToolStripMenuItem
        Me.xmtbToolStripMenuItem.Size = New System.Drawing.Size(183, 24)
        Me.xmtbToolStripMenuItem.Text = My.Resources.Resources.xmtb
        '
        'toexcelToolStripMenuItem
        '
        Me.toexcelToolStripMenuItem.Name = My.Resources.Resources.toexcelToolStripMenuItem
        Me.toexcelToolStripMenuItem.Size = New System.Drawing.Size(197, 24)
        Me.toexcelToolStripMenuItem.Text = My.Resources.Resources.xmsj
        '
        'inexcelToolStripMenuItem
        '
        Me.inexcelToolStripMenuItem.Name = My.Resources.Resources.inexcelToolStripMenuItem
        Me.inexcelToolStripMenuItem.Size = New System.Drawing.Size(197, 24)
        Me.inexcelToolStripMenuItem.Text = My.Resources.Resources.fromexcel
        '
        'ckbmbToolStripMenuItem
        '
        Me.ckbmbToolStripMenuItem.Name = My.Resources.Resources.ckbmbToolStripMenuItem
        Me.ckbmbToolStripMenuItem.Size = New System.Drawing.Size(197, 24)
        Me.ckbmbToolStripMenuItem.Text = My.Resources.Resources.ckbmb
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = My.Resources.Resources.ToolStripSeparator4
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(180, 6)
        '
        'zxcxdToolStripMenuItem1
        '
        Me.zxcxdToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.setxdToolStripMenuItem, Me.zxcToolStripMenuItem, Me.FileWordMenuItem, Me.ItemDCEdieTool, Me.GBBPToolStripMenuItem})
        Me.zxcxdToolStripMenuItem1.Name = My.Resources.Resources.zxcxdToolStripMenuItem1
        Me.zxcxdToolStripMenuItem1.Size = New System.Drawing.Size(183, 24)
        Me.zxcxdToolStripMenuItem1.Text = My.Resources.Resources.ZXCXD
        '
        'setxdToolStripMenuItem
        '
        Me.setxdToolStripMenuItem.Name = My.Resources.Resources.setxdToolStripMenuItem
        Me.setxdToolStripMenuItem.Size = New System.Drawing.Size(213, 24)
        Me.setxdToolStripMenuItem.Text = My.Resources.Resources.SetXD
        '
        'zxcToolStripMenuItem
        '
        Me.zxcToolStripMenuItem.Name = My.Resources.Resources.zxcToolStripMenuItem
        Me.zxcToolStripMenuItem.Size = New System.Drawing.Size(213, 24)
        Me.zxcToolStripMenuItem.Text = My.Resources.Resources.PrintToolStripMenuItem
        '
        'FileWordMenuItem
        '
        Me.FileWordMenuItem.Name = My.Resources.Resources.FileWordMenuItem
        Me.FileWordMenuItem.Size = New System.Drawing.Size(213, 24)
        Me.FileWordMenuItem.Text = My.Resources.Resources.FILEWORD
        '
        'ItemDCEdieTool
        '
        Me.ItemDCEdieTool.Name = My.Resources.Resources.ItemDCEdieTool
        Me.ItemDCEdieTool.Size = New System.Drawing.Size(213, 24)
        Me.ItemDCEdieTool.Text = My.Resources.Resources.DCFLWORD
        '
        'GBBPToolStripMenuItem
        '
        Me.GBBPToolStripMenuItem.Name = My.Resources.Resources.GBBPToolStripMenuItem
        Me.GBBPToolStripMenuItem.Size = New System.Drawing.Size(213, 24)
        Me.GBBPToolStripMenuItem.Text = My.Resources.Resources.GBBP
        '
        'bsxxToolStripMenuItem
        '
        Me.bsxxToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.XMQDToolStripMenuItem, Me.JLToolStripMenuItem, Me.CJLRToolStripMenuItem, Me.ToolStripSeparator5, Me.FZCJToolStripMenuItem, Me.DWJFToolStripMenuItem, Me.PJLToolStripMenuItem, Me.DJToolStripMenuItem})
        Me.bsxxToolStripMenuItem.Enabled = False
        Me.bsxxToolStripMenuItem.Name = My.Resources.Resources.bsxxToolStripMenuItem
        Me.bsxxToolStripMenuItem.Size = New System.Drawing.Size(95, 24)
        Me.bsxxToolStripMenuItem.Text = My.Resources.Resources.BSXX
        '
        'XMQDToolStripMenuItem
        '
        Me.XMQDToolStripMenuItem.Name = My.Resources.Resources.XMQDToolStripMenuItem
        Me.XMQDToolStripMenuItem.Size = New System.Drawing.Size(153, 24)
        Me.XMQDToolStripMenuItem.Text = My.Resources.Resources.XMQD
        '
        'JLToolStripMenuItem
        '
        Me.JLToolStripMenuItem.Name = My.Resources.Resources.JLToolStripMenuItem
        Me.JLToolStripMenuItem.Size = New System.Drawing.Size(153, 24)
        Me.JLToolStripMenuItem.Text = My.Resources.Resources.JL
        '
        'CJLRToolStripMenuItem
        '
        Me.CJLRToolStripMenuItem.Name = My.Resources.Resources.CJLRToolStripMenuItem
        Me.CJLRToolStripMenuItem.Size = New System.Drawing.Size(153, 24)
        Me.CJLRToolStripMenuItem.Text = My.Resources.Resources.CJLR
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = My.Resources.Resources.ToolStripSeparator5
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(150, 6)
        '
        'FZCJToolStripMenuItem
        '
        Me.FZCJToolStripMenuItem.Name = My.Resources.Resources.FZCJToolStripMenuItem
        Me.FZCJToolStripMenuItem.Size = New System.Drawing.Size(153, 24)
        Me.FZCJToolStripMenuItem.Text = My.Resources.Resources.FZCJ
        '
        'DWJFToolStripMenuItem
        '
        Me.DWJFToolStripMenuItem.Name = My.Resources.Resources.DWJFToolStripMenuItem
        Me.DWJFToolStripMenuItem.Size = New System.Drawing.Size(153, 24)
        Me.DWJFToolStripMenuItem.Text = My.Resources.Resources.DWJF
        '
        'PJLToolStripMenuItem
        '
        Me.PJLToolStripMenuItem.Name = My.Resources.Resources.PJLToolStripMenuItem
        Me.PJLToolStripMenuItem.Size = New System.Drawing.Size(153, 24)
        Me.PJLToolStripMenuItem.Text = My.Resources.Resources.ResourceManager.GetString("PJL", My.Resources.Resources.Culture)
        '
        'DJToolStripMenuItem
        '
        Me.DJToolStripMenuItem.Name = My.Resources.Resources.DJToolStripMenuItem
        Me.DJToolStripMenuItem.Size = New System.Drawing.Size(153, 24)
        Me.DJToolStripMenuItem.Text = My.Resources.Resources.DJ
        '
        'YDHToolStripMenuItem
        '
        Me.YDHToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.loginto51ydh, Me.bmto51ydh, Me.adminToolStripMenuItem, Me.downfrom51ydh, Me.ToolStripSeparator9, Me.cjto51ydh})
        Me.YDHToolStripMenuItem.Name = My.Resources.Resources.YDHToolStripMenuItem
        Me.YDHToolStripMenuItem.Size = New System.Drawing.Size(73, 24)
        Me.YDHToolStripMenuItem.Text = My.Resources.Resources.YDH
        '
        'loginto51ydh
        '
        Me.loginto51ydh.Name = My.Resources.Resources.loginto51ydh
        Me.loginto51ydh.Size = New System.Drawing.Size(246, 24)
        Me.loginto51ydh.Text = My.Resources.Resources.LoginToolStripMenuItem
        '
        'bmto51ydh
        '
        Me.bmto51ydh.Name = My.Resources.Resources.bmto51ydh
        Me.bmto51ydh.Size = New System.Drawing.Size(246, 24)
        Me.bmto51ydh.Text = My.Resources.Resources.BMZH
        '
        'adminToolStripMenuItem
        '
        Me.adminToolStripMenuItem.Name = My.Resources.Resources.adminToolStripMenuItem
        Me.adminToolStripMenuItem.Size = New System.Drawing.Size(246, 24)
        Me.adminToolStripMenuItem.Text = My.Resources.Resources.ADMINLOGIN
        '
        'downfrom51ydh
        '
        Me.downfrom51ydh.Name = My.Resources.Resources.downfrom51ydh
        Me.downfrom51ydh.Size = New System.Drawing.Size(246, 24)
        Me.downfrom51ydh.Text = My.Resources.Resources.DOWNFROM51YDH
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = My.Resources.Resources.ToolStripSeparator9
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(243, 6)
        '
        'cjto51ydh
        '
        Me.cjto51ydh.Name = My.Resources.Resources.cjto51ydh
        Me.cjto51ydh.Size = New System.Drawing.Size(246, 24)
        Me.cjto51ydh.Text = My.Resources.Resources.UPLOADTO51YDH
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator6, Me.ToolStripMenuItem1, Me.updateToolStripMenuItem, Me.PeldafenToolStripMenuItem, Me.TeachToolStripMenuItem, Me.ToolStripMenuItem5, Me.AboutToolStripMenuItem, Me.helpHToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = My.Resources.Resources.HelpToolStripMenuItem
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(73, 24)
        Me.HelpToolStripMenuItem.Text = My.Resources.Resources.BBZH
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = My.Resources.Resources.ToolStripSeparator6
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(165, 6)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = My.Resources.Resources.ToolStripMenuItem1
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(168, 24)
        Me.ToolStripMenuItem1.Text = My.Resources.Resources.XGRZ
        '
        'updateToolStripMenuItem
        '
        Me.updateToolStripMenuItem.Name = My.Resources.Resources.updateToolStripMenuItem
        Me.updateToolStripMenuItem.Size = New System.Drawing.Size(168, 24)
        Me.updateToolStripMenuItem.Text = My.Resources.Resources.JCGX
        '
        'PeldafenToolStripMenuItem
        '
        Me.PeldafenToolStripMenuItem.Name = My.Resources.Resources.PeldafenToolStripMenuItem
        Me.PeldafenToolStripMenuItem.Size = New System.Drawing.Size(168, 24)
        Me.PeldafenToolStripMenuItem.Text = My.Resources.Resources.PELDAFENOFSZ
        '
        'TeachToolStripMenuItem
        '
        Me.TeachToolStripMenuItem.Name = My.Resources.Resources.TeachToolStripMenuItem
        Me.TeachToolStripMenuItem.Size = New System.Drawing.Size(168, 24)
        Me.TeachToolStripMenuItem.Text = My.Resources.Resources.PAGENOTICE
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = My.Resources.Resources.ToolStripMenuItem5
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(165, 6)
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = My.Resources.Resources.AboutToolStripMenuItem
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(168, 24)
        Me.AboutToolStripMenuItem.Text = My.Resources.Resources.ABOUTSZ
        '
        'helpHToolStripMenuItem
        '
        Me.helpHToolStripMenuItem.Name = My.Resources.Resources.helpHToolStripMenuItem
        Me.helpHToolStripMenuItem.Size = New System.Drawing.Size(168, 24)
        Me.helpHToolStripMenuItem.Text = My.Resources.Resources.BBZH
        '
        'ToolStrip
        '
        Me.ToolStrip.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ToolStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FoldersToolStripButton, Me.ToolStripButton3, Me.ToolStripButton1, Me.ToolStripButton2, Me.ToolStripButtonToExcel, Me.ToolStripSeparator8, Me.ButtonSave, Me.ToolStripButtonDel, Me.ToolStripButton4})
        Me.ToolStrip.Location = New System.Drawing.Point(3, 28)
        Me.ToolStrip.Name = My.Resources.Resources.ToolStrip1
        Me.ToolStrip.Size = New System.Drawing.Size(744, 27)
        Me.ToolStrip.TabIndex = 1
        Me.ToolStrip.Text = My.Resources.Resources.ToolStrip1
        '
        'FoldersToolStripButton
        '
        Me.FoldersToolStripButton.Checked = True
        Me.FoldersToolStripButton.CheckState = System.Windows.Forms.CheckState.Checked
        Me.FoldersToolStripButton.Image = CType(resources.GetObject(My.Resources.Resources.FoldersToolStripButton_Image), System.Drawing.Image)
        Me.FoldersToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.FoldersToolStripButton.Name = My.Resources.Resources.FoldersToolStripButton
        Me.FoldersToolStripButton.Size = New System.Drawing.Size(74, 24)
        Me.FoldersToolStripButton.Text = My.Resources.Resources.FOLDERS
        Me.FoldersToolStripButton.ToolTipText = My.Resources.Resources.FOLDERS
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.Image = My.Resources.Resources.refresh
        Me.ToolStripButton3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = My.Resources.Resources.ToolStripButton3
        Me.ToolStripButton3.Size = New System.Drawing.Size(104, 24)
        Me.ToolStripButton3.Text = My.Resources.Resources.ToolStripButton3
        Me.ToolStripButton3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.Image = CType(resources.GetObject(My.Resources.Resources.ToolStripButton1_Image), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = My.Resources.Resources.ToolStripButton1
        Me.ToolStripButton1.Size = New System.Drawing.Size(104, 24)
        Me.ToolStripButton1.Text = My.Resources.Resources.PAGETOOLBAR
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.Image = CType(resources.GetObject(My.Resources.Resources.ToolStripButton2_Image), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = My.Resources.Resources.ToolStripButton2
        Me.ToolStripButton2.Size = New System.Drawing.Size(59, 24)
        Me.ToolStripButton2.Text = My.Resources.Resources.FOOTER
        '
        'ToolStripButtonToExcel
        '
        Me.ToolStripButtonToExcel.Enabled = False
        Me.ToolStripButtonToExcel.Image = CType(resources.GetObject(My.Resources.Resources.ToolStripButtonToExcel_Image), System.Drawing.Image)
        Me.ToolStripButtonToExcel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonToExcel.Name = My.Resources.Resources.ToolStripButtonToExcel
        Me.ToolStripButtonToExcel.Size = New System.Drawing.Size(178, 24)
        Me.ToolStripButtonToExcel.Text = My.Resources.Resources.DBLFOREXCELTABLE
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = My.Resources.Resources.ToolStripSeparator8
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 27)
        '
        'ButtonSave
        '
        Me.ButtonSave.Image = CType(resources.GetObject(My.Resources.Resources.ButtonSave_Image), System.Drawing.Image)
        Me.ButtonSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonSave.Name = My.Resources.Resources.ButtonSave
        Me.ButtonSave.Size = New System.Drawing.Size(59, 24)
        Me.ButtonSave.Text = My.Resources.Resources.ResourceManager.GetString("SAVE", My.Resources.Resources.Culture)
        '
        'ToolStripButtonDel
        '
        Me.ToolStripButtonDel.Image = My.Resources.Resources.delete
        Me.ToolStripButtonDel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonDel.Name = My.Resources.Resources.ToolStripButtonDel
        Me.ToolStripButtonDel.Size = New System.Drawing.Size(89, 24)
        Me.ToolStripButtonDel.Text = My.Resources.Resources.HZSCW
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.Image = CType(resources.GetObject(My.Resources.Resources.ToolStripButton4_Image), System.Drawing.Image)
        Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton4.Name = My.Resources.Resources.ToolStripButton4
        Me.ToolStripButton4.Size = New System.Drawing.Size(59, 24)
        Me.ToolStripButton4.Text = My.Resources.Resources.ABOUT
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = My.Resources.Resources.ToolStripSeparator7
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 25)
        '
        'SpcmsMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1286, 687)
        Me.Controls.Add(Me.ToolStripContainer)
        Me.Icon = CType(resources.GetObject(My.Resources.Resources.SpcmsMain_Icon), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = My.Resources.Resources.SpcmsMain
        Me.Text = My.Resources.Resources.Spcms
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.ToolStripContainer.BottomToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer.BottomToolStripPanel.PerformLayout()
        Me.ToolStripContainer.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer.ResumeLayout(False)
        Me.ToolStripContainer.PerformLayout()
        Me.SplitContainer.Panel1.ResumeLayout(False)
        Me.SplitContainer.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.MyMsz.Panel1.ResumeLayout(False)
        Me.MyMsz.Panel2.ResumeLayout(False)
        Me.MyMsz.Panel2.PerformLayout()
        CType(Me.MyMsz, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MyMsz.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.panelFZ.ResumeLayout(False)
        Me.panelFZ.PerformLayout()
        Me.PanelJL.ResumeLayout(False)
        Me.PanelJXTJ.ResumeLayout(False)
        Me.PanelJXTJ.PerformLayout()
        Me.PanelBJCX.ResumeLayout(False)
        Me.PanelBJCX.PerformLayout()
        Me.PanelCJ.ResumeLayout(False)
        Me.PanelCJ.PerformLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelClass.ResumeLayout(False)
        Me.PanelClass.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MyMxd.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.ResumeLayout(False)
        Me.SplitContainer5.Panel1.ResumeLayout(False)
        Me.SplitContainer5.Panel1.PerformLayout()
        Me.SplitContainer5.Panel2.ResumeLayout(False)
        Me.SplitContainer5.Panel2.PerformLayout()
        CType(Me.SplitContainer5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer5.ResumeLayout(False)
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer4.Panel1.ResumeLayout(False)
        Me.SplitContainer4.Panel1.PerformLayout()
        Me.SplitContainer4.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer4.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
