Partial Class frmTabletJP
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Me.CheckBox14.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox14.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CheckBox14.Location = New System.Drawing.Point(189, 84)
        Me.CheckBox14.Name = "CheckBox14"
        Me.CheckBox14.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox14.TabIndex = 99
        Me.CheckBox14.Tag = "FROZEN_OFFR"
        Me.CheckBox14.UseVisualStyleBackColor = False
        '
        'CheckBox10
        '
        Me.CheckBox10.AutoSize = True
        Me.CheckBox10.BackColor = System.Drawing.SystemColors.Window
        Me.CheckBox10.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CheckBox10.Location = New System.Drawing.Point(189, 52)
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox10.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox10.TabIndex = 95
        Me.CheckBox10.Tag = "RAW_NOODLES_OFFR"
        Me.CheckBox10.UseVisualStyleBackColor = False
        '
        'Label114
        '
        Me.Label114.AutoSize = True
        Me.Label114.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label114.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label114.Location = New System.Drawing.Point(65, 305)
        Me.Label114.Name = "Label114"
        Me.Label114.Size = New System.Drawing.Size(116, 20)
        Me.Label114.TabIndex = 218
        Me.Label114.Text = "Miscellaneous"
        '
        'Label115
        '
        Me.Label115.AutoSize = True
        Me.Label115.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label115.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label115.Location = New System.Drawing.Point(68, 273)
        Me.Label115.Name = "Label115"
        Me.Label115.Size = New System.Drawing.Size(113, 20)
        Me.Label115.TabIndex = 222
        Me.Label115.Text = "Luxury Goods"
        '
        'Label116
        '
        Me.Label116.AutoSize = True
        Me.Label116.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label116.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label116.Location = New System.Drawing.Point(95, 241)
        Me.Label116.Name = "Label116"
        Me.Label116.Size = New System.Drawing.Size(86, 20)
        Me.Label116.TabIndex = 217
        Me.Label116.Text = "Seaweeds"
        '
        'Label118
        '
        Me.Label118.AutoSize = True
        Me.Label118.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label118.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label118.Location = New System.Drawing.Point(117, 175)
        Me.Label118.Name = "Label118"
        Me.Label118.Size = New System.Drawing.Size(64, 20)
        Me.Label118.TabIndex = 216
        Me.Label118.Text = "Sweets"
        '
        'Label119
        '
        Me.Label119.AutoSize = True
        Me.Label119.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label119.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label119.Location = New System.Drawing.Point(121, 206)
        Me.Label119.Name = "Label119"
        Me.Label119.Size = New System.Drawing.Size(60, 20)
        Me.Label119.TabIndex = 209
        Me.Label119.Text = "Spices"
        '
        'Label120
        '
        Me.Label120.AutoSize = True
        Me.Label120.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label120.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label120.Location = New System.Drawing.Point(38, 144)
        Me.Label120.Name = "Label120"
        Me.Label120.Size = New System.Drawing.Size(143, 20)
        Me.Label120.TabIndex = 214
        Me.Label120.Text = "Beverages, Water"
        '
        'Label121
        '
        Me.Label121.AutoSize = True
        Me.Label121.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label121.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label121.Location = New System.Drawing.Point(95, 113)
        Me.Label121.Name = "Label121"
        Me.Label121.Size = New System.Drawing.Size(86, 20)
        Me.Label121.TabIndex = 205
        Me.Label121.Text = "Ice Cream"
        '
        'Label122
        '
        Me.Label122.AutoSize = True
        Me.Label122.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label122.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label122.Location = New System.Drawing.Point(78, 82)
        Me.Label122.Name = "Label122"
        Me.Label122.Size = New System.Drawing.Size(103, 20)
        Me.Label122.TabIndex = 204
        Me.Label122.Text = "Frozen Food"
        '
        'Label123
        '
        Me.Label123.AutoSize = True
        Me.Label123.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label123.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label123.Location = New System.Drawing.Point(73, 51)
        Me.Label123.Name = "Label123"
        Me.Label123.Size = New System.Drawing.Size(108, 20)
        Me.Label123.TabIndex = 199
        Me.Label123.Text = "Raw Noodles"
        '
        'Label124
        '
        Me.Label124.BackColor = System.Drawing.Color.LightSkyBlue
        Me.Label124.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label124.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label124.Location = New System.Drawing.Point(3, 14)
        Me.Label124.Name = "Label124"
        Me.Label124.Size = New System.Drawing.Size(240, 25)
        Me.Label124.TabIndex = 188
        Me.Label124.Text = "22. Products Offered"
        '
        'GroupBox13
        '
        Me.GroupBox13.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox13.Controls.Add(Me.TextBox17)
        Me.GroupBox13.Controls.Add(Me.Label51)
        Me.GroupBox13.Controls.Add(Me.TextBox18)
        Me.GroupBox13.Controls.Add(Me.Label52)
        Me.GroupBox13.Controls.Add(Me.Label53)
        Me.GroupBox13.Location = New System.Drawing.Point(211, -4)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(154, 155)
        Me.GroupBox13.TabIndex = 846
        Me.GroupBox13.TabStop = False
        '
        'TextBox17
        '
        Me.TextBox17.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox17.Location = New System.Drawing.Point(87, 106)
        Me.TextBox17.Name = "TextBox17"
        Me.TextBox17.Size = New System.Drawing.Size(51, 29)
        Me.TextBox17.TabIndex = 48
        Me.TextBox17.Tag = "#EXPRESS_REGISTER_CNT"
        Me.TextBox17.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label51
        '
        Me.Label51.BackColor = System.Drawing.Color.Transparent
        Me.Label51.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label51.ForeColor = System.Drawing.Color.Black
        Me.Label51.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label51.Location = New System.Drawing.Point(1, 107)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(70, 28)
        Me.Label51.TabIndex = 237
        Me.Label51.Text = "Express"
        Me.Label51.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBox18
        '
        Me.TextBox18.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox18.Location = New System.Drawing.Point(86, 65)
        Me.TextBox18.Name = "TextBox18"
        Me.TextBox18.Size = New System.Drawing.Size(51, 29)
        Me.TextBox18.TabIndex = 47
        Me.TextBox18.Tag = "#REGULAR_REGISTER_CNT"
        Me.TextBox18.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label52
        '
        Me.Label52.BackColor = System.Drawing.Color.Transparent
        Me.Label52.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label52.ForeColor = System.Drawing.Color.Black
        Me.Label52.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label52.Location = New System.Drawing.Point(1, 69)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(72, 28)
        Me.Label52.TabIndex = 195
        Me.Label52.Text = "Regular"
        Me.Label52.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label53
        '
        Me.Label53.BackColor = System.Drawing.Color.LightSkyBlue
        Me.Label53.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label53.ForeColor = System.Drawing.Color.Black
        Me.Label53.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label53.Location = New System.Drawing.Point(3, 14)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(152, 40)
        Me.Label53.TabIndex = 188
        Me.Label53.Text = "15.No. of Registers"
        '
        'GroupBox16
        '
        Me.GroupBox16.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox16.Controls.Add(Me.TextBox29)
        Me.GroupBox16.Controls.Add(Me.TextBox31)
        Me.GroupBox16.Controls.Add(Me.TextBox32)
        Me.GroupBox16.Controls.Add(Me.Label59)
        Me.GroupBox16.Controls.Add(Me.Label60)
        Me.GroupBox16.Controls.Add(Me.Label63)
        Me.GroupBox16.Controls.Add(Me.Label65)
        Me.GroupBox16.Location = New System.Drawing.Point(371, -4)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(175, 155)
        Me.GroupBox16.TabIndex = 848
        Me.GroupBox16.TabStop = False
        '
        'TextBox29
        '
        Me.TextBox29.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox29.Location = New System.Drawing.Point(125, 123)
        Me.TextBox29.Name = "TextBox29"
        Me.TextBox29.Size = New System.Drawing.Size(41, 29)
        Me.TextBox29.TabIndex = 57
        Me.TextBox29.Tag = "#OPEN_CASE_WIDTH"
        Me.TextBox29.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox31
        '
        Me.TextBox31.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox31.Location = New System.Drawing.Point(124, 92)
        Me.TextBox31.Name = "TextBox31"
        Me.TextBox31.Size = New System.Drawing.Size(41, 29)
        Me.TextBox31.TabIndex = 56
        Me.TextBox31.Tag = "#REFRIGERATOR_DOOR_CNT"
        Me.TextBox31.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox32
        '
        Me.TextBox32.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox32.Location = New System.Drawing.Point(124, 60)
        Me.TextBox32.Name = "TextBox32"
        Me.TextBox32.Size = New System.Drawing.Size(41, 29)
        Me.TextBox32.TabIndex = 55
        Me.TextBox32.Tag = "#FREEZER_DOOR_CNT"
        Me.TextBox32.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label59
        '
        Me.Label59.BackColor = System.Drawing.Color.Transparent
        Me.Label59.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label59.ForeColor = System.Drawing.Color.Black
        Me.Label59.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label59.Location = New System.Drawing.Point(3, 129)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(115, 26)
        Me.Label59.TabIndex = 197
        Me.Label59.Text = "Open Case Width"
        Me.Label59.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label60
        '
        Me.Label60.BackColor = System.Drawing.Color.Transparent
        Me.Label60.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label60.ForeColor = System.Drawing.Color.Black
        Me.Label60.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label60.Location = New System.Drawing.Point(3, 101)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(115, 26)
        Me.Label60.TabIndex = 196
        Me.Label60.Text = "No. of Cooler Doors"
        Me.Label60.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label63
        '
        Me.Label63.BackColor = System.Drawing.Color.Transparent
        Me.Label63.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label63.ForeColor = System.Drawing.Color.Black
        Me.Label63.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label63.Location = New System.Drawing.Point(6, 55)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(115, 46)
        Me.Label63.TabIndex = 195
        Me.Label63.Text = "No. of Freezer Doors"
        Me.Label63.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label65
        '
        Me.Label65.BackColor = System.Drawing.Color.LightSkyBlue
        Me.Label65.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label65.ForeColor = System.Drawing.Color.Black
        Me.Label65.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label65.Location = New System.Drawing.Point(3, 14)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(172, 40)
        Me.Label65.TabIndex = 188
        Me.Label65.Text = "16. Special Fixtures "
        '
        'GroupBox17
        '
        Me.GroupBox17.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox17.Controls.Add(Me.CheckBox33)
        Me.GroupBox17.Controls.Add(Me.CheckBox32)
        Me.GroupBox17.Controls.Add(Me.CheckBox31)
        Me.GroupBox17.Controls.Add(Me.CheckBox30)
        Me.GroupBox17.Controls.Add(Me.Label66)
        Me.GroupBox17.Controls.Add(Me.Label67)
        Me.GroupBox17.Controls.Add(Me.Label71)
        Me.GroupBox17.Controls.Add(Me.Label72)
        Me.GroupBox17.Controls.Add(Me.Label73)
        Me.GroupBox17.Location = New System.Drawing.Point(211, 144)
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.Size = New System.Drawing.Size(154, 179)
        Me.GroupBox17.TabIndex = 847
        Me.GroupBox17.TabStop = False
        '
        'CheckBox33
        '
        Me.CheckBox33.AutoSize = True
        Me.CheckBox33.BackColor = System.Drawing.SystemColors.Window
        Me.CheckBox33.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox33.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CheckBox33.Location = New System.Drawing.Point(108, 152)
        Me.CheckBox33.Name = "CheckBox33"
        Me.CheckBox33.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox33.TabIndex = 53
        Me.CheckBox33.Tag = "MAILBOX_OFFR"
        Me.CheckBox33.UseVisualStyleBackColor = False
        '
        'CheckBox32
        '
        Me.CheckBox32.AutoSize = True
        Me.CheckBox32.BackColor = System.Drawing.SystemColors.Window
        Me.CheckBox32.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox32.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CheckBox32.Location = New System.Drawing.Point(108, 125)
        Me.CheckBox32.Name = "CheckBox32"
        Me.CheckBox32.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox32.TabIndex = 52
        Me.CheckBox32.Tag = "ATM_OFFR"
        Me.CheckBox32.UseVisualStyleBackColor = False
        '
        'CheckBox31
        '
        Me.CheckBox31.AutoSize = True
        Me.CheckBox31.BackColor = System.Drawing.SystemColors.Window
        Me.CheckBox31.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox31.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CheckBox31.Location = New System.Drawing.Point(108, 101)
        Me.CheckBox31.Name = "CheckBox31"
        Me.CheckBox31.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox31.TabIndex = 51
        Me.CheckBox31.Tag = "UTILITY_PMT_OFFR"
        Me.CheckBox31.UseVisualStyleBackColor = False
        '
        'CheckBox30
        '
        Me.CheckBox30.AutoSize = True
        Me.CheckBox30.BackColor = System.Drawing.SystemColors.Window
        Me.CheckBox30.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox30.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CheckBox30.Location = New System.Drawing.Point(108, 74)
        Me.CheckBox30.Name = "CheckBox30"
        Me.CheckBox30.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox30.TabIndex = 50
        Me.CheckBox30.Tag = "MULTIMEDIA_STATION_OFFR"
        Me.CheckBox30.UseVisualStyleBackColor = False
        '
        'Label66
        '
        Me.Label66.BackColor = System.Drawing.Color.Transparent
        Me.Label66.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label66.ForeColor = System.Drawing.Color.Black
        Me.Label66.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label66.Location = New System.Drawing.Point(11, 146)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(90, 26)
        Me.Label66.TabIndex = 201
        Me.Label66.Text = "Mailbox"
        Me.Label66.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label67
        '
        Me.Label67.BackColor = System.Drawing.Color.Transparent
        Me.Label67.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label67.ForeColor = System.Drawing.Color.Black
        Me.Label67.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label67.Location = New System.Drawing.Point(11, 123)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(90, 26)
        Me.Label67.TabIndex = 197
        Me.Label67.Text = "ATM"
        Me.Label67.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label71
        '
        Me.Label71.BackColor = System.Drawing.Color.Transparent
        Me.Label71.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label71.ForeColor = System.Drawing.Color.Black
        Me.Label71.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label71.Location = New System.Drawing.Point(11, 97)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(90, 26)
        Me.Label71.TabIndex = 196
        Me.Label71.Text = "Utility Payment"
        Me.Label71.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label72
        '
        Me.Label72.BackColor = System.Drawing.Color.Transparent
        Me.Label72.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label72.ForeColor = System.Drawing.Color.Black
        Me.Label72.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label72.Location = New System.Drawing.Point(11, 71)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(90, 26)
        Me.Label72.TabIndex = 195
        Me.Label72.Text = "Multimedia Station"
        Me.Label72.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label73
        '
        Me.Label73.BackColor = System.Drawing.Color.LightSkyBlue
        Me.Label73.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label73.ForeColor = System.Drawing.Color.Black
        Me.Label73.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label73.Location = New System.Drawing.Point(3, 13)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(152, 44)
        Me.Label73.TabIndex = 188
        Me.Label73.Text = "19.Special Services"
        '
        'GroupBox18
        '
        Me.GroupBox18.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox18.Controls.Add(Me.CheckBox36)
        Me.GroupBox18.Controls.Add(Me.CheckBox35)
        Me.GroupBox18.Controls.Add(Me.chbLicenseRice)
        Me.GroupBox18.Controls.Add(Me.Label74)
        Me.GroupBox18.Controls.Add(Me.Label77)
        Me.GroupBox18.Controls.Add(Me.lblLicenseRice)
        Me.GroupBox18.Controls.Add(Me.Label79)
        Me.GroupBox18.Location = New System.Drawing.Point(372, 144)
        Me.GroupBox18.Name = "GroupBox18"
        Me.GroupBox18.Size = New System.Drawing.Size(174, 179)
        Me.GroupBox18.TabIndex = 849
        Me.GroupBox18.TabStop = False
        '
        'CheckBox36
        '
        Me.CheckBox36.AutoSize = True
        Me.CheckBox36.BackColor = System.Drawing.SystemColors.Window
        Me.CheckBox36.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox36.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CheckBox36.Location = New System.Drawing.Point(103, 137)
        Me.CheckBox36.Name = "CheckBox36"
        Me.CheckBox36.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox36.TabIndex = 61
        Me.CheckBox36.Tag = "LICENSE_LIQUOR"
        Me.CheckBox36.UseVisualStyleBackColor = False
        '
        'CheckBox35
        '
        Me.CheckBox35.AutoSize = True
        Me.CheckBox35.BackColor = System.Drawing.SystemColors.Window
        Me.CheckBox35.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox35.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CheckBox35.Location = New System.Drawing.Point(103, 106)
        Me.CheckBox35.Name = "CheckBox35"
        Me.CheckBox35.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox35.TabIndex = 60
        Me.CheckBox35.Tag = "LICENSE_TOBACCO"
        Me.CheckBox35.UseVisualStyleBackColor = False
        '
        'chbLicenseRice
        '
        Me.chbLicenseRice.AutoSize = True
        Me.chbLicenseRice.BackColor = System.Drawing.SystemColors.Window
        Me.chbLicenseRice.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chbLicenseRice.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chbLicenseRice.Location = New System.Drawing.Point(103, 76)
        Me.chbLicenseRice.Name = "chbLicenseRice"
        Me.chbLicenseRice.Size = New System.Drawing.Size(15, 14)
        Me.chbLicenseRice.TabIndex = 59
        Me.chbLicenseRice.Tag = "LICENSE_RICE"
        Me.chbLicenseRice.UseVisualStyleBackColor = False
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.BackColor = System.Drawing.Color.Transparent
        Me.Label74.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label74.ForeColor = System.Drawing.Color.Black
        Me.Label74.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label74.Location = New System.Drawing.Point(26, 132)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(56, 20)
        Me.Label74.TabIndex = 197
        Me.Label74.Text = "Liquor"
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.BackColor = System.Drawing.Color.Transparent
        Me.Label77.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label77.ForeColor = System.Drawing.Color.Black
        Me.Label77.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label77.Location = New System.Drawing.Point(24, 103)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(73, 20)
        Me.Label77.TabIndex = 196
        Me.Label77.Text = "Tobacco"
        '
        'lblLicenseRice
        '
        Me.lblLicenseRice.AutoSize = True
        Me.lblLicenseRice.BackColor = System.Drawing.Color.Transparent
        Me.lblLicenseRice.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLicenseRice.ForeColor = System.Drawing.Color.Black
        Me.lblLicenseRice.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblLicenseRice.Location = New System.Drawing.Point(26, 73)
        Me.lblLicenseRice.Name = "lblLicenseRice"
        Me.lblLicenseRice.Size = New System.Drawing.Size(43, 20)
        Me.lblLicenseRice.TabIndex = 195
        Me.lblLicenseRice.Text = "Rice"
        '
        'Label79
        '
        Me.Label79.BackColor = System.Drawing.Color.LightSkyBlue
        Me.Label79.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label79.ForeColor = System.Drawing.Color.Black
        Me.Label79.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label79.Location = New System.Drawing.Point(6, 14)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(168, 44)
        Me.Label79.TabIndex = 188
        Me.Label79.Text = "20. License for Required Items"
        '
        'GroupBox19
        '
        Me.GroupBox19.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox19.Controls.Add(Me.TextBox40)
        Me.GroupBox19.Controls.Add(Me.Label80)
        Me.GroupBox19.Controls.Add(Me.TextBox36)
        Me.GroupBox19.Controls.Add(Me.TextBox37)
        Me.GroupBox19.Controls.Add(Me.TextBox38)
        Me.GroupBox19.Controls.Add(Me.Label81)
        Me.GroupBox19.Controls.Add(Me.Label83)
        Me.GroupBox19.Controls.Add(Me.Label84)
        Me.GroupBox19.Controls.Add(Me.Label86)
        Me.GroupBox19.Location = New System.Drawing.Point(554, -4)
        Me.GroupBox19.Name = "GroupBox19"
        Me.GroupBox19.Size = New System.Drawing.Size(167, 219)
        Me.GroupBox19.TabIndex = 850
        Me.GroupBox19.TabStop = False
        '
        'TextBox40
        '
        Me.TextBox40.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox40.Location = New System.Drawing.Point(90, 168)
        Me.TextBox40.Name = "TextBox40"
        Me.TextBox40.Size = New System.Drawing.Size(59, 29)
        Me.TextBox40.TabIndex = 67
        Me.TextBox40.Tag = "#PRICE_RICE"
        Me.TextBox40.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label80
        '
        Me.Label80.BackColor = System.Drawing.Color.Transparent
        Me.Label80.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label80.ForeColor = System.Drawing.Color.Black
        Me.Label80.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label80.Location = New System.Drawing.Point(7, 171)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(78, 26)
        Me.Label80.TabIndex = 201
        Me.Label80.Text = "Rice"
        Me.Label80.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBox36
        '
        Me.TextBox36.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox36.Location = New System.Drawing.Point(90, 131)
        Me.TextBox36.Name = "TextBox36"
        Me.TextBox36.Size = New System.Drawing.Size(59, 29)
        Me.TextBox36.TabIndex = 65
        Me.TextBox36.Tag = "#PRICE_BREAD"
        Me.TextBox36.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox37
        '
        Me.TextBox37.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox37.Location = New System.Drawing.Point(90, 96)
        Me.TextBox37.Name = "TextBox37"
        Me.TextBox37.Size = New System.Drawing.Size(59, 29)
        Me.TextBox37.TabIndex = 64
        Me.TextBox37.Tag = "#PRICE_MILK"
        Me.TextBox37.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox38
        '
        Me.TextBox38.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox38.Location = New System.Drawing.Point(90, 61)
        Me.TextBox38.Name = "TextBox38"
        Me.TextBox38.Size = New System.Drawing.Size(59, 29)
        Me.TextBox38.TabIndex = 63
        Me.TextBox38.Tag = "#PRICE_EGG"
        Me.TextBox38.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label81
        '
        Me.Label81.BackColor = System.Drawing.Color.Transparent
        Me.Label81.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label81.ForeColor = System.Drawing.Color.Black
        Me.Label81.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label81.Location = New System.Drawing.Point(9, 135)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(78, 26)
        Me.Label81.TabIndex = 197
        Me.Label81.Text = "Bread"
        Me.Label81.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label83
        '
        Me.Label83.BackColor = System.Drawing.Color.Transparent
        Me.Label83.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label83.ForeColor = System.Drawing.Color.Black
        Me.Label83.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label83.Location = New System.Drawing.Point(9, 100)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(78, 26)
        Me.Label83.TabIndex = 196
        Me.Label83.Text = "Milk"
        Me.Label83.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label84
        '
        Me.Label84.BackColor = System.Drawing.Color.Transparent
        Me.Label84.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label84.ForeColor = System.Drawing.Color.Black
        Me.Label84.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label84.Location = New System.Drawing.Point(9, 65)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(78, 26)
        Me.Label84.TabIndex = 195
        Me.Label84.Text = "Egg"
        Me.Label84.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label86
        '
        Me.Label86.BackColor = System.Drawing.Color.LightSkyBlue
        Me.Label86.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label86.ForeColor = System.Drawing.Color.Black
        Me.Label86.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label86.Location = New System.Drawing.Point(7, 14)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(161, 40)
        Me.Label86.TabIndex = 188
        Me.Label86.Text = "17. Product Lowest Prices"
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.RadioButtonDORVANEX234)
        Me.GroupBox12.Controls.Add(Me.RadioButtonDORVANEX57)
        Me.GroupBox12.Controls.Add(Me.Label42)
        Me.GroupBox12.Controls.Add(Me.RadioButtonDORVANEX55)
        Me.GroupBox12.Controls.Add(Me.RadioButtonDORVANEX56)
        Me.GroupBox12.Controls.Add(Me.Label50)
        Me.GroupBox12.Controls.Add(Me.Label134)
        Me.GroupBox12.Controls.Add(Me.TextBox16)
        Me.GroupBox12.Controls.Add(Me.CheckBox17)
        Me.GroupBox12.Controls.Add(Me.Label85)
        Me.GroupBox12.Controls.Add(Me.Label132)
        Me.GroupBox12.Controls.Add(Me.CheckBox13)
        Me.GroupBox12.Controls.Add(Me.Label89)
        Me.GroupBox12.Controls.Add(Me.CheckBox34)
        Me.GroupBox12.Controls.Add(Me.Label40)
        Me.GroupBox12.Controls.Add(Me.CheckBox29)
        Me.GroupBox12.Controls.Add(Me.Label38)
        Me.GroupBox12.Controls.Add(Me.TextBox9)
        Me.GroupBox12.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox12.Location = New System.Drawing.Point(6, 422)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(194, 355)
        Me.GroupBox12.TabIndex = 845
        Me.GroupBox12.TabStop = False
        '
        'RadioButtonDORVANEX234
        '
        Me.RadioButtonDORVANEX234.AutoSize = True
        Me.RadioButtonDORVANEX234.BCGfield = "HOTCHEF_TYPE"
        Me.RadioButtonDORVANEX234.Location = New System.Drawing.Point(115, 112)
        Me.RadioButtonDORVANEX234.Name = "RadioButtonDORVANEX234"
        Me.RadioButtonDORVANEX234.Size = New System.Drawing.Size(59, 28)
        Me.RadioButtonDORVANEX234.TabIndex = 713
        Me.RadioButtonDORVANEX234.TabStop = True
        Me.RadioButtonDORVANEX234.Tag = "3"
        Me.RadioButtonDORVANEX234.Text = "Full"
        Me.RadioButtonDORVANEX234.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX57
        '
        Me.RadioButtonDORVANEX57.AutoSize = True
        Me.RadioButtonDORVANEX57.BCGfield = "HOTCHEF_TYPE"
        Me.RadioButtonDORVANEX57.Location = New System.Drawing.Point(11, 111)
        Me.RadioButtonDORVANEX57.Name = "RadioButtonDORVANEX57"
        Me.RadioButtonDORVANEX57.Size = New System.Drawing.Size(83, 28)
        Me.RadioButtonDORVANEX57.TabIndex = 712
        Me.RadioButtonDORVANEX57.TabStop = True
        Me.RadioButtonDORVANEX57.Tag = "1"
        Me.RadioButtonDORVANEX57.Text = "Onigiri"
        Me.RadioButtonDORVANEX57.UseVisualStyleBackColor = True
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label42.Location = New System.Drawing.Point(6, 47)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(53, 24)
        Me.Label42.TabIndex = 711
        Me.Label42.Text = "Type"
        '
        'RadioButtonDORVANEX55
        '
        Me.RadioButtonDORVANEX55.AutoSize = True
        Me.RadioButtonDORVANEX55.BCGfield = "HOTCHEF_TYPE"
        Me.RadioButtonDORVANEX55.Location = New System.Drawing.Point(10, 78)
        Me.RadioButtonDORVANEX55.Name = "RadioButtonDORVANEX55"
        Me.RadioButtonDORVANEX55.Size = New System.Drawing.Size(75, 28)
        Me.RadioButtonDORVANEX55.TabIndex = 481
        Me.RadioButtonDORVANEX55.TabStop = True
        Me.RadioButtonDORVANEX55.Tag = "0"
        Me.RadioButtonDORVANEX55.Text = "None"
        Me.RadioButtonDORVANEX55.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX56
        '
        Me.RadioButtonDORVANEX56.AutoSize = True
        Me.RadioButtonDORVANEX56.BCGfield = "HOTCHEF_TYPE"
        Me.RadioButtonDORVANEX56.Location = New System.Drawing.Point(115, 79)
        Me.RadioButtonDORVANEX56.Name = "RadioButtonDORVANEX56"
        Me.RadioButtonDORVANEX56.Size = New System.Drawing.Size(63, 28)
        Me.RadioButtonDORVANEX56.TabIndex = 479
        Me.RadioButtonDORVANEX56.TabStop = True
        Me.RadioButtonDORVANEX56.Tag = "2"
        Me.RadioButtonDORVANEX56.Text = "Mini"
        Me.RadioButtonDORVANEX56.UseVisualStyleBackColor = True
        '
        'Label50
        '
        Me.Label50.BackColor = System.Drawing.Color.Transparent
        Me.Label50.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label50.ForeColor = System.Drawing.Color.Black
        Me.Label50.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label50.Location = New System.Drawing.Point(18, 157)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(86, 23)
        Me.Label50.TabIndex = 709
        Me.Label50.Text = "Entrance"
        '
        'Label134
        '
        Me.Label134.BackColor = System.Drawing.Color.Transparent
        Me.Label134.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label134.ForeColor = System.Drawing.Color.Black
        Me.Label134.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label134.Location = New System.Drawing.Point(16, 316)
        Me.Label134.Name = "Label134"
        Me.Label134.Size = New System.Drawing.Size(88, 23)
        Me.Label134.TabIndex = 707
        Me.Label134.Text = "Sales"
        '
        'TextBox16
        '
        Me.TextBox16.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox16.Location = New System.Drawing.Point(101, 313)
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox16.Size = New System.Drawing.Size(73, 29)
        Me.TextBox16.TabIndex = 705
        Me.TextBox16.Tag = "#HOTCHEF_SALES"
        Me.TextBox16.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CheckBox17
        '
        Me.CheckBox17.AutoSize = True
        Me.CheckBox17.BackColor = System.Drawing.SystemColors.Window
        Me.CheckBox17.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox17.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CheckBox17.Location = New System.Drawing.Point(127, 161)
        Me.CheckBox17.Name = "CheckBox17"
        Me.CheckBox17.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox17.TabIndex = 708
        Me.CheckBox17.Tag = "HOTCHEF_DOOR"
        Me.CheckBox17.UseVisualStyleBackColor = False
        '
        'Label85
        '
        Me.Label85.BackColor = System.Drawing.Color.Transparent
        Me.Label85.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label85.ForeColor = System.Drawing.Color.Black
        Me.Label85.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label85.Location = New System.Drawing.Point(18, 185)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(86, 23)
        Me.Label85.TabIndex = 712
        Me.Label85.Text = "Bakery"
        '
        'Label132
        '
        Me.Label132.BackColor = System.Drawing.Color.LightSkyBlue
        Me.Label132.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label132.ForeColor = System.Drawing.Color.Black
        Me.Label132.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label132.Location = New System.Drawing.Point(0, 14)
        Me.Label132.Name = "Label132"
        Me.Label132.Size = New System.Drawing.Size(194, 28)
        Me.Label132.TabIndex = 706
        Me.Label132.Text = "23. Hot Chef - Seicomart Only"
        '
        'CheckBox13
        '
        Me.CheckBox13.AutoSize = True
        Me.CheckBox13.BackColor = System.Drawing.SystemColors.Window
        Me.CheckBox13.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CheckBox13.Location = New System.Drawing.Point(127, 192)
        Me.CheckBox13.Name = "CheckBox13"
        Me.CheckBox13.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox13.TabIndex = 711
        Me.CheckBox13.Tag = "HOTCHEF_BAKERY"
        Me.CheckBox13.UseVisualStyleBackColor = False
        '
        'Label89
        '
        Me.Label89.BackColor = System.Drawing.Color.Transparent
        Me.Label89.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label89.ForeColor = System.Drawing.Color.Black
        Me.Label89.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label89.Location = New System.Drawing.Point(18, 215)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(86, 23)
        Me.Label89.TabIndex = 714
        Me.Label89.Text = "Fresh coffee"
        '
        'CheckBox34
        '
        Me.CheckBox34.AutoSize = True
        Me.CheckBox34.BackColor = System.Drawing.SystemColors.Window
        Me.CheckBox34.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox34.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CheckBox34.Location = New System.Drawing.Point(127, 221)
        Me.CheckBox34.Name = "CheckBox34"
        Me.CheckBox34.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox34.TabIndex = 713
        Me.CheckBox34.Tag = "HOTCHEF_FRESH_COFFEE"
        Me.CheckBox34.UseVisualStyleBackColor = False
        '
        'Label40
        '
        Me.Label40.BackColor = System.Drawing.Color.Transparent
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.ForeColor = System.Drawing.Color.Black
        Me.Label40.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label40.Location = New System.Drawing.Point(18, 243)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(86, 23)
        Me.Label40.TabIndex = 716
        Me.Label40.Text = "Eat-In"
        '
        'CheckBox29
        '
        Me.CheckBox29.AutoSize = True
        Me.CheckBox29.BackColor = System.Drawing.SystemColors.Window
        Me.CheckBox29.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox29.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CheckBox29.Location = New System.Drawing.Point(127, 250)
        Me.CheckBox29.Name = "CheckBox29"
        Me.CheckBox29.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox29.TabIndex = 715
        Me.CheckBox29.Tag = "HOTCHEF_EAT_IN"
        Me.CheckBox29.UseVisualStyleBackColor = False
        '
        'Label38
        '
        Me.Label38.BackColor = System.Drawing.Color.Transparent
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.ForeColor = System.Drawing.Color.Black
        Me.Label38.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label38.Location = New System.Drawing.Point(18, 276)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(86, 23)
        Me.Label38.TabIndex = 718
        Me.Label38.Text = "Width"
        '
        'TextBox9
        '
        Me.TextBox9.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox9.Location = New System.Drawing.Point(115, 275)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(43, 29)
        Me.TextBox9.TabIndex = 717
        Me.TextBox9.Tag = "#HOTCHEF_WIDTH"
        Me.TextBox9.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.GroupBox54)
        Me.TabPage1.Controls.Add(Me.GroupBox55)
        Me.TabPage1.Controls.Add(Me.GroupBox22)
        Me.TabPage1.Controls.Add(Me.GroupBox56)
        Me.TabPage1.Controls.Add(Me.TextBox3)
        Me.TabPage1.Controls.Add(Me.TextBox4)
        Me.TabPage1.Controls.Add(Me.Label166)
        Me.TabPage1.Controls.Add(Me.TextBox1)
        Me.TabPage1.Controls.Add(Me.GroupBox23)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.GroupBox9)
        Me.TabPage1.Controls.Add(Me.TextBox5)
        Me.TabPage1.Controls.Add(Me.cboEX_KANJI_BRAND)
        Me.TabPage1.Controls.Add(Me.Label14)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.ComboDORVANEX14)
        Me.TabPage1.Controls.Add(Me.ComboDORVANEX1)
        Me.TabPage1.Controls.Add(Me.Label21)
        Me.TabPage1.Controls.Add(Me.Label15)
        Me.TabPage1.Controls.Add(Me.TextBox8)
        Me.TabPage1.Controls.Add(Me.Label45)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.TextBox79)
        Me.TabPage1.Controls.Add(Me.txtOUTL_ID)
        Me.TabPage1.Controls.Add(Me.txtOutlName)
        Me.TabPage1.Controls.Add(Me.GroupBox5)
        Me.TabPage1.Controls.Add(Me.Label109)
        Me.TabPage1.Controls.Add(Me.GroupBox3)
        Me.TabPage1.Controls.Add(Me.Label110)
        Me.TabPage1.Controls.Add(Me.cboGASBrand)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.GroupBox24)
        Me.TabPage1.Controls.Add(Me.GroupBox52)
        Me.TabPage1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabPage1.Location = New System.Drawing.Point(4, 33)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(978, 790)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Location-Traffic"
        '
        'GroupBox54
        '
        Me.GroupBox54.Controls.Add(Me.Label167)
        Me.GroupBox54.Controls.Add(Me.LATY_NUM)
        Me.GroupBox54.Controls.Add(Me.Label93)
        Me.GroupBox54.Controls.Add(Me.Label117)
        Me.GroupBox54.Controls.Add(Me.LONX_NUM)
        Me.GroupBox54.Controls.Add(Me.Label4)
        Me.GroupBox54.Controls.Add(Me.Label9)
        Me.GroupBox54.Controls.Add(Me.ComboDORVANEX2)
        Me.GroupBox54.Controls.Add(Me.ComboDORVANEX4)
        Me.GroupBox54.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox54.Location = New System.Drawing.Point(757, 58)
        Me.GroupBox54.Name = "GroupBox54"
        Me.GroupBox54.Size = New System.Drawing.Size(219, 181)
        Me.GroupBox54.TabIndex = 923
        Me.GroupBox54.TabStop = False
        '
        'Label167
        '
        Me.Label167.BackColor = System.Drawing.Color.LightSkyBlue
        Me.Label167.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label167.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label167.Location = New System.Drawing.Point(2, 12)
        Me.Label167.Name = "Label167"
        Me.Label167.Size = New System.Drawing.Size(216, 20)
        Me.Label167.TabIndex = 924
        Me.Label167.Text = "4. Location"
        '
        'LATY_NUM
        '
        Me.LATY_NUM.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LATY_NUM.Location = New System.Drawing.Point(80, 36)
        Me.LATY_NUM.Name = "LATY_NUM"
        Me.LATY_NUM.Size = New System.Drawing.Size(132, 26)
        Me.LATY_NUM.TabIndex = 556
        Me.LATY_NUM.Tag = "#laty_num"
        '
        'Label93
        '
        Me.Label93.AutoSize = True
        Me.Label93.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label93.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label93.Location = New System.Drawing.Point(32, 42)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(28, 18)
        Me.Label93.TabIndex = 557
        Me.Label93.Text = "Lat"
        '
        'Label117
        '
        Me.Label117.AutoSize = True
        Me.Label117.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label117.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label117.Location = New System.Drawing.Point(32, 71)
        Me.Label117.Name = "Label117"
        Me.Label117.Size = New System.Drawing.Size(33, 18)
        Me.Label117.TabIndex = 559
        Me.Label117.Text = "Lon"
        '
        'LONX_NUM
        '
        Me.LONX_NUM.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LONX_NUM.Location = New System.Drawing.Point(80, 65)
        Me.LONX_NUM.Name = "LONX_NUM"
        Me.LONX_NUM.Size = New System.Drawing.Size(132, 26)
        Me.LONX_NUM.TabIndex = 558
        Me.LONX_NUM.Tag = "#lonx_num"
        '
        'Label4
        '
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(4, 139)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(70, 39)
        Me.Label4.TabIndex = 859
        Me.Label4.Text = "Suburb" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Code"
        '
        'Label9
        '
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(1, 109)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label9.Size = New System.Drawing.Size(66, 19)
        Me.Label9.TabIndex = 860
        Me.Label9.Text = "Suburb"
        '
        'ComboDORVANEX2
        '
        Me.ComboDORVANEX2.FormattingEnabled = True
        Me.ComboDORVANEX2.Location = New System.Drawing.Point(80, 103)
        Me.ComboDORVANEX2.LookUp = "CITY_NAME"
    End Sub
End Class
