Namespace drareno
Partial Class SpcmsMain
    Inherits System.Windows.Forms.Form

    Private Sub InitializeComponentPart3()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(SpcmsMain))
        Me.CheckBoxManJ.Size = New System.Drawing.Size(59, 19)
        Me.CheckBoxManJ.TabIndex = 7
        Me.CheckBoxManJ.Text = ProtectedStrings.StringTable.GetString(2442)
        Me.CheckBoxManJ.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Checked = True
        Me.RadioButton2.Location = New System.Drawing.Point(152, 8)
        Me.RadioButton2.Margin = New System.Windows.Forms.Padding(4)
        Me.RadioButton2.Name = ProtectedStrings.StringTable.GetString(13912)
        Me.RadioButton2.Size = New System.Drawing.Size(58, 19)
        Me.RadioButton2.TabIndex = 5
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = ProtectedStrings.StringTable.GetString(13528)
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(85, 8)
        Me.RadioButton1.Margin = New System.Windows.Forms.Padding(4)
        Me.RadioButton1.Name = ProtectedStrings.StringTable.GetString(13940)
        Me.RadioButton1.Size = New System.Drawing.Size(58, 19)
        Me.RadioButton1.TabIndex = 4
        Me.RadioButton1.Text = ProtectedStrings.StringTable.GetString(13564)
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(8, 9)
        Me.Label39.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label39.Name = ProtectedStrings.StringTable.GetString(13968)
        Me.Label39.Size = New System.Drawing.Size(75, 15)
        Me.Label39.TabIndex = 3
        Me.Label39.Text = ProtectedStrings.StringTable.GetString(13588)
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(220, 10)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = ProtectedStrings.StringTable.GetString(13986)
        Me.Label10.Size = New System.Drawing.Size(75, 15)
        Me.Label10.TabIndex = 2
        Me.Label10.Text = ProtectedStrings.StringTable.GetString(14004)
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(477, 2)
        Me.Button5.Margin = New System.Windows.Forms.Padding(4)
        Me.Button5.Name = ProtectedStrings.StringTable.GetString(14018)
        Me.Button5.Size = New System.Drawing.Size(85, 29)
        Me.Button5.TabIndex = 1
        Me.Button5.Text = ProtectedStrings.StringTable.GetString(13102)
        Me.Button5.UseVisualStyleBackColor = True
        '
        'ComboBox3
        '
        Me.ComboBox3.FormattingEnabled = True
        Me.ComboBox3.Location = New System.Drawing.Point(299, 5)
        Me.ComboBox3.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBox3.Name = ProtectedStrings.StringTable.GetString(14036)
        Me.ComboBox3.Size = New System.Drawing.Size(169, 23)
        Me.ComboBox3.TabIndex = 0
        '
        'PictureBox2
        '
        Me.PictureBox2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox2.Image = My.Resources.Resources.close
        Me.PictureBox2.Location = New System.Drawing.Point(2, 8)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBox2.Name = ProtectedStrings.StringTable.GetString(14058)
        Me.PictureBox2.Size = New System.Drawing.Size(33, 31)
        Me.PictureBox2.TabIndex = 0
        Me.PictureBox2.TabStop = False
        Me.PictureBox2.WaitOnLoad = True
        '
        'Grid1
        '
        Me.Grid1.AutoSize = True
        Me.Grid1.BackColor1 = System.Drawing.Color.Beige
        Me.Grid1.CheckedImage = CType(resources.GetObject(ProtectedStrings.StringTable.GetString(14084)), System.Drawing.Bitmap)
        Me.Grid1.DefaultFont = New System.Drawing.Font(ProtectedStrings.StringTable.GetString(10214), 9.0!)
        Me.Grid1.DefaultRowHeight = CType(24, Short)
        Me.Grid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grid1.Font = New System.Drawing.Font(ProtectedStrings.StringTable.GetString(10214), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Grid1.GridColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Grid1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Grid1.Location = New System.Drawing.Point(0, 0)
        Me.Grid1.Margin = New System.Windows.Forms.Padding(4)
        Me.Grid1.Name = ProtectedStrings.StringTable.GetString(14124)
        Me.Grid1.Size = New System.Drawing.Size(428, 417)
        Me.Grid1.TabIndex = 3
        Me.Grid1.UncheckedImage = CType(resources.GetObject(ProtectedStrings.StringTable.GetString(14138)), System.Drawing.Bitmap)
        '
        'MyMxd
        '
        Me.MyMxd.Controls.Add(Me.Panel2)
        Me.MyMxd.Controls.Add(Me.Panel5)
        Me.MyMxd.Controls.Add(Me.Panel4)
        Me.MyMxd.Controls.Add(Me.Panel3)
        Me.MyMxd.Controls.Add(Me.Panel1)
        Me.MyMxd.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.MyMxd.Dock = System.Windows.Forms.DockStyle.Left
        Me.MyMxd.Location = New System.Drawing.Point(0, 0)
        Me.MyMxd.Margin = New System.Windows.Forms.Padding(4)
        Me.MyMxd.Name = ProtectedStrings.StringTable.GetString(14182)
        Me.MyMxd.Size = New System.Drawing.Size(638, 483)
        Me.MyMxd.TabIndex = 1
        Me.MyMxd.Visible = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.LinkLabel7)
        Me.Panel2.Controls.Add(Me.LinkLabel2)
        Me.Panel2.Controls.Add(Me.LinkLabel6)
        Me.Panel2.Controls.Add(Me.LinkLabel5)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Location = New System.Drawing.Point(27, 104)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel2.Name = ProtectedStrings.StringTable.GetString(14196)
        Me.Panel2.Size = New System.Drawing.Size(580, 60)
        Me.Panel2.TabIndex = 3
        '
        'LinkLabel7
        '
        Me.LinkLabel7.AutoSize = True
        Me.LinkLabel7.Font = New System.Drawing.Font(ProtectedStrings.StringTable.GetString(10214), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.LinkLabel7.Location = New System.Drawing.Point(43, 34)
        Me.LinkLabel7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LinkLabel7.Name = ProtectedStrings.StringTable.GetString(14212)
        Me.LinkLabel7.Size = New System.Drawing.Size(67, 15)
        Me.LinkLabel7.TabIndex = 1
        Me.LinkLabel7.TabStop = True
        Me.LinkLabel7.Text = ProtectedStrings.StringTable.GetString(11970)
        '
        'LinkLabel2
        '
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.Font = New System.Drawing.Font(ProtectedStrings.StringTable.GetString(10214), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.LinkLabel2.Location = New System.Drawing.Point(412, 34)
        Me.LinkLabel2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LinkLabel2.Name = ProtectedStrings.StringTable.GetString(14236)
        Me.LinkLabel2.Size = New System.Drawing.Size(82, 15)
        Me.LinkLabel2.TabIndex = 1
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = ProtectedStrings.StringTable.GetString(11840)
        '
        'LinkLabel6
        '
        Me.LinkLabel6.AutoSize = True
        Me.LinkLabel6.Font = New System.Drawing.Font(ProtectedStrings.StringTable.GetString(10214), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.LinkLabel6.Location = New System.Drawing.Point(287, 34)
        Me.LinkLabel6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LinkLabel6.Name = ProtectedStrings.StringTable.GetString(14260)
        Me.LinkLabel6.Size = New System.Drawing.Size(82, 15)
        Me.LinkLabel6.TabIndex = 1
        Me.LinkLabel6.TabStop = True
        Me.LinkLabel6.Text = ProtectedStrings.StringTable.GetString(12100)
        '
        'LinkLabel5
        '
        Me.LinkLabel5.AutoSize = True
        Me.LinkLabel5.Font = New System.Drawing.Font(ProtectedStrings.StringTable.GetString(10214), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.LinkLabel5.Location = New System.Drawing.Point(151, 34)
        Me.LinkLabel5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LinkLabel5.Name = ProtectedStrings.StringTable.GetString(14284)
        Me.LinkLabel5.Size = New System.Drawing.Size(82, 15)
        Me.LinkLabel5.TabIndex = 1
        Me.LinkLabel5.TabStop = True
        Me.LinkLabel5.Text = ProtectedStrings.StringTable.GetString(12134)
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font(ProtectedStrings.StringTable.GetString(10214), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label2.Image = CType(resources.GetObject(ProtectedStrings.StringTable.GetString(14308)), System.Drawing.Image)
        Me.Label2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label2.Location = New System.Drawing.Point(5, 0)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = ProtectedStrings.StringTable.GetString(14336)
        Me.Label2.Size = New System.Drawing.Size(108, 26)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = ProtectedStrings.StringTable.GetString(10202)
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.LinkLabel17)
        Me.Panel5.Controls.Add(Me.LinkLabel13)
        Me.Panel5.Controls.Add(Me.LinkLabel12)
        Me.Panel5.Controls.Add(Me.LinkLabel11)
        Me.Panel5.Controls.Add(Me.Label5)
        Me.Panel5.Location = New System.Drawing.Point(28, 311)
        Me.Panel5.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel5.Name = ProtectedStrings.StringTable.GetString(14352)
        Me.Panel5.Size = New System.Drawing.Size(579, 70)
        Me.Panel5.TabIndex = 6
        '
        'LinkLabel17
        '
        Me.LinkLabel17.AutoSize = True
        Me.LinkLabel17.Font = New System.Drawing.Font(ProtectedStrings.StringTable.GetString(10214), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.LinkLabel17.Location = New System.Drawing.Point(379, 38)
        Me.LinkLabel17.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LinkLabel17.Name = ProtectedStrings.StringTable.GetString(14368)
        Me.LinkLabel17.Size = New System.Drawing.Size(67, 15)
        Me.LinkLabel17.TabIndex = 1
        Me.LinkLabel17.TabStop = True
        Me.LinkLabel17.Text = ProtectedStrings.StringTable.GetString(10736)
        '
        'LinkLabel13
        '
        Me.LinkLabel13.AutoSize = True
        Me.LinkLabel13.Font = New System.Drawing.Font(ProtectedStrings.StringTable.GetString(10214), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.LinkLabel13.Location = New System.Drawing.Point(251, 38)
        Me.LinkLabel13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LinkLabel13.Name = ProtectedStrings.StringTable.GetString(14394)
        Me.LinkLabel13.Size = New System.Drawing.Size(82, 15)
        Me.LinkLabel13.TabIndex = 1
        Me.LinkLabel13.TabStop = True
        Me.LinkLabel13.Text = ProtectedStrings.StringTable.GetString(10800)
        '
        'LinkLabel12
        '
        Me.LinkLabel12.AutoSize = True
        Me.LinkLabel12.Font = New System.Drawing.Font(ProtectedStrings.StringTable.GetString(10214), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.LinkLabel12.Location = New System.Drawing.Point(149, 38)
        Me.LinkLabel12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LinkLabel12.Name = ProtectedStrings.StringTable.GetString(14420)
        Me.LinkLabel12.Size = New System.Drawing.Size(82, 15)
        Me.LinkLabel12.TabIndex = 1
        Me.LinkLabel12.TabStop = True
        Me.LinkLabel12.Text = ProtectedStrings.StringTable.GetString(14446)
        '
        'LinkLabel11
        '
        Me.LinkLabel11.AutoSize = True
        Me.LinkLabel11.Font = New System.Drawing.Font(ProtectedStrings.StringTable.GetString(10214), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.LinkLabel11.Location = New System.Drawing.Point(41, 38)
        Me.LinkLabel11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LinkLabel11.Name = ProtectedStrings.StringTable.GetString(14460)
        Me.LinkLabel11.Size = New System.Drawing.Size(82, 15)
        Me.LinkLabel11.TabIndex = 1
        Me.LinkLabel11.TabStop = True
        Me.LinkLabel11.Text = ProtectedStrings.StringTable.GetString(14486)
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font(ProtectedStrings.StringTable.GetString(10214), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label5.Image = CType(resources.GetObject(ProtectedStrings.StringTable.GetString(14500)), System.Drawing.Image)
        Me.Label5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label5.Location = New System.Drawing.Point(7, 0)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = ProtectedStrings.StringTable.GetString(14528)
        Me.Label5.Size = New System.Drawing.Size(135, 28)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = ProtectedStrings.StringTable.GetString(10124)
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.LinkLabelJCGL)
        Me.Panel4.Controls.Add(Me.LinkLabel10)
        Me.Panel4.Controls.Add(Me.LinkLabel3)
        Me.Panel4.Controls.Add(Me.LinkLabel9)
        Me.Panel4.Controls.Add(Me.Label4)
        Me.Panel4.Location = New System.Drawing.Point(27, 241)
        Me.Panel4.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel4.Name = ProtectedStrings.StringTable.GetString(14544)
        Me.Panel4.Size = New System.Drawing.Size(580, 61)
        Me.Panel4.TabIndex = 5
        '
        'LinkLabelJCGL
        '
        Me.LinkLabelJCGL.AutoSize = True
        Me.LinkLabelJCGL.Font = New System.Drawing.Font(ProtectedStrings.StringTable.GetString(10214), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.LinkLabelJCGL.Location = New System.Drawing.Point(380, 34)
        Me.LinkLabelJCGL.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LinkLabelJCGL.Name = ProtectedStrings.StringTable.GetString(14560)
        Me.LinkLabelJCGL.Size = New System.Drawing.Size(97, 15)
        Me.LinkLabelJCGL.TabIndex = 1
        Me.LinkLabelJCGL.TabStop = True
        Me.LinkLabelJCGL.Text = ProtectedStrings.StringTable.GetString(10668)
        '
        'LinkLabel10
        '
        Me.LinkLabel10.AutoSize = True
        Me.LinkLabel10.Font = New System.Drawing.Font(ProtectedStrings.StringTable.GetString(10214), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.LinkLabel10.Location = New System.Drawing.Point(252, 34)
        Me.LinkLabel10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LinkLabel10.Name = ProtectedStrings.StringTable.GetString(14590)
        Me.LinkLabel10.Size = New System.Drawing.Size(82, 15)
        Me.LinkLabel10.TabIndex = 1
        Me.LinkLabel10.TabStop = True
        Me.LinkLabel10.Text = ProtectedStrings.StringTable.GetString(11066)
        '
        'LinkLabel3
        '
        Me.LinkLabel3.AutoSize = True
        Me.LinkLabel3.Font = New System.Drawing.Font(ProtectedStrings.StringTable.GetString(10214), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.LinkLabel3.Location = New System.Drawing.Point(43, 34)
        Me.LinkLabel3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LinkLabel3.Name = ProtectedStrings.StringTable.GetString(14616)
        Me.LinkLabel3.Size = New System.Drawing.Size(67, 15)
        Me.LinkLabel3.TabIndex = 1
        Me.LinkLabel3.TabStop = True
        Me.LinkLabel3.Text = ProtectedStrings.StringTable.GetString(11294)
        '
        'LinkLabel9
        '
        Me.LinkLabel9.AutoSize = True
        Me.LinkLabel9.Font = New System.Drawing.Font(ProtectedStrings.StringTable.GetString(10214), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.LinkLabel9.Location = New System.Drawing.Point(151, 34)
        Me.LinkLabel9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LinkLabel9.Name = ProtectedStrings.StringTable.GetString(14640)
        Me.LinkLabel9.Size = New System.Drawing.Size(67, 15)
        Me.LinkLabel9.TabIndex = 1
        Me.LinkLabel9.TabStop = True
        Me.LinkLabel9.Text = ProtectedStrings.StringTable.GetString(11164)
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font(ProtectedStrings.StringTable.GetString(10214), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label4.Image = CType(resources.GetObject(ProtectedStrings.StringTable.GetString(14664)), System.Drawing.Image)
        Me.Label4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label4.Location = New System.Drawing.Point(8, 0)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = ProtectedStrings.StringTable.GetString(14692)
        Me.Label4.Size = New System.Drawing.Size(105, 25)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = ProtectedStrings.StringTable.GetString(10092)
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.LinkLabel16)
        Me.Panel3.Controls.Add(Me.LinkLabel15)
        Me.Panel3.Controls.Add(Me.LinkLabel14)
        Me.Panel3.Controls.Add(Me.LinkLabel8)
        Me.Panel3.Controls.Add(Me.Label3)
        Me.Panel3.Location = New System.Drawing.Point(28, 174)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel3.Name = ProtectedStrings.StringTable.GetString(14708)
        Me.Panel3.Size = New System.Drawing.Size(579, 60)
        Me.Panel3.TabIndex = 4
        '
        'LinkLabel16
        '
        Me.LinkLabel16.AutoSize = True
        Me.LinkLabel16.Location = New System.Drawing.Point(285, 34)
        Me.LinkLabel16.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LinkLabel16.Name = ProtectedStrings.StringTable.GetString(14724)
        Me.LinkLabel16.Size = New System.Drawing.Size(112, 15)
        Me.LinkLabel16.TabIndex = 4
        Me.LinkLabel16.TabStop = True
        Me.LinkLabel16.Text = ProtectedStrings.StringTable.GetString(11494)
        '
        'LinkLabel15
        '
        Me.LinkLabel15.AutoSize = True
        Me.LinkLabel15.Location = New System.Drawing.Point(169, 34)
        Me.LinkLabel15.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LinkLabel15.Name = ProtectedStrings.StringTable.GetString(14750)
        Me.LinkLabel15.Size = New System.Drawing.Size(97, 15)
        Me.LinkLabel15.TabIndex = 3
        Me.LinkLabel15.TabStop = True
        Me.LinkLabel15.Text = ProtectedStrings.StringTable.GetString(11564)
        '
        'LinkLabel14
        '
        Me.LinkLabel14.AutoSize = True
        Me.LinkLabel14.Location = New System.Drawing.Point(41, 34)
        Me.LinkLabel14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LinkLabel14.Name = ProtectedStrings.StringTable.GetString(14776)
        Me.LinkLabel14.Size = New System.Drawing.Size(112, 15)
        Me.LinkLabel14.TabIndex = 2
        Me.LinkLabel14.TabStop = True
        Me.LinkLabel14.Text = ProtectedStrings.StringTable.GetString(11632)
        '
        'LinkLabel8
        '
        Me.LinkLabel8.AutoSize = True
        Me.LinkLabel8.Font = New System.Drawing.Font(ProtectedStrings.StringTable.GetString(10214), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.LinkLabel8.Location = New System.Drawing.Point(420, 34)
        Me.LinkLabel8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LinkLabel8.Name = ProtectedStrings.StringTable.GetString(14802)
        Me.LinkLabel8.Size = New System.Drawing.Size(82, 15)
        Me.LinkLabel8.TabIndex = 1
        Me.LinkLabel8.TabStop = True
        Me.LinkLabel8.Text = ProtectedStrings.StringTable.GetString(11428)
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font(ProtectedStrings.StringTable.GetString(10214), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label3.Image = CType(resources.GetObject(ProtectedStrings.StringTable.GetString(14826)), System.Drawing.Image)
        Me.Label3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label3.Location = New System.Drawing.Point(4, 0)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = ProtectedStrings.StringTable.GetString(14854)
        Me.Label3.Size = New System.Drawing.Size(124, 29)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = ProtectedStrings.StringTable.GetString(14870)
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.LinkLabel18)
        Me.Panel1.Controls.Add(Me.LinkLabel1)
        Me.Panel1.Controls.Add(Me.LinkLabel4)
        Me.Panel1.Controls.Add(Me.LinkDWGL)
        Me.Panel1.Controls.Add(Me.LinkFZGL)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(27, 22)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel1.Name = ProtectedStrings.StringTable.GetString(14884)
        Me.Panel1.Size = New System.Drawing.Size(580, 74)
        Me.Panel1.TabIndex = 2
        '
        'LinkLabel18
        '
        Me.LinkLabel18.AutoSize = True
        Me.LinkLabel18.Location = New System.Drawing.Point(252, 45)
        Me.LinkLabel18.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LinkLabel18.Name = ProtectedStrings.StringTable.GetString(14900)
        Me.LinkLabel18.Size = New System.Drawing.Size(0, 15)
        Me.LinkLabel18.TabIndex = 2
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Font = New System.Drawing.Font(ProtectedStrings.StringTable.GetString(10214), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.LinkLabel1.Location = New System.Drawing.Point(412, 45)
        Me.LinkLabel1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LinkLabel1.Name = ProtectedStrings.StringTable.GetString(14926)
        Me.LinkLabel1.Size = New System.Drawing.Size(67, 15)
        Me.LinkLabel1.TabIndex = 1
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = ProtectedStrings.StringTable.GetString(14950)
        '
        'LinkLabel4
        '
        Me.LinkLabel4.AutoSize = True
        Me.LinkLabel4.Font = New System.Drawing.Font(ProtectedStrings.StringTable.GetString(10214), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.LinkLabel4.Location = New System.Drawing.Point(151, 45)
        Me.LinkLabel4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LinkLabel4.Name = ProtectedStrings.StringTable.GetString(14962)
        Me.LinkLabel4.Size = New System.Drawing.Size(97, 15)
        Me.LinkLabel4.TabIndex = 1
        Me.LinkLabel4.TabStop = True
        Me.LinkLabel4.Text = ProtectedStrings.StringTable.GetString(12338)
        '
        'LinkDWGL
        '
        Me.LinkDWGL.AutoSize = True
        Me.LinkDWGL.Font = New System.Drawing.Font(ProtectedStrings.StringTable.GetString(10214), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.LinkDWGL.Location = New System.Drawing.Point(287, 45)
        Me.LinkDWGL.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LinkDWGL.Name = ProtectedStrings.StringTable.GetString(14986)
        Me.LinkDWGL.Size = New System.Drawing.Size(97, 15)
        Me.LinkDWGL.TabIndex = 1
        Me.LinkDWGL.TabStop = True
        Me.LinkDWGL.Text = ProtectedStrings.StringTable.GetString(12270)
        '
        'LinkFZGL
        '
        Me.LinkFZGL.AutoSize = True
        Me.LinkFZGL.Font = New System.Drawing.Font(ProtectedStrings.StringTable.GetString(10214), 9.0!)
        Me.LinkFZGL.Location = New System.Drawing.Point(43, 45)
        Me.LinkFZGL.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LinkFZGL.Name = ProtectedStrings.StringTable.GetString(15006)
        Me.LinkFZGL.Size = New System.Drawing.Size(67, 15)
        Me.LinkFZGL.TabIndex = 1
        Me.LinkFZGL.TabStop = True
        Me.LinkFZGL.Text = ProtectedStrings.StringTable.GetString(12406)
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font(ProtectedStrings.StringTable.GetString(10214), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label1.Image = CType(resources.GetObject(ProtectedStrings.StringTable.GetString(15026)), System.Drawing.Image)
        Me.Label1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label1.Location = New System.Drawing.Point(5, 9)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = ProtectedStrings.StringTable.GetString(15054)
        Me.Label1.Size = New System.Drawing.Size(124, 25)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = ProtectedStrings.StringTable.GetString(10406)
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer3.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer3.Margin = New System.Windows.Forms.Padding(4)
        Me.SplitContainer3.Name = ProtectedStrings.StringTable.GetString(15070)
        Me.SplitContainer3.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.SplitContainer3.Panel1.BackgroundImage = CType(resources.GetObject(ProtectedStrings.StringTable.GetString(15104)), System.Drawing.Image)
        Me.SplitContainer3.Panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.SplitContainer3.Panel1.Controls.Add(Me.SplitContainer5)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.SplitContainer4)
        Me.SplitContainer3.Size = New System.Drawing.Size(1066, 119)
        Me.SplitContainer3.SplitterDistance = 25
        Me.SplitContainer3.SplitterWidth = 5
        Me.SplitContainer3.TabIndex = 4
        '
        'SplitContainer5
        '
        Me.SplitContainer5.BackColor = System.Drawing.Color.SkyBlue
        Me.SplitContainer5.Dock = System.Windows.Forms.DockStyle.Top
        Me.SplitContainer5.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer5.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer5.Name = ProtectedStrings.StringTable.GetString(15184)
        '
        'SplitContainer5.Panel1
        '
        Me.SplitContainer5.Panel1.Controls.Add(Me.LinkLabel19)
        Me.SplitContainer5.Panel1.Controls.Add(Me.Label20)
        Me.SplitContainer5.Panel1.Controls.Add(Me.Label17)
        '
        'SplitContainer5.Panel2
        '
        Me.SplitContainer5.Panel2.Controls.Add(Me.NumericUpDown2)
        Me.SplitContainer5.Panel2.Controls.Add(Me.Label19)
        Me.SplitContainer5.Size = New System.Drawing.Size(1066, 26)
        Me.SplitContainer5.SplitterDistance = 917
        Me.SplitContainer5.TabIndex = 21
        '
        'LinkLabel19
        '
        Me.LinkLabel19.AutoSize = True
        Me.LinkLabel19.Font = New System.Drawing.Font(ProtectedStrings.StringTable.GetString(10214), 10.0!)
        Me.LinkLabel19.Location = New System.Drawing.Point(118, 5)
        Me.LinkLabel19.Name = ProtectedStrings.StringTable.GetString(15218)
        Me.LinkLabel19.Size = New System.Drawing.Size(229, 17)
        Me.LinkLabel19.TabIndex = 4
        Me.LinkLabel19.TabStop = True
        Me.LinkLabel19.Text = ProtectedStrings.StringTable.GetString(15244)
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label20.Location = New System.Drawing.Point(69, 9)
        Me.Label20.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label20.Name = ProtectedStrings.StringTable.GetString(15274)
        Me.Label20.Size = New System.Drawing.Size(22, 15)
        Me.Label20.TabIndex = 3
        Me.Label20.Text = ProtectedStrings.StringTable.GetString(15292)
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Font = New System.Drawing.Font(ProtectedStrings.StringTable.GetString(10214), 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label17.Location = New System.Drawing.Point(4, 5)
        Me.Label17.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label17.Name = ProtectedStrings.StringTable.GetString(15298)
        Me.Label17.Size = New System.Drawing.Size(62, 17)
        Me.Label17.TabIndex = 0
        Me.Label17.Text = ProtectedStrings.StringTable.GetString(15316)
        '
        'NumericUpDown2
        '
        Me.NumericUpDown2.Font = New System.Drawing.Font(ProtectedStrings.StringTable.GetString(10214), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.NumericUpDown2.Location = New System.Drawing.Point(55, 4)
        Me.NumericUpDown2.Margin = New System.Windows.Forms.Padding(4)
        Me.NumericUpDown2.Maximum = New Decimal(New Integer() {25, 0, 0, 0})
        Me.NumericUpDown2.Minimum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.NumericUpDown2.Name = ProtectedStrings.StringTable.GetString(15326)
        Me.NumericUpDown2.Size = New System.Drawing.Size(51, 25)
        Me.NumericUpDown2.TabIndex = 20
        Me.NumericUpDown2.TabStop = False
        Me.NumericUpDown2.Value = New Decimal(New Integer() {13, 0, 0, 0})
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Font = New System.Drawing.Font(ProtectedStrings.StringTable.GetString(10214), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label19.Location = New System.Drawing.Point(4, 9)
        Me.Label19.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label19.Name = ProtectedStrings.StringTable.GetString(15358)
        Me.Label19.Size = New System.Drawing.Size(52, 15)
        Me.Label19.TabIndex = 1
        Me.Label19.Text = ProtectedStrings.StringTable.GetString(15376)
        '
        'SplitContainer4
        '
        Me.SplitContainer4.BackColor = System.Drawing.Color.White
        Me.SplitContainer4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer4.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer4.Font = New System.Drawing.Font(ProtectedStrings.StringTable.GetString(10214), 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.SplitContainer4.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer4.Margin = New System.Windows.Forms.Padding(4)
        Me.SplitContainer4.Name = ProtectedStrings.StringTable.GetString(15386)
        '
        'SplitContainer4.Panel1
        '
        Me.SplitContainer4.Panel1.BackColor = System.Drawing.Color.AliceBlue
        Me.SplitContainer4.Panel1.Controls.Add(Me.textboxhelp)
        '
        'SplitContainer4.Panel2
        '
        Me.SplitContainer4.Panel2.BackColor = System.Drawing.Color.White
        Me.SplitContainer4.Panel2.Controls.Add(Me.PictureBox1)
        Me.SplitContainer4.Size = New System.Drawing.Size(1066, 89)
        Me.SplitContainer4.SplitterDistance = 965
        Me.SplitContainer4.SplitterWidth = 5
        Me.SplitContainer4.TabIndex = 3
        '
        'textboxhelp
        '
        Me.textboxhelp.BackColor = System.Drawing.Color.White
        Me.textboxhelp.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.textboxhelp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.textboxhelp.Font = New System.Drawing.Font(ProtectedStrings.StringTable.GetString(10214), 9.0!)
        Me.textboxhelp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.textboxhelp.Location = New System.Drawing.Point(0, 0)
        Me.textboxhelp.Margin = New System.Windows.Forms.Padding(4)
        Me.textboxhelp.Multiline = True
        Me.textboxhelp.Name = ProtectedStrings.StringTable.GetString(15420)
        Me.textboxhelp.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.textboxhelp.Size = New System.Drawing.Size(965, 89)
        Me.textboxhelp.TabIndex = 2
        '
        'PictureBox1
        '
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PictureBox1.Image = CType(resources.GetObject(ProtectedStrings.StringTable.GetString(15446)), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBox1.Name = ProtectedStrings.StringTable.GetString(15484)
        Me.PictureBox1.Size = New System.Drawing.Size(96, 74)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'MenuStrip
        '
        Me.MenuStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ToolsToolStripMenuItem, Me.YDHGLToolStripMenuItem, Me.bsxxToolStripMenuItem, Me.YDHToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.Name = ProtectedStrings.StringTable.GetString(15510)
        Me.MenuStrip.Size = New System.Drawing.Size(1286, 28)
        Me.MenuStrip.TabIndex = 2
        Me.MenuStrip.Text = ProtectedStrings.StringTable.GetString(15532)
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripMenuItem, Me.OpenToolStripMenuItem, Me.MenuStrip1, Me.ToolStripMenuItemOL, Me.ToolStripSeparator1, Me.SaveToolStripMenuItem, Me.SaveAsToolStripMenuItem, Me.OpenBack, Me.ToolStripSeparator2, Me.CloseDb, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = ProtectedStrings.StringTable.GetString(15556)
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(69, 24)
        Me.FileToolStripMenuItem.Text = ProtectedStrings.StringTable.GetString(15602)
        '
        'NewToolStripMenuItem
        '
        Me.NewToolStripMenuItem.Image = My.Resources.Resources.refresh
        Me.NewToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.NewToolStripMenuItem.Name = ProtectedStrings.StringTable.GetString(15618)
        Me.NewToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.NewToolStripMenuItem.Size = New System.Drawing.Size(233, 24)
        Me.NewToolStripMenuItem.Text = ProtectedStrings.StringTable.GetString(15662)
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Image = CType(resources.GetObject(ProtectedStrings.StringTable.GetString(15684)), System.Drawing.Image)
        Me.OpenToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.OpenToolStripMenuItem.Name = ProtectedStrings.StringTable.GetString(15742)
        Me.OpenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(233, 24)
        Me.OpenToolStripMenuItem.Text = ProtectedStrings.StringTable.GetString(15788)
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Name = ProtectedStrings.StringTable.GetString(15532)
        Me.MenuStrip1.Size = New System.Drawing.Size(233, 24)
        Me.MenuStrip1.Text = ProtectedStrings.StringTable.GetString(15810)
        '
        'ToolStripMenuItemOL
        '
        Me.ToolStripMenuItemOL.Name = ProtectedStrings.StringTable.GetString(15828)
        Me.ToolStripMenuItemOL.Size = New System.Drawing.Size(233, 24)
        Me.ToolStripMenuItemOL.Text = ProtectedStrings.StringTable.GetString(15870)
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = ProtectedStrings.StringTable.GetString(15890)
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(230, 6)
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Image = CType(resources.GetObject(ProtectedStrings.StringTable.GetString(15932)), System.Drawing.Image)
        Me.SaveToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.SaveToolStripMenuItem.Name = ProtectedStrings.StringTable.GetString(15990)
        Me.SaveToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(233, 24)
        Me.SaveToolStripMenuItem.Text = ProtectedStrings.StringTable.GetString(16036)
        '
        'SaveAsToolStripMenuItem
        '
        Me.SaveAsToolStripMenuItem.Enabled = False
        Me.SaveAsToolStripMenuItem.Name = ProtectedStrings.StringTable.GetString(16052)
        Me.SaveAsToolStripMenuItem.Size = New System.Drawing.Size(233, 24)
        Me.SaveAsToolStripMenuItem.Text = ProtectedStrings.StringTable.GetString(16102)
        '
        'OpenBack
        '
        Me.OpenBack.Name = ProtectedStrings.StringTable.GetString(16118)
        Me.OpenBack.Size = New System.Drawing.Size(233, 24)
        Me.OpenBack.Text = ProtectedStrings.StringTable.GetString(16138)
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = ProtectedStrings.StringTable.GetString(16156)
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(230, 6)
        '
        'CloseDb
        '
        Me.CloseDb.Name = ProtectedStrings.StringTable.GetString(16198)
        Me.CloseDb.Size = New System.Drawing.Size(233, 24)
        Me.CloseDb.Text = ProtectedStrings.StringTable.GetString(16216)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = ProtectedStrings.StringTable.GetString(16242)
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(233, 24)
        Me.ExitToolStripMenuItem.Text = ProtectedStrings.StringTable.GetString(16288)
        '
        'ToolsToolStripMenuItem
        '
        Me.ToolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OptionsToolStripMenuItem, Me.ToolStripMenuItem2, Me.SysItemToolStripMenuItem, Me.ACANITEMToolStripMenuItem, Me.ToolStripMenuItem4, Me.cjpf_ToolStripMenuItem, Me.ToolStripMenuItem3, Me.ToolStripMenuSetItem, Me.ToolStripSeparator3, Me.ToolBarToolStripMenuItem, Me.statusBarToolStripMenuItem, Me.myhelpToolStripMenuItem, Me.FoldersToolStripMenuItem, Me.ToolStripMenuItem_Font})
        Me.ToolsToolStripMenuItem.Name = ProtectedStrings.StringTable.GetString(16304)
        Me.ToolsToolStripMenuItem.Size = New System.Drawing.Size(103, 24)
        Me.ToolsToolStripMenuItem.Text = ProtectedStrings.StringTable.GetString(16352)
        '
        'OptionsToolStripMenuItem
        '
        Me.OptionsToolStripMenuItem.Name = ProtectedStrings.StringTable.GetString(16372)
        Me.OptionsToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.OptionsToolStripMenuItem.Size = New System.Drawing.Size(228, 24)
        Me.OptionsToolStripMenuItem.Text = ProtectedStrings.StringTable.GetString(16424)
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = ProtectedStrings.StringTable.GetString(16440)
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(225, 6)
        '
        'SysItemToolStripMenuItem
        '
        Me.SysItemToolStripMenuItem.Name = ProtectedStrings.StringTable.GetString(16480)
        Me.SysItemToolStripMenuItem.Size = New System.Drawing.Size(228, 24)
        Me.SysItemToolStripMenuItem.Text = ProtectedStrings.StringTable.GetString(16532)
        '
        'ACANITEMToolStripMenuItem
        '
        Me.ACANITEMToolStripMenuItem.Name = ProtectedStrings.StringTable.GetString(16552)
        Me.ACANITEMToolStripMenuItem.Size = New System.Drawing.Size(228, 24)
        Me.ACANITEMToolStripMenuItem.Text = ProtectedStrings.StringTable.GetString(16606)
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = ProtectedStrings.StringTable.GetString(16630)
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(228, 24)
        Me.ToolStripMenuItem4.Text = ProtectedStrings.StringTable.GetString(16670)
        '
        'cjpf_ToolStripMenuItem
        '
        Me.cjpf_ToolStripMenuItem.Name = ProtectedStrings.StringTable.GetString(16686)
        Me.cjpf_ToolStripMenuItem.Size = New System.Drawing.Size(228, 24)
        Me.cjpf_ToolStripMenuItem.Text = ProtectedStrings.StringTable.GetString(16734)
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = ProtectedStrings.StringTable.GetString(16756)
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(225, 6)
    End Sub

End Class
End Namespace
