Partial Class frmTabletJP
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        '
        'RadioButtonDORVANEX54
        '
        Me.RadioButtonDORVANEX54.TabIndex = 485
        Me.RadioButtonDORVANEX54.TabStop = True
        Me.RadioButtonDORVANEX54.Tag = "0"
        Me.RadioButtonDORVANEX54.Text = "NONE"
        Me.RadioButtonDORVANEX54.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX23
        '
        Me.RadioButtonDORVANEX23.AutoSize = True
        Me.RadioButtonDORVANEX23.BCGfield = "DAY_CLOSED_PER_WEEK"
        Me.RadioButtonDORVANEX23.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX23.Location = New System.Drawing.Point(15, 250)
        Me.RadioButtonDORVANEX23.Name = "RadioButtonDORVANEX23"
        Me.RadioButtonDORVANEX23.Size = New System.Drawing.Size(95, 24)
        Me.RadioButtonDORVANEX23.TabIndex = 484
        Me.RadioButtonDORVANEX23.TabStop = True
        Me.RadioButtonDORVANEX23.Tag = "7"
        Me.RadioButtonDORVANEX23.Text = "SUNDAY"
        Me.RadioButtonDORVANEX23.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX24
        '
        Me.RadioButtonDORVANEX24.AutoSize = True
        Me.RadioButtonDORVANEX24.BCGfield = "DAY_CLOSED_PER_WEEK"
        Me.RadioButtonDORVANEX24.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX24.Location = New System.Drawing.Point(15, 220)
        Me.RadioButtonDORVANEX24.Name = "RadioButtonDORVANEX24"
        Me.RadioButtonDORVANEX24.Size = New System.Drawing.Size(116, 24)
        Me.RadioButtonDORVANEX24.TabIndex = 483
        Me.RadioButtonDORVANEX24.TabStop = True
        Me.RadioButtonDORVANEX24.Tag = "6"
        Me.RadioButtonDORVANEX24.Text = "SATURDAY"
        Me.RadioButtonDORVANEX24.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX25
        '
        Me.RadioButtonDORVANEX25.AutoSize = True
        Me.RadioButtonDORVANEX25.BCGfield = "DAY_CLOSED_PER_WEEK"
        Me.RadioButtonDORVANEX25.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX25.Location = New System.Drawing.Point(15, 190)
        Me.RadioButtonDORVANEX25.Name = "RadioButtonDORVANEX25"
        Me.RadioButtonDORVANEX25.Size = New System.Drawing.Size(88, 24)
        Me.RadioButtonDORVANEX25.TabIndex = 482
        Me.RadioButtonDORVANEX25.TabStop = True
        Me.RadioButtonDORVANEX25.Tag = "5"
        Me.RadioButtonDORVANEX25.Text = "FRIDAY"
        Me.RadioButtonDORVANEX25.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX49
        '
        Me.RadioButtonDORVANEX49.AutoSize = True
        Me.RadioButtonDORVANEX49.BCGfield = "DAY_CLOSED_PER_WEEK"
        Me.RadioButtonDORVANEX49.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX49.Location = New System.Drawing.Point(15, 160)
        Me.RadioButtonDORVANEX49.Name = "RadioButtonDORVANEX49"
        Me.RadioButtonDORVANEX49.Size = New System.Drawing.Size(117, 24)
        Me.RadioButtonDORVANEX49.TabIndex = 481
        Me.RadioButtonDORVANEX49.TabStop = True
        Me.RadioButtonDORVANEX49.Tag = "4"
        Me.RadioButtonDORVANEX49.Text = "THURSDAY"
        Me.RadioButtonDORVANEX49.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX51
        '
        Me.RadioButtonDORVANEX51.AutoSize = True
        Me.RadioButtonDORVANEX51.BCGfield = "DAY_CLOSED_PER_WEEK"
        Me.RadioButtonDORVANEX51.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX51.Location = New System.Drawing.Point(15, 130)
        Me.RadioButtonDORVANEX51.Name = "RadioButtonDORVANEX51"
        Me.RadioButtonDORVANEX51.Size = New System.Drawing.Size(132, 24)
        Me.RadioButtonDORVANEX51.TabIndex = 480
        Me.RadioButtonDORVANEX51.TabStop = True
        Me.RadioButtonDORVANEX51.Tag = "3"
        Me.RadioButtonDORVANEX51.Text = "WEDNESDAY"
        Me.RadioButtonDORVANEX51.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX52
        '
        Me.RadioButtonDORVANEX52.AutoSize = True
        Me.RadioButtonDORVANEX52.BCGfield = "DAY_CLOSED_PER_WEEK"
        Me.RadioButtonDORVANEX52.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX52.Location = New System.Drawing.Point(15, 100)
        Me.RadioButtonDORVANEX52.Name = "RadioButtonDORVANEX52"
        Me.RadioButtonDORVANEX52.Size = New System.Drawing.Size(104, 24)
        Me.RadioButtonDORVANEX52.TabIndex = 479
        Me.RadioButtonDORVANEX52.TabStop = True
        Me.RadioButtonDORVANEX52.Tag = "2"
        Me.RadioButtonDORVANEX52.Text = "TUESDAY"
        Me.RadioButtonDORVANEX52.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX53
        '
        Me.RadioButtonDORVANEX53.AutoSize = True
        Me.RadioButtonDORVANEX53.BCGfield = "DAY_CLOSED_PER_WEEK"
        Me.RadioButtonDORVANEX53.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX53.Location = New System.Drawing.Point(15, 70)
        Me.RadioButtonDORVANEX53.Name = "RadioButtonDORVANEX53"
        Me.RadioButtonDORVANEX53.Size = New System.Drawing.Size(97, 24)
        Me.RadioButtonDORVANEX53.TabIndex = 478
        Me.RadioButtonDORVANEX53.TabStop = True
        Me.RadioButtonDORVANEX53.Tag = "1"
        Me.RadioButtonDORVANEX53.Text = "MONDAY"
        Me.RadioButtonDORVANEX53.UseVisualStyleBackColor = True
        '
        'Label33
        '
        Me.Label33.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label33.Location = New System.Drawing.Point(18, 65)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(90, 26)
        Me.Label33.TabIndex = 202
        Me.Label33.Text = "Mon - Fri"
        '
        'Label25
        '
        Me.Label25.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label25.Location = New System.Drawing.Point(19, 98)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(90, 26)
        Me.Label25.TabIndex = 203
        Me.Label25.Text = "Saturday"
        '
        'Label11
        '
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(19, 131)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(90, 26)
        Me.Label11.TabIndex = 204
        Me.Label11.Text = "Sunday"
        '
        'TextBox13
        '
        Me.TextBox13.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox13.Location = New System.Drawing.Point(119, 62)
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Size = New System.Drawing.Size(45, 29)
        Me.TextBox13.TabIndex = 198
        Me.TextBox13.Tag = "#MON_FRI_HOURS"
        Me.TextBox13.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox14
        '
        Me.TextBox14.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox14.Location = New System.Drawing.Point(119, 95)
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.Size = New System.Drawing.Size(45, 29)
        Me.TextBox14.TabIndex = 199
        Me.TextBox14.Tag = "#SAT_HOURS"
        Me.TextBox14.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox15
        '
        Me.TextBox15.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox15.Location = New System.Drawing.Point(119, 128)
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.Size = New System.Drawing.Size(45, 29)
        Me.TextBox15.TabIndex = 200
        Me.TextBox15.Tag = "#SUN_HOURS"
        Me.TextBox15.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox57
        '
        Me.GroupBox57.Controls.Add(Me.Label98)
        Me.GroupBox57.Controls.Add(Me.Label100)
        Me.GroupBox57.Controls.Add(Me.GroupBox30)
        Me.GroupBox57.Controls.Add(Me.Label99)
        Me.GroupBox57.Controls.Add(Me.Label97)
        Me.GroupBox57.Controls.Add(Me.GroupBox29)
        Me.GroupBox57.Controls.Add(Me.Label96)
        Me.GroupBox57.Controls.Add(Me.Label101)
        Me.GroupBox57.Controls.Add(Me.GroupBox28)
        Me.GroupBox57.Controls.Add(Me.Label102)
        Me.GroupBox57.Controls.Add(Me.Label103)
        Me.GroupBox57.Controls.Add(Me.GroupBox27)
        Me.GroupBox57.Controls.Add(Me.Label104)
        Me.GroupBox57.Controls.Add(Me.GroupBox26)
        Me.GroupBox57.Controls.Add(Me.Label105)
        Me.GroupBox57.Location = New System.Drawing.Point(209, 325)
        Me.GroupBox57.Name = "GroupBox57"
        Me.GroupBox57.Size = New System.Drawing.Size(518, 258)
        Me.GroupBox57.TabIndex = 916
        Me.GroupBox57.TabStop = False
        '
        'Label98
        '
        Me.Label98.BackColor = System.Drawing.Color.LightSkyBlue
        Me.Label98.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label98.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label98.Location = New System.Drawing.Point(4, 13)
        Me.Label98.Name = "Label98"
        Me.Label98.Size = New System.Drawing.Size(512, 25)
        Me.Label98.TabIndex = 213
        Me.Label98.Text = "21. Outlet Proximity To: "
        '
        'Label100
        '
        Me.Label100.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label100.Location = New System.Drawing.Point(10, 110)
        Me.Label100.Name = "Label100"
        Me.Label100.Size = New System.Drawing.Size(218, 24)
        Me.Label100.TabIndex = 211
        Me.Label100.Text = "School ( not Elem / Mid)"
        '
        'GroupBox30
        '
        Me.GroupBox30.Controls.Add(Me.RadioButtonDORVANEX75)
        Me.GroupBox30.Controls.Add(Me.RadioButtonDORVANEX81)
        Me.GroupBox30.Controls.Add(Me.RadioButtonDORVANEX82)
        Me.GroupBox30.Controls.Add(Me.RadioButtonDORVANEX83)
        Me.GroupBox30.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox30.Location = New System.Drawing.Point(232, 214)
        Me.GroupBox30.Name = "GroupBox30"
        Me.GroupBox30.Size = New System.Drawing.Size(275, 39)
        Me.GroupBox30.TabIndex = 854
        Me.GroupBox30.TabStop = False
        '
        'RadioButtonDORVANEX75
        '
        Me.RadioButtonDORVANEX75.AutoSize = True
        Me.RadioButtonDORVANEX75.BCGfield = "PROXIMITY_OTHER_RATE"
        Me.RadioButtonDORVANEX75.Location = New System.Drawing.Point(229, 18)
        Me.RadioButtonDORVANEX75.Name = "RadioButtonDORVANEX75"
        Me.RadioButtonDORVANEX75.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX75.TabIndex = 713
        Me.RadioButtonDORVANEX75.TabStop = True
        Me.RadioButtonDORVANEX75.Tag = "3"
        Me.RadioButtonDORVANEX75.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX81
        '
        Me.RadioButtonDORVANEX81.AutoSize = True
        Me.RadioButtonDORVANEX81.BCGfield = "PROXIMITY_OTHER_RATE"
        Me.RadioButtonDORVANEX81.Location = New System.Drawing.Point(76, 19)
        Me.RadioButtonDORVANEX81.Name = "RadioButtonDORVANEX81"
        Me.RadioButtonDORVANEX81.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX81.TabIndex = 712
        Me.RadioButtonDORVANEX81.TabStop = True
        Me.RadioButtonDORVANEX81.Tag = "1"
        Me.RadioButtonDORVANEX81.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX82
        '
        Me.RadioButtonDORVANEX82.AutoSize = True
        Me.RadioButtonDORVANEX82.BCGfield = "PROXIMITY_OTHER_RATE"
        Me.RadioButtonDORVANEX82.Location = New System.Drawing.Point(7, 18)
        Me.RadioButtonDORVANEX82.Name = "RadioButtonDORVANEX82"
        Me.RadioButtonDORVANEX82.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX82.TabIndex = 481
        Me.RadioButtonDORVANEX82.TabStop = True
        Me.RadioButtonDORVANEX82.Tag = "0"
        Me.RadioButtonDORVANEX82.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX83
        '
        Me.RadioButtonDORVANEX83.AutoSize = True
        Me.RadioButtonDORVANEX83.BCGfield = "PROXIMITY_OTHER_RATE"
        Me.RadioButtonDORVANEX83.Location = New System.Drawing.Point(148, 18)
        Me.RadioButtonDORVANEX83.Name = "RadioButtonDORVANEX83"
        Me.RadioButtonDORVANEX83.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX83.TabIndex = 479
        Me.RadioButtonDORVANEX83.TabStop = True
        Me.RadioButtonDORVANEX83.Tag = "2"
        Me.RadioButtonDORVANEX83.UseVisualStyleBackColor = True
        '
        'Label99
        '
        Me.Label99.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label99.Location = New System.Drawing.Point(10, 71)
        Me.Label99.Name = "Label99"
        Me.Label99.Size = New System.Drawing.Size(218, 24)
        Me.Label99.TabIndex = 209
        Me.Label99.Text = "Subway / Jr / Private Rail"
        '
        'Label97
        '
        Me.Label97.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label97.Location = New System.Drawing.Point(10, 227)
        Me.Label97.Name = "Label97"
        Me.Label97.Size = New System.Drawing.Size(218, 24)
        Me.Label97.TabIndex = 217
        Me.Label97.Text = "Other"
        '
        'GroupBox29
        '
        Me.GroupBox29.Controls.Add(Me.RadioButtonDORVANEX70)
        Me.GroupBox29.Controls.Add(Me.RadioButtonDORVANEX71)
        Me.GroupBox29.Controls.Add(Me.RadioButtonDORVANEX73)
        Me.GroupBox29.Controls.Add(Me.RadioButtonDORVANEX74)
        Me.GroupBox29.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox29.Location = New System.Drawing.Point(232, 175)
        Me.GroupBox29.Name = "GroupBox29"
        Me.GroupBox29.Size = New System.Drawing.Size(275, 39)
        Me.GroupBox29.TabIndex = 854
        Me.GroupBox29.TabStop = False
        '
        'RadioButtonDORVANEX70
        '
        Me.RadioButtonDORVANEX70.AutoSize = True
        Me.RadioButtonDORVANEX70.BCGfield = "PROXIMITY_MAJOR_PARKING_RATE"
        Me.RadioButtonDORVANEX70.Location = New System.Drawing.Point(229, 18)
        Me.RadioButtonDORVANEX70.Name = "RadioButtonDORVANEX70"
        Me.RadioButtonDORVANEX70.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX70.TabIndex = 713
        Me.RadioButtonDORVANEX70.TabStop = True
        Me.RadioButtonDORVANEX70.Tag = "3"
        Me.RadioButtonDORVANEX70.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX71
        '
        Me.RadioButtonDORVANEX71.AutoSize = True
        Me.RadioButtonDORVANEX71.BCGfield = "PROXIMITY_MAJOR_PARKING_RATE"
        Me.RadioButtonDORVANEX71.Location = New System.Drawing.Point(76, 19)
        Me.RadioButtonDORVANEX71.Name = "RadioButtonDORVANEX71"
        Me.RadioButtonDORVANEX71.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX71.TabIndex = 712
        Me.RadioButtonDORVANEX71.TabStop = True
        Me.RadioButtonDORVANEX71.Tag = "1"
        Me.RadioButtonDORVANEX71.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX73
        '
        Me.RadioButtonDORVANEX73.AutoSize = True
        Me.RadioButtonDORVANEX73.BCGfield = "PROXIMITY_MAJOR_PARKING_RATE"
        Me.RadioButtonDORVANEX73.Location = New System.Drawing.Point(7, 18)
        Me.RadioButtonDORVANEX73.Name = "RadioButtonDORVANEX73"
        Me.RadioButtonDORVANEX73.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX73.TabIndex = 481
        Me.RadioButtonDORVANEX73.TabStop = True
        Me.RadioButtonDORVANEX73.Tag = "0"
        Me.RadioButtonDORVANEX73.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX74
        '
        Me.RadioButtonDORVANEX74.AutoSize = True
        Me.RadioButtonDORVANEX74.BCGfield = "PROXIMITY_MAJOR_PARKING_RATE"
        Me.RadioButtonDORVANEX74.Location = New System.Drawing.Point(148, 18)
        Me.RadioButtonDORVANEX74.Name = "RadioButtonDORVANEX74"
        Me.RadioButtonDORVANEX74.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX74.TabIndex = 479
        Me.RadioButtonDORVANEX74.TabStop = True
        Me.RadioButtonDORVANEX74.Tag = "2"
        Me.RadioButtonDORVANEX74.UseVisualStyleBackColor = True
        '
        'Label96
        '
        Me.Label96.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label96.Location = New System.Drawing.Point(10, 188)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(218, 24)
        Me.Label96.TabIndex = 215
        Me.Label96.Text = "Major Parking Facility "
        '
        'Label101
        '
        Me.Label101.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label101.Location = New System.Drawing.Point(10, 150)
        Me.Label101.Name = "Label101"
        Me.Label101.Size = New System.Drawing.Size(218, 24)
        Me.Label101.TabIndex = 218
        Me.Label101.Text = "Hospital"
        '
        'GroupBox28
        '
        Me.GroupBox28.Controls.Add(Me.RadioButtonDORVANEX66)
        Me.GroupBox28.Controls.Add(Me.RadioButtonDORVANEX67)
        Me.GroupBox28.Controls.Add(Me.RadioButtonDORVANEX68)
        Me.GroupBox28.Controls.Add(Me.RadioButtonDORVANEX69)
        Me.GroupBox28.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox28.Location = New System.Drawing.Point(232, 136)
        Me.GroupBox28.Name = "GroupBox28"
        Me.GroupBox28.Size = New System.Drawing.Size(275, 39)
        Me.GroupBox28.TabIndex = 854
        Me.GroupBox28.TabStop = False
        '
        'RadioButtonDORVANEX66
        '
        Me.RadioButtonDORVANEX66.AutoSize = True
        Me.RadioButtonDORVANEX66.BCGfield = "PROX_HOSPITAL_RATE"
        Me.RadioButtonDORVANEX66.Location = New System.Drawing.Point(229, 18)
        Me.RadioButtonDORVANEX66.Name = "RadioButtonDORVANEX66"
        Me.RadioButtonDORVANEX66.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX66.TabIndex = 713
        Me.RadioButtonDORVANEX66.TabStop = True
        Me.RadioButtonDORVANEX66.Tag = "3"
        Me.RadioButtonDORVANEX66.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX67
        '
        Me.RadioButtonDORVANEX67.AutoSize = True
        Me.RadioButtonDORVANEX67.BCGfield = "PROX_HOSPITAL_RATE"
        Me.RadioButtonDORVANEX67.Location = New System.Drawing.Point(76, 19)
        Me.RadioButtonDORVANEX67.Name = "RadioButtonDORVANEX67"
        Me.RadioButtonDORVANEX67.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX67.TabIndex = 712
        Me.RadioButtonDORVANEX67.TabStop = True
        Me.RadioButtonDORVANEX67.Tag = "1"
        Me.RadioButtonDORVANEX67.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX68
        '
        Me.RadioButtonDORVANEX68.AutoSize = True
        Me.RadioButtonDORVANEX68.BCGfield = "PROX_HOSPITAL_RATE"
        Me.RadioButtonDORVANEX68.Location = New System.Drawing.Point(7, 18)
        Me.RadioButtonDORVANEX68.Name = "RadioButtonDORVANEX68"
        Me.RadioButtonDORVANEX68.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX68.TabIndex = 481
        Me.RadioButtonDORVANEX68.TabStop = True
        Me.RadioButtonDORVANEX68.Tag = "0"
        Me.RadioButtonDORVANEX68.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX69
        '
        Me.RadioButtonDORVANEX69.AutoSize = True
        Me.RadioButtonDORVANEX69.BCGfield = "PROX_HOSPITAL_RATE"
        Me.RadioButtonDORVANEX69.Location = New System.Drawing.Point(148, 18)
        Me.RadioButtonDORVANEX69.Name = "RadioButtonDORVANEX69"
        Me.RadioButtonDORVANEX69.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX69.TabIndex = 479
        Me.RadioButtonDORVANEX69.TabStop = True
        Me.RadioButtonDORVANEX69.Tag = "2"
        Me.RadioButtonDORVANEX69.UseVisualStyleBackColor = True
        '
        'Label102
        '
        Me.Label102.BackColor = System.Drawing.Color.Transparent
        Me.Label102.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label102.ForeColor = System.Drawing.Color.Black
        Me.Label102.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label102.Location = New System.Drawing.Point(203, 40)
        Me.Label102.Name = "Label102"
        Me.Label102.Size = New System.Drawing.Size(68, 26)
        Me.Label102.TabIndex = 714
        Me.Label102.Text = "None"
        Me.Label102.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label103
        '
        Me.Label103.BackColor = System.Drawing.Color.Transparent
        Me.Label103.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label103.ForeColor = System.Drawing.Color.Black
        Me.Label103.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label103.Location = New System.Drawing.Point(278, 40)
        Me.Label103.Name = "Label103"
        Me.Label103.Size = New System.Drawing.Size(68, 26)
        Me.Label103.TabIndex = 854
        Me.Label103.Text = "1-50 M"
        Me.Label103.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'GroupBox27
        '
        Me.GroupBox27.Controls.Add(Me.RadioButtonDORVANEX62)
        Me.GroupBox27.Controls.Add(Me.RadioButtonDORVANEX63)
        Me.GroupBox27.Controls.Add(Me.RadioButtonDORVANEX64)
        Me.GroupBox27.Controls.Add(Me.RadioButtonDORVANEX65)
        Me.GroupBox27.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox27.Location = New System.Drawing.Point(232, 97)
        Me.GroupBox27.Name = "GroupBox27"
        Me.GroupBox27.Size = New System.Drawing.Size(275, 39)
        Me.GroupBox27.TabIndex = 854
        Me.GroupBox27.TabStop = False
        '
        'RadioButtonDORVANEX62
        '
        Me.RadioButtonDORVANEX62.AutoSize = True
        Me.RadioButtonDORVANEX62.BCGfield = "PROXIMITY_SCHOOLS_RATE"
        Me.RadioButtonDORVANEX62.Location = New System.Drawing.Point(229, 18)
        Me.RadioButtonDORVANEX62.Name = "RadioButtonDORVANEX62"
        Me.RadioButtonDORVANEX62.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX62.TabIndex = 713
        Me.RadioButtonDORVANEX62.TabStop = True
        Me.RadioButtonDORVANEX62.Tag = "3"
        Me.RadioButtonDORVANEX62.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX63
        '
        Me.RadioButtonDORVANEX63.AutoSize = True
        Me.RadioButtonDORVANEX63.BCGfield = "PROXIMITY_SCHOOLS_RATE"
        Me.RadioButtonDORVANEX63.Location = New System.Drawing.Point(76, 19)
        Me.RadioButtonDORVANEX63.Name = "RadioButtonDORVANEX63"
        Me.RadioButtonDORVANEX63.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX63.TabIndex = 712
        Me.RadioButtonDORVANEX63.TabStop = True
        Me.RadioButtonDORVANEX63.Tag = "1"
        Me.RadioButtonDORVANEX63.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX64
        '
        Me.RadioButtonDORVANEX64.AutoSize = True
        Me.RadioButtonDORVANEX64.BCGfield = "PROXIMITY_SCHOOLS_RATE"
        Me.RadioButtonDORVANEX64.Location = New System.Drawing.Point(7, 18)
        Me.RadioButtonDORVANEX64.Name = "RadioButtonDORVANEX64"
        Me.RadioButtonDORVANEX64.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX64.TabIndex = 481
        Me.RadioButtonDORVANEX64.TabStop = True
        Me.RadioButtonDORVANEX64.Tag = "0"
        Me.RadioButtonDORVANEX64.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX65
        '
        Me.RadioButtonDORVANEX65.AutoSize = True
        Me.RadioButtonDORVANEX65.BCGfield = "PROXIMITY_SCHOOLS_RATE"
        Me.RadioButtonDORVANEX65.Location = New System.Drawing.Point(148, 18)
        Me.RadioButtonDORVANEX65.Name = "RadioButtonDORVANEX65"
        Me.RadioButtonDORVANEX65.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX65.TabIndex = 479
        Me.RadioButtonDORVANEX65.TabStop = True
        Me.RadioButtonDORVANEX65.Tag = "2"
        Me.RadioButtonDORVANEX65.UseVisualStyleBackColor = True
        '
        'Label104
        '
        Me.Label104.BackColor = System.Drawing.Color.Transparent
        Me.Label104.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label104.ForeColor = System.Drawing.Color.Black
        Me.Label104.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label104.Location = New System.Drawing.Point(355, 40)
        Me.Label104.Name = "Label104"
        Me.Label104.Size = New System.Drawing.Size(68, 26)
        Me.Label104.TabIndex = 855
        Me.Label104.Text = "51-100 M"
        Me.Label104.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'GroupBox26
        '
        Me.GroupBox26.Controls.Add(Me.RadioButtonDORVANEX61)
        Me.GroupBox26.Controls.Add(Me.RadioButtonDORVANEX58)
        Me.GroupBox26.Controls.Add(Me.RadioButtonDORVANEX59)
        Me.GroupBox26.Controls.Add(Me.RadioButtonDORVANEX60)
        Me.GroupBox26.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox26.Location = New System.Drawing.Point(232, 58)
        Me.GroupBox26.Name = "GroupBox26"
        Me.GroupBox26.Size = New System.Drawing.Size(275, 39)
        Me.GroupBox26.TabIndex = 853
        Me.GroupBox26.TabStop = False
        '
        'RadioButtonDORVANEX61
        '
        Me.RadioButtonDORVANEX61.AutoSize = True
        Me.RadioButtonDORVANEX61.BCGfield = "PROX_SUBWAY_RAIL_RATE"
        Me.RadioButtonDORVANEX61.Location = New System.Drawing.Point(229, 18)
        Me.RadioButtonDORVANEX61.Name = "RadioButtonDORVANEX61"
        Me.RadioButtonDORVANEX61.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX61.TabIndex = 713
        Me.RadioButtonDORVANEX61.TabStop = True
        Me.RadioButtonDORVANEX61.Tag = "3"
        Me.RadioButtonDORVANEX61.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX58
        '
        Me.RadioButtonDORVANEX58.AutoSize = True
        Me.RadioButtonDORVANEX58.BCGfield = "PROX_SUBWAY_RAIL_RATE"
        Me.RadioButtonDORVANEX58.Location = New System.Drawing.Point(76, 19)
        Me.RadioButtonDORVANEX58.Name = "RadioButtonDORVANEX58"
        Me.RadioButtonDORVANEX58.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX58.TabIndex = 712
        Me.RadioButtonDORVANEX58.TabStop = True
        Me.RadioButtonDORVANEX58.Tag = "1"
        Me.RadioButtonDORVANEX58.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX59
        '
        Me.RadioButtonDORVANEX59.AutoSize = True
        Me.RadioButtonDORVANEX59.BCGfield = "PROX_SUBWAY_RAIL_RATE"
        Me.RadioButtonDORVANEX59.Location = New System.Drawing.Point(7, 18)
        Me.RadioButtonDORVANEX59.Name = "RadioButtonDORVANEX59"
        Me.RadioButtonDORVANEX59.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX59.TabIndex = 481
        Me.RadioButtonDORVANEX59.TabStop = True
        Me.RadioButtonDORVANEX59.Tag = "0"
        Me.RadioButtonDORVANEX59.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX60
        '
        Me.RadioButtonDORVANEX60.AutoSize = True
        Me.RadioButtonDORVANEX60.BCGfield = "PROX_SUBWAY_RAIL_RATE"
        Me.RadioButtonDORVANEX60.Location = New System.Drawing.Point(148, 18)
        Me.RadioButtonDORVANEX60.Name = "RadioButtonDORVANEX60"
        Me.RadioButtonDORVANEX60.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX60.TabIndex = 479
        Me.RadioButtonDORVANEX60.TabStop = True
        Me.RadioButtonDORVANEX60.Tag = "2"
        Me.RadioButtonDORVANEX60.UseVisualStyleBackColor = True
        '
        'Label105
        '
        Me.Label105.BackColor = System.Drawing.Color.Transparent
        Me.Label105.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label105.ForeColor = System.Drawing.Color.Black
        Me.Label105.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label105.Location = New System.Drawing.Point(425, 40)
        Me.Label105.Name = "Label105"
        Me.Label105.Size = New System.Drawing.Size(88, 26)
        Me.Label105.TabIndex = 856
        Me.Label105.Text = "101-300M"
        Me.Label105.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'GroupBox32
        '
        Me.GroupBox32.Controls.Add(Me.Label82)
        Me.GroupBox32.Controls.Add(Me.Label130)
        Me.GroupBox32.Controls.Add(Me.TextBox71)
        Me.GroupBox32.Controls.Add(Me.ComboDORVANEX3)
        Me.GroupBox32.Controls.Add(Me.TXTpERSONA)
        Me.GroupBox32.Controls.Add(Me.Label133)
        Me.GroupBox32.Controls.Add(Me.TextBox57)
        Me.GroupBox32.Controls.Add(Me.TextBox61)
        Me.GroupBox32.Controls.Add(Me.TextBox62)
        Me.GroupBox32.Controls.Add(Me.Label125)
        Me.GroupBox32.Controls.Add(Me.Label126)
        Me.GroupBox32.Controls.Add(Me.Label127)
        Me.GroupBox32.Controls.Add(Me.Label128)
        Me.GroupBox32.Controls.Add(Me.TextBox63)
        Me.GroupBox32.Controls.Add(Me.TextBox64)
        Me.GroupBox32.Controls.Add(Me.txtVol)
        Me.GroupBox32.Controls.Add(Me.Label129)
        Me.GroupBox32.Controls.Add(Me.Label131)
        Me.GroupBox32.Controls.Add(Me.Label137)
        Me.GroupBox32.Controls.Add(Me.Label138)
        Me.GroupBox32.Location = New System.Drawing.Point(207, 573)
        Me.GroupBox32.Name = "GroupBox32"
        Me.GroupBox32.Size = New System.Drawing.Size(518, 211)
        Me.GroupBox32.TabIndex = 854
        Me.GroupBox32.TabStop = False
        '
        'Label82
        '
        Me.Label82.AutoSize = True
        Me.Label82.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label82.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label82.Location = New System.Drawing.Point(295, 180)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(75, 20)
        Me.Label82.TabIndex = 916
        Me.Label82.Text = "Surveyor"
        '
        'Label130
        '
        Me.Label130.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label130.Location = New System.Drawing.Point(26, 483)
        Me.Label130.Name = "Label130"
        Me.Label130.Size = New System.Drawing.Size(88, 20)
        Me.Label130.TabIndex = 244
        Me.Label130.Text = "Decay curve"
        Me.Label130.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBox71
        '
        Me.TextBox71.Location = New System.Drawing.Point(416, 145)
        Me.TextBox71.Name = "TextBox71"
        Me.TextBox71.Size = New System.Drawing.Size(89, 29)
        Me.TextBox71.TabIndex = 142
        Me.TextBox71.Tag = "SRVY_DATE"
        '
        'TXTpERSONA
        '
        Me.TXTpERSONA.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TXTpERSONA.Location = New System.Drawing.Point(416, 177)
        Me.TXTpERSONA.Name = "TXTpERSONA"
        Me.TXTpERSONA.Size = New System.Drawing.Size(89, 26)
        Me.TXTpERSONA.TabIndex = 915
        Me.TXTpERSONA.Tag = "SURVEYOR"
        '
        'Label133
        '
        Me.Label133.AutoSize = True
        Me.Label133.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label133.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label133.Location = New System.Drawing.Point(291, 148)
        Me.Label133.Name = "Label133"
        Me.Label133.Size = New System.Drawing.Size(101, 20)
        Me.Label133.TabIndex = 239
        Me.Label133.Text = "Survey Date"
        '
        'TextBox57
        '
        Me.TextBox57.Location = New System.Drawing.Point(416, 112)
        Me.TextBox57.Name = "TextBox57"
        Me.TextBox57.Size = New System.Drawing.Size(89, 29)
        Me.TextBox57.TabIndex = 141
        Me.TextBox57.Tag = "DATE_CLOSED"
        '
        'TextBox61
        '
        Me.TextBox61.Location = New System.Drawing.Point(416, 80)
        Me.TextBox61.Name = "TextBox61"
        Me.TextBox61.Size = New System.Drawing.Size(89, 29)
        Me.TextBox61.TabIndex = 140
        Me.TextBox61.Tag = "DATE_REHAB"
        '
        'TextBox62
        '
        Me.TextBox62.Location = New System.Drawing.Point(416, 50)
        Me.TextBox62.Name = "TextBox62"
        Me.TextBox62.Size = New System.Drawing.Size(89, 29)
        Me.TextBox62.TabIndex = 139
        Me.TextBox62.Tag = "DATE_OPENED"
        '
        'Label125
        '
        Me.Label125.AutoSize = True
        Me.Label125.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label125.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label125.Location = New System.Drawing.Point(291, 119)
        Me.Label125.Name = "Label125"
        Me.Label125.Size = New System.Drawing.Size(102, 20)
        Me.Label125.TabIndex = 235
        Me.Label125.Text = "Date Closed"
        '
        'Label126
        '
        Me.Label126.AutoSize = True
        Me.Label126.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label126.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label126.Location = New System.Drawing.Point(291, 87)
        Me.Label126.Name = "Label126"
        Me.Label126.Size = New System.Drawing.Size(98, 20)
        Me.Label126.TabIndex = 234
        Me.Label126.Text = "Date Rehab"
        '
        'Label127
        '
        Me.Label127.AutoSize = True
        Me.Label127.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label127.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label127.Location = New System.Drawing.Point(291, 55)
        Me.Label127.Name = "Label127"
        Me.Label127.Size = New System.Drawing.Size(108, 20)
        Me.Label127.TabIndex = 233
        Me.Label127.Text = "Date Opened"
        '
        'Label128
        '
        Me.Label128.BackColor = System.Drawing.Color.LightSkyBlue
        Me.Label128.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label128.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label128.Location = New System.Drawing.Point(284, 15)
        Me.Label128.Name = "Label128"
        Me.Label128.Size = New System.Drawing.Size(225, 23)
        Me.Label128.TabIndex = 230
        Me.Label128.Text = "25. Newbuild / Alter / Close"
        '
        'TextBox63
        '
        Me.TextBox63.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox63.Location = New System.Drawing.Point(161, 129)
        Me.TextBox63.Name = "TextBox63"
        Me.TextBox63.ReadOnly = True
        Me.TextBox63.Size = New System.Drawing.Size(87, 29)
        Me.TextBox63.TabIndex = 137
        Me.TextBox63.Tag = "#SALES_TWO_YEARS_AGO"
        Me.TextBox63.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox64
        '
        Me.TextBox64.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox64.Location = New System.Drawing.Point(161, 89)
        Me.TextBox64.Name = "TextBox64"
        Me.TextBox64.ReadOnly = True
        Me.TextBox64.Size = New System.Drawing.Size(87, 29)
        Me.TextBox64.TabIndex = 136
        Me.TextBox64.Tag = "#SALES_LAST_YEAR"
        Me.TextBox64.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtVol
        '
        Me.txtVol.BackColor = System.Drawing.SystemColors.Window
        Me.txtVol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtVol.Location = New System.Drawing.Point(161, 59)
        Me.txtVol.Name = "txtVol"
        Me.txtVol.ReadOnly = True
        Me.txtVol.Size = New System.Drawing.Size(87, 20)
        Me.txtVol.TabIndex = 135
        Me.txtVol.Tag = "#P1_VOL"
        Me.txtVol.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label129
        '
        Me.Label129.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label129.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label129.Location = New System.Drawing.Point(7, 135)
        Me.Label129.Name = "Label129"
        Me.Label129.Size = New System.Drawing.Size(148, 20)
        Me.Label129.TabIndex = 216
        Me.Label129.Text = "Two Years Ago"
        '
        'Label131
        '
        Me.Label131.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label131.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label131.Location = New System.Drawing.Point(7, 98)
        Me.Label131.Name = "Label131"
        Me.Label131.Size = New System.Drawing.Size(148, 20)
        Me.Label131.TabIndex = 215
        Me.Label131.Text = "Last Year"
        '
        'Label137
        '
        Me.Label137.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label137.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label137.Location = New System.Drawing.Point(7, 60)
        Me.Label137.Name = "Label137"
        Me.Label137.Size = New System.Drawing.Size(148, 20)
        Me.Label137.TabIndex = 214
        Me.Label137.Text = "Annual CVS ( 000 )"
        '
        'Label138
        '
        Me.Label138.BackColor = System.Drawing.Color.LightSkyBlue
        Me.Label138.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label138.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label138.Location = New System.Drawing.Point(8, 14)
        Me.Label138.Name = "Label138"
        Me.Label138.Size = New System.Drawing.Size(254, 25)
        Me.Label138.TabIndex = 213
        Me.Label138.Text = "24. Annual Sales Estimate ( 1000 Yens)"
        '
        'GroupBox31
        '
        Me.GroupBox31.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox31.Controls.Add(Me.CheckBox37)
        Me.GroupBox31.Controls.Add(Me.Label106)
        Me.GroupBox31.Controls.Add(Me.CheckBox12)
        Me.GroupBox31.Controls.Add(Me.Label107)
        Me.GroupBox31.Controls.Add(Me.CheckBox11)
        Me.GroupBox31.Controls.Add(Me.Label108)
        Me.GroupBox31.Controls.Add(Me.CheckBox9)
        Me.GroupBox31.Controls.Add(Me.Label111)
        Me.GroupBox31.Controls.Add(Me.CheckBox8)
        Me.GroupBox31.Controls.Add(Me.Label112)
        Me.GroupBox31.Controls.Add(Me.CheckBox7)
        Me.GroupBox31.Controls.Add(Me.Label113)
        Me.GroupBox31.Controls.Add(Me.CheckBox22)
        Me.GroupBox31.Controls.Add(Me.CheckBox21)
        Me.GroupBox31.Controls.Add(Me.CheckBox20)
        Me.GroupBox31.Controls.Add(Me.CheckBox19)
        Me.GroupBox31.Controls.Add(Me.CheckBox18)
        Me.GroupBox31.Controls.Add(Me.CheckBox16)
        Me.GroupBox31.Controls.Add(Me.CheckBox15)
        Me.GroupBox31.Controls.Add(Me.CheckBox14)
        Me.GroupBox31.Controls.Add(Me.CheckBox10)
        Me.GroupBox31.Controls.Add(Me.Label114)
        Me.GroupBox31.Controls.Add(Me.Label115)
        Me.GroupBox31.Controls.Add(Me.Label116)
        Me.GroupBox31.Controls.Add(Me.Label118)
        Me.GroupBox31.Controls.Add(Me.Label119)
        Me.GroupBox31.Controls.Add(Me.Label120)
        Me.GroupBox31.Controls.Add(Me.Label121)
        Me.GroupBox31.Controls.Add(Me.Label122)
        Me.GroupBox31.Controls.Add(Me.Label123)
        Me.GroupBox31.Controls.Add(Me.Label124)
        Me.GroupBox31.Location = New System.Drawing.Point(731, 211)
        Me.GroupBox31.Name = "GroupBox31"
        Me.GroupBox31.Size = New System.Drawing.Size(244, 561)
        Me.GroupBox31.TabIndex = 853
        Me.GroupBox31.TabStop = False
        '
        'CheckBox37
        '
        Me.CheckBox37.AutoSize = True
        Me.CheckBox37.BackColor = System.Drawing.SystemColors.Window
        Me.CheckBox37.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox37.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CheckBox37.Location = New System.Drawing.Point(189, 503)
        Me.CheckBox37.Name = "CheckBox37"
        Me.CheckBox37.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox37.TabIndex = 233
        Me.CheckBox37.Tag = "service_ticket_sales"
        Me.CheckBox37.UseVisualStyleBackColor = False
        '
        'Label106
        '
        Me.Label106.AutoSize = True
        Me.Label106.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label106.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label106.Location = New System.Drawing.Point(19, 502)
        Me.Label106.Name = "Label106"
        Me.Label106.Size = New System.Drawing.Size(162, 20)
        Me.Label106.TabIndex = 234
        Me.Label106.Text = "Service Ticket Sales"
        '
        'CheckBox12
        '
        Me.CheckBox12.AutoSize = True
        Me.CheckBox12.BackColor = System.Drawing.SystemColors.Window
        Me.CheckBox12.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CheckBox12.Location = New System.Drawing.Point(189, 468)
        Me.CheckBox12.Name = "CheckBox12"
        Me.CheckBox12.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox12.TabIndex = 231
        Me.CheckBox12.Tag = "fresh_brewed_coffee_OFFR"
        Me.CheckBox12.UseVisualStyleBackColor = False
        '
        'Label107
        '
        Me.Label107.AutoSize = True
        Me.Label107.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label107.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label107.Location = New System.Drawing.Point(13, 467)
        Me.Label107.Name = "Label107"
        Me.Label107.Size = New System.Drawing.Size(168, 20)
        Me.Label107.TabIndex = 232
        Me.Label107.Text = "Fresh Brewed Coffee"
        '
        'CheckBox11
        '
        Me.CheckBox11.AutoSize = True
        Me.CheckBox11.BackColor = System.Drawing.SystemColors.Window
        Me.CheckBox11.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CheckBox11.Location = New System.Drawing.Point(189, 436)
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox11.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox11.TabIndex = 229
        Me.CheckBox11.Tag = "fresh_baked_bread_OFFR"
        Me.CheckBox11.UseVisualStyleBackColor = False
        '
        'Label108
        '
        Me.Label108.AutoSize = True
        Me.Label108.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label108.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label108.Location = New System.Drawing.Point(27, 433)
        Me.Label108.Name = "Label108"
        Me.Label108.Size = New System.Drawing.Size(154, 20)
        Me.Label108.TabIndex = 230
        Me.Label108.Text = "Fresh Baked Bread"
        '
        'CheckBox9
        '
        Me.CheckBox9.AutoSize = True
        Me.CheckBox9.BackColor = System.Drawing.SystemColors.Window
        Me.CheckBox9.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CheckBox9.Location = New System.Drawing.Point(189, 404)
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox9.TabIndex = 227
        Me.CheckBox9.Tag = "Kei_goods_OFFR"
        Me.CheckBox9.UseVisualStyleBackColor = False
        '
        'Label111
        '
        Me.Label111.AutoSize = True
        Me.Label111.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label111.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label111.Location = New System.Drawing.Point(98, 400)
        Me.Label111.Name = "Label111"
        Me.Label111.Size = New System.Drawing.Size(83, 20)
        Me.Label111.TabIndex = 228
        Me.Label111.Text = "Kei goods"
        '
        'CheckBox8
        '
        Me.CheckBox8.AutoSize = True
        Me.CheckBox8.BackColor = System.Drawing.SystemColors.Window
        Me.CheckBox8.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CheckBox8.Location = New System.Drawing.Point(189, 372)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox8.TabIndex = 225
        Me.CheckBox8.Tag = "fresh_rice_ball_OFFR"
        Me.CheckBox8.UseVisualStyleBackColor = False
        '
        'Label112
        '
        Me.Label112.AutoSize = True
        Me.Label112.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label112.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label112.Location = New System.Drawing.Point(104, 368)
        Me.Label112.Name = "Label112"
        Me.Label112.Size = New System.Drawing.Size(77, 20)
        Me.Label112.TabIndex = 226
        Me.Label112.Text = "Rice Ball"
        '
        'CheckBox7
        '
        Me.CheckBox7.AutoSize = True
        Me.CheckBox7.BackColor = System.Drawing.SystemColors.Window
        Me.CheckBox7.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CheckBox7.Location = New System.Drawing.Point(189, 340)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox7.TabIndex = 223
        Me.CheckBox7.Tag = "fresh_Lunch_box_OFFR"
        Me.CheckBox7.UseVisualStyleBackColor = False
        '
        'Label113
        '
        Me.Label113.AutoSize = True
        Me.Label113.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label113.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label113.Location = New System.Drawing.Point(95, 337)
        Me.Label113.Name = "Label113"
        Me.Label113.Size = New System.Drawing.Size(86, 20)
        Me.Label113.TabIndex = 224
        Me.Label113.Text = "Lunch box"
        '
        'CheckBox22
        '
        Me.CheckBox22.AutoSize = True
        Me.CheckBox22.BackColor = System.Drawing.SystemColors.Window
        Me.CheckBox22.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox22.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CheckBox22.Location = New System.Drawing.Point(189, 308)
        Me.CheckBox22.Name = "CheckBox22"
        Me.CheckBox22.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox22.TabIndex = 108
        Me.CheckBox22.Tag = "MISC_GOODS_OFFR"
        Me.CheckBox22.UseVisualStyleBackColor = False
        '
        'CheckBox21
        '
        Me.CheckBox21.AutoSize = True
        Me.CheckBox21.BackColor = System.Drawing.SystemColors.Window
        Me.CheckBox21.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox21.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CheckBox21.Location = New System.Drawing.Point(189, 276)
        Me.CheckBox21.Name = "CheckBox21"
        Me.CheckBox21.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox21.TabIndex = 107
        Me.CheckBox21.Tag = "LUXURY_GOODS_OFFR"
        Me.CheckBox21.UseVisualStyleBackColor = False
        '
        'CheckBox20
        '
        Me.CheckBox20.AutoSize = True
        Me.CheckBox20.BackColor = System.Drawing.SystemColors.Window
        Me.CheckBox20.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox20.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CheckBox20.Location = New System.Drawing.Point(189, 244)
        Me.CheckBox20.Name = "CheckBox20"
        Me.CheckBox20.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox20.TabIndex = 106
        Me.CheckBox20.Tag = "SEAWEEDS_OFFR"
        Me.CheckBox20.UseVisualStyleBackColor = False
        '
        'CheckBox19
        '
        Me.CheckBox19.AutoSize = True
        Me.CheckBox19.BackColor = System.Drawing.SystemColors.Window
        Me.CheckBox19.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox19.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CheckBox19.Location = New System.Drawing.Point(189, 212)
        Me.CheckBox19.Name = "CheckBox19"
        Me.CheckBox19.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox19.TabIndex = 105
        Me.CheckBox19.Tag = "SPICES_OFFR"
        Me.CheckBox19.UseVisualStyleBackColor = False
        '
        'CheckBox18
        '
        Me.CheckBox18.AutoSize = True
        Me.CheckBox18.BackColor = System.Drawing.SystemColors.Window
        Me.CheckBox18.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox18.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CheckBox18.Location = New System.Drawing.Point(189, 180)
        Me.CheckBox18.Name = "CheckBox18"
        Me.CheckBox18.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox18.TabIndex = 103
        Me.CheckBox18.Tag = "SWEETS_OFFR"
        Me.CheckBox18.UseVisualStyleBackColor = False
        '
        'CheckBox16
        '
        Me.CheckBox16.AutoSize = True
        Me.CheckBox16.BackColor = System.Drawing.SystemColors.Window
        Me.CheckBox16.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox16.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CheckBox16.Location = New System.Drawing.Point(189, 148)
        Me.CheckBox16.Name = "CheckBox16"
        Me.CheckBox16.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox16.TabIndex = 101
        Me.CheckBox16.Tag = "BEVERAGES_OFFR"
        Me.CheckBox16.UseVisualStyleBackColor = False
        '
        'CheckBox15
        '
        Me.CheckBox15.AutoSize = True
        Me.CheckBox15.BackColor = System.Drawing.SystemColors.Window
        Me.CheckBox15.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox15.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CheckBox15.Location = New System.Drawing.Point(189, 116)
        Me.CheckBox15.Name = "CheckBox15"
        Me.CheckBox15.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox15.TabIndex = 100
        Me.CheckBox15.Tag = "ICECREAM_OFFR"
        Me.CheckBox15.UseVisualStyleBackColor = False
        '
        'CheckBox14
        '
        Me.CheckBox14.AutoSize = True
        Me.CheckBox14.BackColor = System.Drawing.SystemColors.Window
        End Sub


End Class
