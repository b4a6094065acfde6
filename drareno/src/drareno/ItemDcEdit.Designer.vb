Namespace drareno
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ItemDcEdit
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ItemDcEdit))
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.Buttonhelp = New System.Windows.Forms.Button()
        Me.ButtonHB = New System.Windows.Forms.Button()
        Me.Buttonsave = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ButtonFind = New System.Windows.Forms.Button()
        Me.ComboBoxItemType = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboBoxItem = New System.Windows.Forms.ComboBox()
        Me.ComboBoxGroup = New System.Windows.Forms.ComboBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Grid1 = New FlexCell.Grid()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.Buttonhelp)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ButtonHB)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Buttonsave)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label3)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ButtonFind)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ComboBoxItemType)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ComboBoxItem)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ComboBoxGroup)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Grid1)
        Me.SplitContainer1.Size = New System.Drawing.Size(733, 442)
        Me.SplitContainer1.SplitterDistance = 54
        Me.SplitContainer1.TabIndex = 0
        '
        'Buttonhelp
        '
        Me.Buttonhelp.Location = New System.Drawing.Point(648, 12)
        Me.Buttonhelp.Name = "Buttonhelp"
        Me.Buttonhelp.Size = New System.Drawing.Size(73, 23)
        Me.Buttonhelp.TabIndex = 17
        Me.Buttonhelp.Text = "使用说明"
        Me.Buttonhelp.UseVisualStyleBackColor = True
        '
        'ButtonHB
        '
        Me.ButtonHB.Location = New System.Drawing.Point(575, 12)
        Me.ButtonHB.Name = "ButtonHB"
        Me.ButtonHB.Size = New System.Drawing.Size(67, 24)
        Me.ButtonHB.TabIndex = 16
        Me.ButtonHB.Text = "相同合并"
        Me.ButtonHB.UseVisualStyleBackColor = True
        '
        'Buttonsave
        '
        Me.Buttonsave.Image = My.Resources.Resources.save1
        Me.Buttonsave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Buttonsave.Location = New System.Drawing.Point(488, 12)
        Me.Buttonsave.Name = "Buttonsave"
        Me.Buttonsave.Size = New System.Drawing.Size(81, 24)
        Me.Buttonsave.TabIndex = 15
        Me.Buttonsave.Tag = ""
        Me.Buttonsave.Text = "保存"
        Me.Buttonsave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Buttonsave.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(295, 18)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 12)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "序列"
        '
        'ButtonFind
        '
        Me.ButtonFind.Image = My.Resources.Resources.Find1
        Me.ButtonFind.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonFind.Location = New System.Drawing.Point(425, 12)
        Me.ButtonFind.Name = "ButtonFind"
        Me.ButtonFind.Size = New System.Drawing.Size(57, 24)
        Me.ButtonFind.TabIndex = 14
        Me.ButtonFind.Text = "查找"
        Me.ButtonFind.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonFind.UseVisualStyleBackColor = True
        '
        'ComboBoxItemType
        '
        Me.ComboBoxItemType.FormattingEnabled = True
        Me.ComboBoxItemType.Location = New System.Drawing.Point(330, 15)
        Me.ComboBoxItemType.Name = "ComboBoxItemType"
        Me.ComboBoxItemType.Size = New System.Drawing.Size(75, 20)
        Me.ComboBoxItemType.TabIndex = 9
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(143, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 12)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "项目"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 12)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "大项"
        '
        'ComboBoxItem
        '
        Me.ComboBoxItem.FormattingEnabled = True
        Me.ComboBoxItem.Location = New System.Drawing.Point(177, 15)
        Me.ComboBoxItem.Name = "ComboBoxItem"
        Me.ComboBoxItem.Size = New System.Drawing.Size(112, 20)
        Me.ComboBoxItem.TabIndex = 11
        '
        'ComboBoxGroup
        '
        Me.ComboBoxGroup.FormattingEnabled = True
        Me.ComboBoxGroup.Location = New System.Drawing.Point(50, 15)
        Me.ComboBoxGroup.Name = "ComboBoxGroup"
        Me.ComboBoxGroup.Size = New System.Drawing.Size(86, 20)
        Me.ComboBoxGroup.TabIndex = 10
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(733, 384)
        Me.Panel1.TabIndex = 7
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.Navy
        Me.Label10.Location = New System.Drawing.Point(69, 199)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(593, 24)
        Me.Label10.TabIndex = 2
        Me.Label10.Text = "计分类型  0-数值型/米/公里;1-秒/分秒;2-环/米;3-分/秒/百分;4-进球/篮球/秒;5-分/米;6" & _
            "-轨道打分;7-时间/圈数;自己输入什么单位就显示什么单位"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Navy
        Me.Label8.Location = New System.Drawing.Point(69, 152)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(593, 36)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "计分点数  0-有几名成绩录入几名；1-所有运动员都固定录入1-8名；2-根据组进行区分最大名" & _
            "次录入最前面的几名运动员，其他运动员顺录入最后；3-所有运动员录入1-3名；4-所有运动员固定录入1-12名"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.Color.Navy
        Me.Label11.Location = New System.Drawing.Point(45, 293)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(257, 12)
        Me.Label11.TabIndex = 2
        Me.Label11.Text = "查找能够修改项目名，项目类型和序列名称"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Navy
        Me.Label9.Location = New System.Drawing.Point(45, 251)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(617, 24)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "运动员成绩为空格，然后未退出修改下次录入该项目成绩时，说明该项目有未录入成绩的项目！"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.Navy
        Me.Label7.Location = New System.Drawing.Point(69, 116)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(593, 24)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "0-大到小排载判定成绩;1-小到大排序判定成绩;2-特殊1：看比赛进度,先到后一起判定,后到后一起判定;3-特" & _
            "殊2:看比赛进度,先到后一起判定,后到后顺序判定"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Navy
        Me.Label5.Location = New System.Drawing.Point(69, 51)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(599, 24)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "项目播报有5个模板点数为1-8;暂时没检查时间复杂度，不要超过如下数字：3333；8888；3333-2222；3333-3333-3" & _
            "333;7777-7777"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Navy
        Me.Label6.Location = New System.Drawing.Point(45, 90)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(89, 12)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "判定名次类型"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Navy
        Me.Label4.Location = New System.Drawing.Point(45, 25)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(65, 12)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "计分点数"
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.White
        Me.Button1.Location = New System.Drawing.Point(698, 10)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(22, 22)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "×"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Grid1
        '
        Me.Grid1.AutoSize = True
        Me.Grid1.CheckedImage = CType(resources.GetObject("Grid1.CheckedImage"), System.Drawing.Bitmap)
        Me.Grid1.DefaultFont = New System.Drawing.Font("Arial", 9.0!)
        Me.Grid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grid1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Grid1.GridColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Grid1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Grid1.Location = New System.Drawing.Point(0, 0)
        Me.Grid1.Name = "Grid1"
        Me.Grid1.Size = New System.Drawing.Size(733, 384)
        Me.Grid1.TabIndex = 6
        Me.Grid1.UncheckedImage = CType(resources.GetObject("Grid1.UncheckedImage"), System.Drawing.Bitmap)
        '
        'ItemDcEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(733, 442)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ItemDcEdit"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "添加一个成绩录入项目"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        Me.SplitContainer1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents Buttonsave As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ButtonFind As System.Windows.Forms.Button
    Friend WithEvents ComboBoxItemType As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxItem As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxGroup As System.Windows.Forms.ComboBox
    Friend WithEvents Grid1 As FlexCell.Grid
    Friend WithEvents ButtonHB As System.Windows.Forms.Button
    Friend WithEvents Buttonhelp As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label

End Class
End Namespace
