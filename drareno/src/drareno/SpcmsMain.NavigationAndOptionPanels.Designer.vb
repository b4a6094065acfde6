Namespace drareno
Partial Class SpcmsMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SpcmsMain))
        '
        'Label_23
        '
        Me.Label_23.Location = New System.Drawing.Point(40, 136)
        Me.Label_23.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label_23.Name = "Label_23"
        Me.Label_23.Size = New System.Drawing.Size(120, 60)
        Me.Label_23.TabIndex = 6
        Me.Label_23.Text = "积分排名"
        Me.Label_23.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Label_23.Visible = False
        '
        'Label_22
        '
        Me.Label_22.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_22.Enabled = False
        Me.Label_22.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label_22.Image = CType(resources.GetObject("Label_22.Image"), System.Drawing.Image)
        Me.Label_22.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label_22.Location = New System.Drawing.Point(40, 136)
        Me.Label_22.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label_22.Name = "Label_22"
        Me.Label_22.Size = New System.Drawing.Size(120, 60)
        Me.Label_22.TabIndex = 6
        Me.Label_22.Text = "小组赛"
        Me.Label_22.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Label_22.Visible = False
        '
        'Label_21
        '
        Me.Label_21.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_21.Enabled = False
        Me.Label_21.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label_21.Image = CType(resources.GetObject("Label_21.Image"), System.Drawing.Image)
        Me.Label_21.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label_21.Location = New System.Drawing.Point(40, 136)
        Me.Label_21.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label_21.Name = "Label_21"
        Me.Label_21.Size = New System.Drawing.Size(120, 60)
        Me.Label_21.TabIndex = 6
        Me.Label_21.Text = "复活赛"
        Me.Label_21.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Label_21.Visible = False
        '
        'Label_29
        '
        Me.Label_29.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_29.Enabled = False
        Me.Label_29.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label_29.Image = CType(resources.GetObject("Label_29.Image"), System.Drawing.Image)
        Me.Label_29.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label_29.Location = New System.Drawing.Point(40, 136)
        Me.Label_29.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label_29.Name = "Label_29"
        Me.Label_29.Size = New System.Drawing.Size(120, 60)
        Me.Label_29.TabIndex = 6
        Me.Label_29.Text = "淘汰赛"
        Me.Label_29.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Label_29.Visible = False
        '
        'Label_28
        '
        Me.Label_28.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_28.Enabled = False
        Me.Label_28.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label_28.Image = CType(resources.GetObject("Label_28.Image"), System.Drawing.Image)
        Me.Label_28.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label_28.Location = New System.Drawing.Point(40, 136)
        Me.Label_28.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label_28.Name = "Label_28"
        Me.Label_28.Size = New System.Drawing.Size(120, 60)
        Me.Label_28.TabIndex = 6
        Me.Label_28.Text = "其他编排"
        Me.Label_28.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Label_28.Visible = False
        '
        'Label_14
        '
        Me.Label_14.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_14.Enabled = False
        Me.Label_14.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label_14.Image = CType(resources.GetObject("Label_14.Image"), System.Drawing.Image)
        Me.Label_14.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label_14.Location = New System.Drawing.Point(160, 38)
        Me.Label_14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label_14.Name = "Label_14"
        Me.Label_14.Size = New System.Drawing.Size(120, 60)
        Me.Label_14.TabIndex = 6
        Me.Label_14.Text = "成绩管理"
        Me.Label_14.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Label_14.Visible = False
        '
        'Label_36
        '
        Me.Label_36.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_36.Enabled = False
        Me.Label_36.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label_36.Image = My.Resources.Resources.Etime
        Me.Label_36.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label_36.Location = New System.Drawing.Point(160, 136)
        Me.Label_36.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label_36.Name = "Label_36"
        Me.Label_36.Size = New System.Drawing.Size(116, 70)
        Me.Label_36.TabIndex = 6
        Me.Label_36.Text = "成绩查询(L)"
        Me.Label_36.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Label_36.Visible = False
        '
        'Label_35
        '
        Me.Label_35.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_35.Enabled = False
        Me.Label_35.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label_35.Image = My.Resources.Resources.share1
        Me.Label_35.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label_35.Location = New System.Drawing.Point(160, 136)
        Me.Label_35.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label_35.Name = "Label_35"
        Me.Label_35.Size = New System.Drawing.Size(120, 70)
        Me.Label_35.TabIndex = 6
        Me.Label_35.Text = "成绩传播(M)"
        Me.Label_35.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Label_35.Visible = False
        '
        'Label_13
        '
        Me.Label_13.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_13.Enabled = False
        Me.Label_13.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label_13.Image = CType(resources.GetObject("Label_13.Image"), System.Drawing.Image)
        Me.Label_13.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label_13.Location = New System.Drawing.Point(160, 38)
        Me.Label_13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label_13.Name = "Label_13"
        Me.Label_13.Size = New System.Drawing.Size(120, 60)
        Me.Label_13.TabIndex = 6
        Me.Label_13.Text = "开始比赛"
        Me.Label_13.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Label_13.Visible = False
        '
        'Label_15
        '
        Me.Label_15.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_15.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label_15.Image = CType(resources.GetObject("Label_15.Image"), System.Drawing.Image)
        Me.Label_15.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label_15.Location = New System.Drawing.Point(160, 38)
        Me.Label_15.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label_15.Name = "Label_15"
        Me.Label_15.Size = New System.Drawing.Size(120, 60)
        Me.Label_15.TabIndex = 6
        Me.Label_15.Text = "同步数据"
        Me.Label_15.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Label_15.Visible = False
        '
        'Label_12
        '
        Me.Label_12.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_12.Enabled = False
        Me.Label_12.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label_12.Image = CType(resources.GetObject("Label_12.Image"), System.Drawing.Image)
        Me.Label_12.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label_12.Location = New System.Drawing.Point(160, 38)
        Me.Label_12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label_12.Name = "Label_12"
        Me.Label_12.Size = New System.Drawing.Size(120, 60)
        Me.Label_12.TabIndex = 6
        Me.Label_12.Text = "报名管理"
        Me.Label_12.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Label_12.Visible = False
        '
        'Label_11
        '
        Me.Label_11.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_11.Enabled = False
        Me.Label_11.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label_11.Image = My.Resources.Resources.toolbareu0
        Me.Label_11.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label_11.Location = New System.Drawing.Point(160, 38)
        Me.Label_11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label_11.Name = "Label_11"
        Me.Label_11.Size = New System.Drawing.Size(120, 62)
        Me.Label_11.TabIndex = 6
        Me.Label_11.Text = "计分管理"
        Me.Label_11.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Label_11.Visible = False
        '
        'Label_04
        '
        Me.Label_04.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_04.Enabled = False
        Me.Label_04.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label_04.Image = CType(resources.GetObject("Label_04.Image"), System.Drawing.Image)
        Me.Label_04.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label_04.Location = New System.Drawing.Point(32, 51)
        Me.Label_04.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label_04.Name = "Label_04"
        Me.Label_04.Size = New System.Drawing.Size(120, 60)
        Me.Label_04.TabIndex = 6
        Me.Label_04.Text = "秩序册"
        Me.Label_04.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Label_04.Visible = False
        '
        'Label_03
        '
        Me.Label_03.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_03.Enabled = False
        Me.Label_03.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label_03.Image = CType(resources.GetObject("Label_03.Image"), System.Drawing.Image)
        Me.Label_03.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label_03.Location = New System.Drawing.Point(32, 51)
        Me.Label_03.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label_03.Name = "Label_03"
        Me.Label_03.Size = New System.Drawing.Size(120, 60)
        Me.Label_03.TabIndex = 6
        Me.Label_03.Text = "竞赛日程"
        Me.Label_03.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Label_03.Visible = False
        '
        'Label_02
        '
        Me.Label_02.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_02.Enabled = False
        Me.Label_02.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label_02.Image = CType(resources.GetObject("Label_02.Image"), System.Drawing.Image)
        Me.Label_02.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label_02.Location = New System.Drawing.Point(32, 51)
        Me.Label_02.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label_02.Name = "Label_02"
        Me.Label_02.Size = New System.Drawing.Size(120, 60)
        Me.Label_02.TabIndex = 5
        Me.Label_02.Text = "编排"
        Me.Label_02.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Label_02.Visible = False
        '
        'Label_01
        '
        Me.Label_01.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_01.Enabled = False
        Me.Label_01.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label_01.Image = CType(resources.GetObject("Label_01.Image"), System.Drawing.Image)
        Me.Label_01.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label_01.Location = New System.Drawing.Point(32, 51)
        Me.Label_01.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label_01.Name = "Label_01"
        Me.Label_01.Size = New System.Drawing.Size(120, 60)
        Me.Label_01.TabIndex = 5
        Me.Label_01.Text = "分组分池"
        Me.Label_01.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Label_01.Visible = False
        '
        'Label_05
        '
        Me.Label_05.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_05.Enabled = False
        Me.Label_05.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label_05.Image = CType(resources.GetObject("Label_05.Image"), System.Drawing.Image)
        Me.Label_05.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label_05.Location = New System.Drawing.Point(32, 51)
        Me.Label_05.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label_05.Name = "Label_05"
        Me.Label_05.Size = New System.Drawing.Size(120, 71)
        Me.Label_05.TabIndex = 9
        Me.Label_05.Text = "循环赛对阵表"
        Me.Label_05.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Label_05.Visible = False
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Margin = New System.Windows.Forms.Padding(4)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.MyMsz)
        Me.SplitContainer2.Panel1.Controls.Add(Me.MyMxd)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.BackColor = System.Drawing.Color.AliceBlue
        Me.SplitContainer2.Panel2.Controls.Add(Me.SplitContainer3)
        Me.SplitContainer2.Size = New System.Drawing.Size(1066, 607)
        Me.SplitContainer2.SplitterDistance = 483
        Me.SplitContainer2.SplitterWidth = 5
        Me.SplitContainer2.TabIndex = 3
        '
        'MyMsz
        '
        Me.MyMsz.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.MyMsz.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MyMsz.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.MyMsz.Location = New System.Drawing.Point(638, 0)
        Me.MyMsz.Margin = New System.Windows.Forms.Padding(4)
        Me.MyMsz.Name = "MyMsz"
        Me.MyMsz.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'MyMsz.Panel1
        '
        Me.MyMsz.Panel1.Controls.Add(Me.SplitContainer1)
        '
        'MyMsz.Panel2
        '
        Me.MyMsz.Panel2.Controls.Add(Me.Grid1)
        Me.MyMsz.Size = New System.Drawing.Size(428, 483)
        Me.MyMsz.SplitterDistance = 61
        Me.MyMsz.SplitterWidth = 5
        Me.MyMsz.TabIndex = 2
        Me.MyMsz.Visible = False
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Margin = New System.Windows.Forms.Padding(4)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.panelFZ)
        Me.SplitContainer1.Panel1.Controls.Add(Me.PanelJL)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ToolStripButtonsave)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ToolStripButtonQN)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Button_ADD)
        Me.SplitContainer1.Panel1.Controls.Add(Me.LabelDQWZ)
        Me.SplitContainer1.Panel1.Controls.Add(Me.PanelJXTJ)
        Me.SplitContainer1.Panel1.Controls.Add(Me.PanelBJCX)
        Me.SplitContainer1.Panel1.Controls.Add(Me.PanelCJ)
        Me.SplitContainer1.Panel1.Controls.Add(Me.PanelClass)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.PictureBox2)
        Me.SplitContainer1.Size = New System.Drawing.Size(428, 61)
        Me.SplitContainer1.SplitterDistance = 382
        Me.SplitContainer1.SplitterWidth = 5
        Me.SplitContainer1.TabIndex = 2
        '
        'panelFZ
        '
        Me.panelFZ.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelFZ.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.panelFZ.Controls.Add(Me.Button2)
        Me.panelFZ.Controls.Add(Me.ComboBoxGroup)
        Me.panelFZ.Controls.Add(Me.Label6)
        Me.panelFZ.Location = New System.Drawing.Point(373, 11)
        Me.panelFZ.Margin = New System.Windows.Forms.Padding(4)
        Me.panelFZ.Name = "panelFZ"
        Me.panelFZ.Size = New System.Drawing.Size(507, 38)
        Me.panelFZ.TabIndex = 9
        '
        'Button2
        '
        Me.Button2.Image = My.Resources.Resources.tablerowprop
        Me.Button2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button2.Location = New System.Drawing.Point(299, 4)
        Me.Button2.Margin = New System.Windows.Forms.Padding(4)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(179, 29)
        Me.Button2.TabIndex = 3
        Me.Button2.Text = "生成循环赛对阵表"
        Me.Button2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button2.UseVisualStyleBackColor = True
        '
        'ComboBoxGroup
        '
        Me.ComboBoxGroup.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxGroup.FormattingEnabled = True
        Me.ComboBoxGroup.Location = New System.Drawing.Point(139, 5)
        Me.ComboBoxGroup.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBoxGroup.Name = "ComboBoxGroup"
        Me.ComboBoxGroup.Size = New System.Drawing.Size(147, 23)
        Me.ComboBoxGroup.TabIndex = 0
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(49, 11)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(82, 15)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "分组/分池："
        '
        'PanelJL
        '
        Me.PanelJL.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelJL.Controls.Add(Me.ButtonPart)
        Me.PanelJL.Controls.Add(Me.ButtonNum)
        Me.PanelJL.Location = New System.Drawing.Point(489, 5)
        Me.PanelJL.Margin = New System.Windows.Forms.Padding(4)
        Me.PanelJL.Name = "PanelJL"
        Me.PanelJL.Size = New System.Drawing.Size(388, 39)
        Me.PanelJL.TabIndex = 10
        Me.PanelJL.Visible = False
        '
        'ButtonPart
        '
        Me.ButtonPart.Location = New System.Drawing.Point(213, 5)
        Me.ButtonPart.Margin = New System.Windows.Forms.Padding(4)
        Me.ButtonPart.Name = "ButtonPart"
        Me.ButtonPart.Size = New System.Drawing.Size(168, 29)
        Me.ButtonPart.TabIndex = 3
        Me.ButtonPart.Text = "按照人数分块"
        Me.ButtonPart.UseVisualStyleBackColor = True
        '
        'ButtonNum
        '
        Me.ButtonNum.Image = CType(resources.GetObject("ButtonNum.Image"), System.Drawing.Image)
        Me.ButtonNum.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonNum.Location = New System.Drawing.Point(39, 5)
        Me.ButtonNum.Margin = New System.Windows.Forms.Padding(4)
        Me.ButtonNum.Name = "ButtonNum"
        Me.ButtonNum.Size = New System.Drawing.Size(172, 29)
        Me.ButtonNum.TabIndex = 2
        Me.ButtonNum.Text = "按照名额数来分块"
        Me.ButtonNum.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonNum.UseVisualStyleBackColor = True
        '
        'ToolStripButtonsave
        '
        Me.ToolStripButtonsave.Image = CType(resources.GetObject("ToolStripButtonsave.Image"), System.Drawing.Image)
        Me.ToolStripButtonsave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolStripButtonsave.Location = New System.Drawing.Point(149, 11)
        Me.ToolStripButtonsave.Margin = New System.Windows.Forms.Padding(4)
        Me.ToolStripButtonsave.Name = "ToolStripButtonsave"
        Me.ToolStripButtonsave.Size = New System.Drawing.Size(141, 31)
        Me.ToolStripButtonsave.TabIndex = 18
        Me.ToolStripButtonsave.Text = "设置赛区比赛方案"
        Me.ToolStripButtonsave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolStripButtonsave.UseVisualStyleBackColor = True
        '
        'ToolStripButtonQN
        '
        Me.ToolStripButtonQN.Location = New System.Drawing.Point(385, 11)
        Me.ToolStripButtonQN.Margin = New System.Windows.Forms.Padding(4)
        Me.ToolStripButtonQN.Name = "ToolStripButtonQN"
        Me.ToolStripButtonQN.Size = New System.Drawing.Size(125, 31)
        Me.ToolStripButtonQN.TabIndex = 15
        Me.ToolStripButtonQN.Text = "晋级名额设置"
        Me.ToolStripButtonQN.UseVisualStyleBackColor = True
        Me.ToolStripButtonQN.Visible = False
        '
        'Button_ADD
        '
        Me.Button_ADD.Image = CType(resources.GetObject("Button_ADD.Image"), System.Drawing.Image)
        Me.Button_ADD.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button_ADD.Location = New System.Drawing.Point(299, 11)
        Me.Button_ADD.Margin = New System.Windows.Forms.Padding(4)
        Me.Button_ADD.Name = "Button_ADD"
        Me.Button_ADD.Size = New System.Drawing.Size(77, 31)
        Me.Button_ADD.TabIndex = 14
        Me.Button_ADD.Text = "添加池"
        Me.Button_ADD.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button_ADD.UseVisualStyleBackColor = True
        '
        'LabelDQWZ
        '
        Me.LabelDQWZ.AutoSize = True
        Me.LabelDQWZ.Font = New System.Drawing.Font("微软雅黑", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.LabelDQWZ.Location = New System.Drawing.Point(19, 16)
        Me.LabelDQWZ.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelDQWZ.Name = "LabelDQWZ"
        Me.LabelDQWZ.Size = New System.Drawing.Size(84, 18)
        Me.LabelDQWZ.TabIndex = 1
        Me.LabelDQWZ.Text = "当前位置："
        '
        'PanelJXTJ
        '
        Me.PanelJXTJ.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelJXTJ.Controls.Add(Me.Button12)
        Me.PanelJXTJ.Controls.Add(Me.Label26)
        Me.PanelJXTJ.Controls.Add(Me.ComboBox4)
        Me.PanelJXTJ.Location = New System.Drawing.Point(429, 9)
        Me.PanelJXTJ.Margin = New System.Windows.Forms.Padding(4)
        Me.PanelJXTJ.Name = "PanelJXTJ"
        Me.PanelJXTJ.Size = New System.Drawing.Size(435, 41)
        Me.PanelJXTJ.TabIndex = 17
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(351, 4)
        Me.Button12.Margin = New System.Windows.Forms.Padding(4)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(72, 28)
        Me.Button12.TabIndex = 2
        Me.Button12.Text = "确定"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(25, 12)
        Me.Label26.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(157, 15)
        Me.Label26.TabIndex = 1
        Me.Label26.Text = "选择要进行的比赛日期："
        '
        'ComboBox4
        '
        Me.ComboBox4.FormattingEnabled = True
        Me.ComboBox4.Location = New System.Drawing.Point(200, 6)
        Me.ComboBox4.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Size = New System.Drawing.Size(141, 23)
        Me.ComboBox4.TabIndex = 0
        '
        'PanelBJCX
        '
        Me.PanelBJCX.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelBJCX.Controls.Add(Me.Button13)
        Me.PanelBJCX.Controls.Add(Me.Button1)
        Me.PanelBJCX.Controls.Add(Me.Button3)
        Me.PanelBJCX.Controls.Add(Me.ComboBoxUnit)
        Me.PanelBJCX.Controls.Add(Me.Label8)
        Me.PanelBJCX.Location = New System.Drawing.Point(321, 8)
        Me.PanelBJCX.Margin = New System.Windows.Forms.Padding(4)
        Me.PanelBJCX.Name = "PanelBJCX"
        Me.PanelBJCX.Size = New System.Drawing.Size(556, 39)
        Me.PanelBJCX.TabIndex = 11
        Me.PanelBJCX.Visible = False
        '
        'Button13
        '
        Me.Button13.Image = CType(resources.GetObject("Button13.Image"), System.Drawing.Image)
        Me.Button13.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button13.Location = New System.Drawing.Point(239, 5)
        Me.Button13.Margin = New System.Windows.Forms.Padding(4)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(104, 28)
        Me.Button13.TabIndex = 3
        Me.Button13.Text = "循环赛查询"
        Me.Button13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button13.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.Location = New System.Drawing.Point(125, 5)
        Me.Button1.Margin = New System.Windows.Forms.Padding(4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(105, 28)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "编排查询"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
        Me.Button3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button3.Location = New System.Drawing.Point(12, 5)
        Me.Button3.Margin = New System.Windows.Forms.Padding(4)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(105, 28)
        Me.Button3.TabIndex = 2
        Me.Button3.Text = "单位查询"
        Me.Button3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button3.UseVisualStyleBackColor = True
        '
        'ComboBoxUnit
        '
        Me.ComboBoxUnit.FormattingEnabled = True
        Me.ComboBoxUnit.Location = New System.Drawing.Point(435, 6)
        Me.ComboBoxUnit.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBoxUnit.Name = "ComboBoxUnit"
        Me.ComboBoxUnit.Size = New System.Drawing.Size(116, 23)
        Me.ComboBoxUnit.TabIndex = 1
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(345, 11)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(82, 15)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "选择所属单位"
        '
        'PanelCJ
        '
        Me.PanelCJ.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelCJ.Controls.Add(Me.table_vertical)
        Me.PanelCJ.Controls.Add(Me.RadioButtonI)
        Me.PanelCJ.Controls.Add(Me.RadioButtonT)
        Me.PanelCJ.Controls.Add(Me.Label7)
        Me.PanelCJ.Controls.Add(Me.CheckBoxHw)
        Me.PanelCJ.Controls.Add(Me.CheckBoxWoman)
        Me.PanelCJ.Controls.Add(Me.CheckBoxMan)
        Me.PanelCJ.Controls.Add(Me.NumericUpDown1)
        Me.PanelCJ.Controls.Add(Me.Button4)
        Me.PanelCJ.Controls.Add(Me.Label9)
        Me.PanelCJ.Controls.Add(Me.ComboBox2)
        Me.PanelCJ.Controls.Add(Me.Label16)
        Me.PanelCJ.Location = New System.Drawing.Point(312, 1)
        Me.PanelCJ.Margin = New System.Windows.Forms.Padding(4)
        Me.PanelCJ.Name = "PanelCJ"
        Me.PanelCJ.Size = New System.Drawing.Size(575, 75)
        Me.PanelCJ.TabIndex = 12
        '
        'table_vertical
        '
        Me.table_vertical.AutoSize = True
        Me.table_vertical.Location = New System.Drawing.Point(160, 11)
        Me.table_vertical.Margin = New System.Windows.Forms.Padding(4)
        Me.table_vertical.Name = "table_vertical"
        Me.table_vertical.Size = New System.Drawing.Size(89, 19)
        Me.table_vertical.TabIndex = 10
        Me.table_vertical.Text = "表头竖排"
        Me.table_vertical.UseVisualStyleBackColor = True
        '
        'RadioButtonI
        '
        Me.RadioButtonI.AutoSize = True
        Me.RadioButtonI.Checked = True
        Me.RadioButtonI.Location = New System.Drawing.Point(160, 41)
        Me.RadioButtonI.Margin = New System.Windows.Forms.Padding(4)
        Me.RadioButtonI.Name = "RadioButtonI"
        Me.RadioButtonI.Size = New System.Drawing.Size(58, 19)
        Me.RadioButtonI.TabIndex = 9
        Me.RadioButtonI.TabStop = True
        Me.RadioButtonI.Text = "交资"
        Me.RadioButtonI.UseVisualStyleBackColor = True
        '
        'RadioButtonT
        '
        Me.RadioButtonT.AutoSize = True
        Me.RadioButtonT.Location = New System.Drawing.Point(95, 41)
        Me.RadioButtonT.Margin = New System.Windows.Forms.Padding(4)
        Me.RadioButtonT.Name = "RadioButtonT"
        Me.RadioButtonT.Size = New System.Drawing.Size(58, 19)
        Me.RadioButtonT.TabIndex = 8
        Me.RadioButtonT.Text = "提交"
        Me.RadioButtonT.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(8, 44)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(75, 15)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "交资/提交："
        '
        'CheckBoxHw
        '
        Me.CheckBoxHw.AutoSize = True
        Me.CheckBoxHw.Checked = True
        Me.CheckBoxHw.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxHw.Location = New System.Drawing.Point(415, 41)
        Me.CheckBoxHw.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckBoxHw.Name = "CheckBoxHw"
        Me.CheckBoxHw.Size = New System.Drawing.Size(59, 19)
        Me.CheckBoxHw.TabIndex = 6
        Me.CheckBoxHw.Text = "健将"
        Me.CheckBoxHw.UseVisualStyleBackColor = True
        '
        'CheckBoxWoman
        '
        Me.CheckBoxWoman.AutoSize = True
        Me.CheckBoxWoman.Checked = True
        Me.CheckBoxWoman.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxWoman.Location = New System.Drawing.Point(349, 41)
        Me.CheckBoxWoman.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckBoxWoman.Name = "CheckBoxWoman"
        Me.CheckBoxWoman.Size = New System.Drawing.Size(59, 19)
        Me.CheckBoxWoman.TabIndex = 5
        Me.CheckBoxWoman.Text = "女子"
        Me.CheckBoxWoman.UseVisualStyleBackColor = True
        '
        'CheckBoxMan
        '
        Me.CheckBoxMan.AutoSize = True
        Me.CheckBoxMan.Checked = True
        Me.CheckBoxMan.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxMan.Location = New System.Drawing.Point(280, 41)
        Me.CheckBoxMan.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckBoxMan.Name = "CheckBoxMan"
        Me.CheckBoxMan.Size = New System.Drawing.Size(59, 19)
        Me.CheckBoxMan.TabIndex = 4
        Me.CheckBoxMan.Text = "男子"
        Me.CheckBoxMan.UseVisualStyleBackColor = True
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Location = New System.Drawing.Point(93, 6)
        Me.NumericUpDown1.Margin = New System.Windows.Forms.Padding(4)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {24, 0, 0, 0})
        Me.NumericUpDown1.Minimum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(47, 25)
        Me.NumericUpDown1.TabIndex = 3
        Me.NumericUpDown1.Value = New Decimal(New Integer() {6, 0, 0, 0})
        '
        'Button4
        '
        Me.Button4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button4.Location = New System.Drawing.Point(499, 5)
        Me.Button4.Margin = New System.Windows.Forms.Padding(4)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(72, 30)
        Me.Button4.TabIndex = 2
        Me.Button4.Text = "确定"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(260, 12)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(82, 15)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "分组/分池："
        '
        'ComboBox2
        '
        Me.ComboBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Location = New System.Drawing.Point(347, 8)
        Me.ComboBox2.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(141, 23)
        Me.ComboBox2.TabIndex = 0
        '
        'Label16
        '
        Me.Label16.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(12, 11)
        Me.Label16.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(82, 15)
        Me.Label16.TabIndex = 1
        Me.Label16.Text = "设置荣誉："
        '
        'PanelClass
        '
        Me.PanelClass.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelClass.Controls.Add(Me.CheckBoxHHJ)
        Me.PanelClass.Controls.Add(Me.CheckBoxWomanJ)
        Me.PanelClass.Controls.Add(Me.CheckBoxManJ)
        Me.PanelClass.Controls.Add(Me.RadioButton2)
        Me.PanelClass.Controls.Add(Me.RadioButton1)
        Me.PanelClass.Controls.Add(Me.Label39)
        Me.PanelClass.Controls.Add(Me.Label10)
        Me.PanelClass.Controls.Add(Me.Button5)
        Me.PanelClass.Controls.Add(Me.ComboBox3)
        Me.PanelClass.Location = New System.Drawing.Point(312, 4)
        Me.PanelClass.Margin = New System.Windows.Forms.Padding(4)
        Me.PanelClass.Name = "PanelClass"
        Me.PanelClass.Size = New System.Drawing.Size(568, 65)
        Me.PanelClass.TabIndex = 13
        '
        'CheckBoxHHJ
        '
        Me.CheckBoxHHJ.AutoSize = True
        Me.CheckBoxHHJ.Checked = True
        Me.CheckBoxHHJ.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxHHJ.Location = New System.Drawing.Point(209, 35)
        Me.CheckBoxHHJ.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckBoxHHJ.Name = "CheckBoxHHJ"
        Me.CheckBoxHHJ.Size = New System.Drawing.Size(59, 19)
        Me.CheckBoxHHJ.TabIndex = 9
        Me.CheckBoxHHJ.Text = "健将"
        Me.CheckBoxHHJ.UseVisualStyleBackColor = True
        '
        'CheckBoxWomanJ
        '
        Me.CheckBoxWomanJ.AutoSize = True
        Me.CheckBoxWomanJ.Checked = True
        Me.CheckBoxWomanJ.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxWomanJ.Location = New System.Drawing.Point(144, 35)
        Me.CheckBoxWomanJ.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckBoxWomanJ.Name = "CheckBoxWomanJ"
        Me.CheckBoxWomanJ.Size = New System.Drawing.Size(59, 19)
        Me.CheckBoxWomanJ.TabIndex = 8
        Me.CheckBoxWomanJ.Text = "女子"
        Me.CheckBoxWomanJ.UseVisualStyleBackColor = True
        '
        'CheckBoxManJ
        '
        Me.CheckBoxManJ.AutoSize = True
        Me.CheckBoxManJ.Checked = True
        Me.CheckBoxManJ.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxManJ.Location = New System.Drawing.Point(76, 35)
        Me.CheckBoxManJ.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckBoxManJ.Name = "CheckBoxManJ"
    End Sub

End Class
End Namespace
