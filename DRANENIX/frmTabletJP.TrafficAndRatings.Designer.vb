Partial Class frmTabletJP
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart7()
        '
        'RadioButtonDORVANEX166
        '
        Me.RadioButtonDORVANEX166.Text = "NOT OFFERED"
        Me.RadioButtonDORVANEX166.UseVisualStyleBackColor = True
        '
        'GroupBox37
        '
        Me.GroupBox37.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBox37.Controls.Add(Me.RadioButtonDORVANEX178)
        Me.GroupBox37.Controls.Add(Me.RadioButtonDORVANEX90)
        Me.GroupBox37.Controls.Add(Me.Label161)
        Me.GroupBox37.Controls.Add(Me.RadioButtonDORVANEX149)
        Me.GroupBox37.Controls.Add(Me.RadioButtonDORVANEX150)
        Me.GroupBox37.Controls.Add(Me.RadioButtonDORVANEX151)
        Me.GroupBox37.Controls.Add(Me.RadioButtonDORVANEX152)
        Me.GroupBox37.Controls.Add(Me.RadioButtonDORVANEX153)
        Me.GroupBox37.Controls.Add(Me.RadioButtonDORVANEX154)
        Me.GroupBox37.Controls.Add(Me.RadioButtonDORVANEX155)
        Me.GroupBox37.Controls.Add(Me.RadioButtonDORVANEX157)
        Me.GroupBox37.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox37.ForeColor = System.Drawing.Color.Black
        Me.GroupBox37.Location = New System.Drawing.Point(645, 397)
        Me.GroupBox37.Name = "GroupBox37"
        Me.GroupBox37.Size = New System.Drawing.Size(212, 349)
        Me.GroupBox37.TabIndex = 707
        Me.GroupBox37.TabStop = False
        '
        'RadioButtonDORVANEX178
        '
        Me.RadioButtonDORVANEX178.AutoSize = True
        Me.RadioButtonDORVANEX178.BCGfield = "GONDOLA_SIZE_FRESH_FISH"
        Me.RadioButtonDORVANEX178.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX178.Location = New System.Drawing.Point(6, 280)
        Me.RadioButtonDORVANEX178.Name = "RadioButtonDORVANEX178"
        Me.RadioButtonDORVANEX178.Size = New System.Drawing.Size(137, 24)
        Me.RadioButtonDORVANEX178.TabIndex = 494
        Me.RadioButtonDORVANEX178.TabStop = True
        Me.RadioButtonDORVANEX178.Tag = "8"
        Me.RadioButtonDORVANEX178.Text = "8 GONDOLAS"
        Me.RadioButtonDORVANEX178.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX90
        '
        Me.RadioButtonDORVANEX90.AutoSize = True
        Me.RadioButtonDORVANEX90.BCGfield = "GONDOLA_SIZE_FRESH_FISH"
        Me.RadioButtonDORVANEX90.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX90.Location = New System.Drawing.Point(6, 253)
        Me.RadioButtonDORVANEX90.Name = "RadioButtonDORVANEX90"
        Me.RadioButtonDORVANEX90.Size = New System.Drawing.Size(137, 24)
        Me.RadioButtonDORVANEX90.TabIndex = 493
        Me.RadioButtonDORVANEX90.TabStop = True
        Me.RadioButtonDORVANEX90.Tag = "8"
        Me.RadioButtonDORVANEX90.Text = "7 GONDOLAS"
        Me.RadioButtonDORVANEX90.UseVisualStyleBackColor = True
        '
        'Label161
        '
        Me.Label161.BackColor = System.Drawing.Color.LightSkyBlue
        Me.Label161.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label161.ForeColor = System.Drawing.Color.Black
        Me.Label161.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label161.Location = New System.Drawing.Point(0, 14)
        Me.Label161.Name = "Label161"
        Me.Label161.Size = New System.Drawing.Size(210, 24)
        Me.Label161.TabIndex = 492
        Me.Label161.Text = "Fresh Fish"
        '
        'RadioButtonDORVANEX149
        '
        Me.RadioButtonDORVANEX149.AutoSize = True
        Me.RadioButtonDORVANEX149.BCGfield = "GONDOLA_SIZE_FRESH_FISH"
        Me.RadioButtonDORVANEX149.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX149.Location = New System.Drawing.Point(6, 310)
        Me.RadioButtonDORVANEX149.Name = "RadioButtonDORVANEX149"
        Me.RadioButtonDORVANEX149.Size = New System.Drawing.Size(121, 24)
        Me.RadioButtonDORVANEX149.TabIndex = 488
        Me.RadioButtonDORVANEX149.TabStop = True
        Me.RadioButtonDORVANEX149.Tag = "9"
        Me.RadioButtonDORVANEX149.Text = "9 OR MORE"
        Me.RadioButtonDORVANEX149.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX150
        '
        Me.RadioButtonDORVANEX150.AutoSize = True
        Me.RadioButtonDORVANEX150.BCGfield = "GONDOLA_SIZE_FRESH_FISH"
        Me.RadioButtonDORVANEX150.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX150.Location = New System.Drawing.Point(6, 223)
        Me.RadioButtonDORVANEX150.Name = "RadioButtonDORVANEX150"
        Me.RadioButtonDORVANEX150.Size = New System.Drawing.Size(137, 24)
        Me.RadioButtonDORVANEX150.TabIndex = 487
        Me.RadioButtonDORVANEX150.TabStop = True
        Me.RadioButtonDORVANEX150.Tag = "8"
        Me.RadioButtonDORVANEX150.Text = "6 GONDOLAS"
        Me.RadioButtonDORVANEX150.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX151
        '
        Me.RadioButtonDORVANEX151.AutoSize = True
        Me.RadioButtonDORVANEX151.BCGfield = "GONDOLA_SIZE_FRESH_FISH"
        Me.RadioButtonDORVANEX151.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX151.Location = New System.Drawing.Point(6, 193)
        Me.RadioButtonDORVANEX151.Name = "RadioButtonDORVANEX151"
        Me.RadioButtonDORVANEX151.Size = New System.Drawing.Size(137, 24)
        Me.RadioButtonDORVANEX151.TabIndex = 484
        Me.RadioButtonDORVANEX151.TabStop = True
        Me.RadioButtonDORVANEX151.Tag = "7"
        Me.RadioButtonDORVANEX151.Text = "5 GONDOLAS"
        Me.RadioButtonDORVANEX151.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX152
        '
        Me.RadioButtonDORVANEX152.AutoSize = True
        Me.RadioButtonDORVANEX152.BCGfield = "GONDOLA_SIZE_FRESH_FISH"
        Me.RadioButtonDORVANEX152.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX152.Location = New System.Drawing.Point(6, 163)
        Me.RadioButtonDORVANEX152.Name = "RadioButtonDORVANEX152"
        Me.RadioButtonDORVANEX152.Size = New System.Drawing.Size(137, 24)
        Me.RadioButtonDORVANEX152.TabIndex = 483
        Me.RadioButtonDORVANEX152.TabStop = True
        Me.RadioButtonDORVANEX152.Tag = "6"
        Me.RadioButtonDORVANEX152.Text = "4 GONDOLAS"
        Me.RadioButtonDORVANEX152.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX153
        '
        Me.RadioButtonDORVANEX153.AutoSize = True
        Me.RadioButtonDORVANEX153.BCGfield = "GONDOLA_SIZE_FRESH_FISH"
        Me.RadioButtonDORVANEX153.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX153.Location = New System.Drawing.Point(6, 133)
        Me.RadioButtonDORVANEX153.Name = "RadioButtonDORVANEX153"
        Me.RadioButtonDORVANEX153.Size = New System.Drawing.Size(137, 24)
        Me.RadioButtonDORVANEX153.TabIndex = 482
        Me.RadioButtonDORVANEX153.TabStop = True
        Me.RadioButtonDORVANEX153.Tag = "5"
        Me.RadioButtonDORVANEX153.Text = "3 GONDOLAS"
        Me.RadioButtonDORVANEX153.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX154
        '
        Me.RadioButtonDORVANEX154.AutoSize = True
        Me.RadioButtonDORVANEX154.BCGfield = "GONDOLA_SIZE_FRESH_FISH"
        Me.RadioButtonDORVANEX154.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX154.Location = New System.Drawing.Point(6, 103)
        Me.RadioButtonDORVANEX154.Name = "RadioButtonDORVANEX154"
        Me.RadioButtonDORVANEX154.Size = New System.Drawing.Size(137, 24)
        Me.RadioButtonDORVANEX154.TabIndex = 481
        Me.RadioButtonDORVANEX154.TabStop = True
        Me.RadioButtonDORVANEX154.Tag = "4"
        Me.RadioButtonDORVANEX154.Text = "2 GONDOLAS"
        Me.RadioButtonDORVANEX154.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX155
        '
        Me.RadioButtonDORVANEX155.AutoSize = True
        Me.RadioButtonDORVANEX155.BCGfield = "GONDOLA_SIZE_FRESH_FISH"
        Me.RadioButtonDORVANEX155.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX155.Location = New System.Drawing.Point(6, 73)
        Me.RadioButtonDORVANEX155.Name = "RadioButtonDORVANEX155"
        Me.RadioButtonDORVANEX155.Size = New System.Drawing.Size(126, 24)
        Me.RadioButtonDORVANEX155.TabIndex = 480
        Me.RadioButtonDORVANEX155.TabStop = True
        Me.RadioButtonDORVANEX155.Tag = "3"
        Me.RadioButtonDORVANEX155.Text = "1 GONDOLA"
        Me.RadioButtonDORVANEX155.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX157
        '
        Me.RadioButtonDORVANEX157.AutoSize = True
        Me.RadioButtonDORVANEX157.BCGfield = "GONDOLA_SIZE_FRESH_FISH"
        Me.RadioButtonDORVANEX157.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX157.Location = New System.Drawing.Point(4, 43)
        Me.RadioButtonDORVANEX157.Name = "RadioButtonDORVANEX157"
        Me.RadioButtonDORVANEX157.Size = New System.Drawing.Size(147, 24)
        Me.RadioButtonDORVANEX157.TabIndex = 478
        Me.RadioButtonDORVANEX157.TabStop = True
        Me.RadioButtonDORVANEX157.Tag = "1"
        Me.RadioButtonDORVANEX157.Text = "NOT OFFERED"
        Me.RadioButtonDORVANEX157.UseVisualStyleBackColor = True
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.GroupBox60)
        Me.TabPage4.Controls.Add(Me.GroupBox59)
        Me.TabPage4.Location = New System.Drawing.Point(4, 33)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(978, 790)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Ratings"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'GroupBox60
        '
        Me.GroupBox60.Controls.Add(Me.Label43)
        Me.GroupBox60.Controls.Add(Me.Label37)
        Me.GroupBox60.Controls.Add(Me.Label27)
        Me.GroupBox60.Controls.Add(Me.Label36)
        Me.GroupBox60.Controls.Add(Me.Label28)
        Me.GroupBox60.Controls.Add(Me.Label35)
        Me.GroupBox60.Controls.Add(Me.GroupBox15)
        Me.GroupBox60.Controls.Add(Me.Label32)
        Me.GroupBox60.Controls.Add(Me.GroupBox14)
        Me.GroupBox60.Controls.Add(Me.Label31)
        Me.GroupBox60.Controls.Add(Me.Label22)
        Me.GroupBox60.Controls.Add(Me.Label30)
        Me.GroupBox60.Controls.Add(Me.Label20)
        Me.GroupBox60.Controls.Add(Me.Label29)
        Me.GroupBox60.Controls.Add(Me.Label24)
        Me.GroupBox60.Controls.Add(Me.Label26)
        Me.GroupBox60.Location = New System.Drawing.Point(679, -3)
        Me.GroupBox60.Name = "GroupBox60"
        Me.GroupBox60.Size = New System.Drawing.Size(227, 445)
        Me.GroupBox60.TabIndex = 915
        Me.GroupBox60.TabStop = False
        '
        'Label43
        '
        Me.Label43.BackColor = System.Drawing.Color.LightSkyBlue
        Me.Label43.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label43.Location = New System.Drawing.Point(2, 13)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(224, 28)
        Me.Label43.TabIndex = 898
        Me.Label43.Text = "28. Daily Traffic Count"
        Me.Label43.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label37
        '
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label37.Location = New System.Drawing.Point(62, 178)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(86, 20)
        Me.Label37.TabIndex = 903
        Me.Label37.Text = "5001-7000"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label27
        '
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label27.Location = New System.Drawing.Point(118, 48)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(89, 19)
        Me.Label27.TabIndex = 909
        Me.Label27.Text = "Secondary"
        '
        'Label36
        '
        Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label36.Location = New System.Drawing.Point(62, 146)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(86, 20)
        Me.Label36.TabIndex = 902
        Me.Label36.Text = "2501-5000"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label28
        '
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label28.Location = New System.Drawing.Point(4, 48)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(68, 19)
        Me.Label28.TabIndex = 908
        Me.Label28.Text = "Primary"
        '
        'Label35
        '
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label35.Location = New System.Drawing.Point(58, 210)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(95, 20)
        Me.Label35.TabIndex = 904
        Me.Label35.Text = "7001-10000"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.RadioButtonDORVANEX122)
        Me.GroupBox15.Controls.Add(Me.RadioButtonDORVANEX112)
        Me.GroupBox15.Controls.Add(Me.RadioButtonDORVANEX124)
        Me.GroupBox15.Controls.Add(Me.RadioButtonDORVANEX125)
        Me.GroupBox15.Controls.Add(Me.RadioButtonDORVANEX126)
        Me.GroupBox15.Controls.Add(Me.RadioButtonDORVANEX127)
        Me.GroupBox15.Controls.Add(Me.RadioButtonDORVANEX128)
        Me.GroupBox15.Controls.Add(Me.RadioButtonDORVANEX129)
        Me.GroupBox15.Controls.Add(Me.RadioButtonDORVANEX130)
        Me.GroupBox15.Controls.Add(Me.RadioButtonDORVANEX131)
        Me.GroupBox15.Controls.Add(Me.RadioButtonDORVANEX132)
        Me.GroupBox15.Location = New System.Drawing.Point(17, 63)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(32, 373)
        Me.GroupBox15.TabIndex = 907
        Me.GroupBox15.TabStop = False
        '
        'RadioButtonDORVANEX122
        '
        Me.RadioButtonDORVANEX122.AutoSize = True
        Me.RadioButtonDORVANEX122.BCGfield = "PRI_TRAF_LK"
        Me.RadioButtonDORVANEX122.Location = New System.Drawing.Point(9, 350)
        Me.RadioButtonDORVANEX122.Name = "RadioButtonDORVANEX122"
        Me.RadioButtonDORVANEX122.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX122.TabIndex = 488
        Me.RadioButtonDORVANEX122.Tag = "10"
        Me.RadioButtonDORVANEX122.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX112
        '
        Me.RadioButtonDORVANEX112.AutoSize = True
        Me.RadioButtonDORVANEX112.BCGfield = "PRI_TRAF_LK"
        Me.RadioButtonDORVANEX112.Location = New System.Drawing.Point(9, 21)
        Me.RadioButtonDORVANEX112.Name = "RadioButtonDORVANEX112"
        Me.RadioButtonDORVANEX112.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX112.TabIndex = 487
        Me.RadioButtonDORVANEX112.TabStop = True
        Me.RadioButtonDORVANEX112.Tag = "0"
        Me.RadioButtonDORVANEX112.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX124
        '
        Me.RadioButtonDORVANEX124.AutoSize = True
        Me.RadioButtonDORVANEX124.BCGfield = "PRI_TRAF_LK"
        Me.RadioButtonDORVANEX124.Location = New System.Drawing.Point(10, 315)
        Me.RadioButtonDORVANEX124.Name = "RadioButtonDORVANEX124"
        Me.RadioButtonDORVANEX124.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX124.TabIndex = 486
        Me.RadioButtonDORVANEX124.Tag = "9"
        Me.RadioButtonDORVANEX124.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX125
        '
        Me.RadioButtonDORVANEX125.AutoSize = True
        Me.RadioButtonDORVANEX125.BCGfield = "PRI_TRAF_LK"
        Me.RadioButtonDORVANEX125.Location = New System.Drawing.Point(10, 282)
        Me.RadioButtonDORVANEX125.Name = "RadioButtonDORVANEX125"
        Me.RadioButtonDORVANEX125.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX125.TabIndex = 485
        Me.RadioButtonDORVANEX125.Tag = "8"
        Me.RadioButtonDORVANEX125.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX126
        '
        Me.RadioButtonDORVANEX126.AutoSize = True
        Me.RadioButtonDORVANEX126.BCGfield = "PRI_TRAF_LK"
        Me.RadioButtonDORVANEX126.Location = New System.Drawing.Point(10, 248)
        Me.RadioButtonDORVANEX126.Name = "RadioButtonDORVANEX126"
        Me.RadioButtonDORVANEX126.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX126.TabIndex = 484
        Me.RadioButtonDORVANEX126.Tag = "7"
        Me.RadioButtonDORVANEX126.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX127
        '
        Me.RadioButtonDORVANEX127.AutoSize = True
        Me.RadioButtonDORVANEX127.BCGfield = "PRI_TRAF_LK"
        Me.RadioButtonDORVANEX127.Location = New System.Drawing.Point(10, 217)
        Me.RadioButtonDORVANEX127.Name = "RadioButtonDORVANEX127"
        Me.RadioButtonDORVANEX127.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX127.TabIndex = 483
        Me.RadioButtonDORVANEX127.TabStop = True
        Me.RadioButtonDORVANEX127.Tag = "6"
        Me.RadioButtonDORVANEX127.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX128
        '
        Me.RadioButtonDORVANEX128.AutoSize = True
        Me.RadioButtonDORVANEX128.BCGfield = "PRI_TRAF_LK"
        Me.RadioButtonDORVANEX128.Location = New System.Drawing.Point(10, 180)
        Me.RadioButtonDORVANEX128.Name = "RadioButtonDORVANEX128"
        Me.RadioButtonDORVANEX128.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX128.TabIndex = 482
        Me.RadioButtonDORVANEX128.TabStop = True
        Me.RadioButtonDORVANEX128.Tag = "5"
        Me.RadioButtonDORVANEX128.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX129
        '
        Me.RadioButtonDORVANEX129.AutoSize = True
        Me.RadioButtonDORVANEX129.BCGfield = "PRI_TRAF_LK"
        Me.RadioButtonDORVANEX129.Location = New System.Drawing.Point(10, 148)
        Me.RadioButtonDORVANEX129.Name = "RadioButtonDORVANEX129"
        Me.RadioButtonDORVANEX129.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX129.TabIndex = 481
        Me.RadioButtonDORVANEX129.TabStop = True
        Me.RadioButtonDORVANEX129.Tag = "4"
        Me.RadioButtonDORVANEX129.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX130
        '
        Me.RadioButtonDORVANEX130.AutoSize = True
        Me.RadioButtonDORVANEX130.BCGfield = "PRI_TRAF_LK"
        Me.RadioButtonDORVANEX130.Location = New System.Drawing.Point(10, 117)
        Me.RadioButtonDORVANEX130.Name = "RadioButtonDORVANEX130"
        Me.RadioButtonDORVANEX130.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX130.TabIndex = 480
        Me.RadioButtonDORVANEX130.TabStop = True
        Me.RadioButtonDORVANEX130.Tag = "3"
        Me.RadioButtonDORVANEX130.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX131
        '
        Me.RadioButtonDORVANEX131.AutoSize = True
        Me.RadioButtonDORVANEX131.BCGfield = "PRI_TRAF_LK"
        Me.RadioButtonDORVANEX131.Location = New System.Drawing.Point(10, 86)
        Me.RadioButtonDORVANEX131.Name = "RadioButtonDORVANEX131"
        Me.RadioButtonDORVANEX131.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX131.TabIndex = 479
        Me.RadioButtonDORVANEX131.TabStop = True
        Me.RadioButtonDORVANEX131.Tag = "2"
        Me.RadioButtonDORVANEX131.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX132
        '
        Me.RadioButtonDORVANEX132.AutoSize = True
        Me.RadioButtonDORVANEX132.BCGfield = "PRI_TRAF_LK"
        Me.RadioButtonDORVANEX132.Location = New System.Drawing.Point(10, 54)
        Me.RadioButtonDORVANEX132.Name = "RadioButtonDORVANEX132"
        Me.RadioButtonDORVANEX132.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX132.TabIndex = 478
        Me.RadioButtonDORVANEX132.TabStop = True
        Me.RadioButtonDORVANEX132.Tag = "1"
        Me.RadioButtonDORVANEX132.UseVisualStyleBackColor = True
        '
        'Label32
        '
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label32.Location = New System.Drawing.Point(76, 113)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(58, 20)
        Me.Label32.TabIndex = 901
        Me.Label32.Text = "< 2500"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.RadioButtonDORVANEX123)
        Me.GroupBox14.Controls.Add(Me.RadioButtonDORVANEX111)
        Me.GroupBox14.Controls.Add(Me.RadioButtonDORVANEX113)
        Me.GroupBox14.Controls.Add(Me.RadioButtonDORVANEX114)
        Me.GroupBox14.Controls.Add(Me.RadioButtonDORVANEX115)
        Me.GroupBox14.Controls.Add(Me.RadioButtonDORVANEX116)
        Me.GroupBox14.Controls.Add(Me.RadioButtonDORVANEX117)
        Me.GroupBox14.Controls.Add(Me.RadioButtonDORVANEX118)
        Me.GroupBox14.Controls.Add(Me.RadioButtonDORVANEX119)
        Me.GroupBox14.Controls.Add(Me.RadioButtonDORVANEX120)
        Me.GroupBox14.Controls.Add(Me.RadioButtonDORVANEX121)
        Me.GroupBox14.Location = New System.Drawing.Point(159, 64)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(32, 372)
        Me.GroupBox14.TabIndex = 899
        Me.GroupBox14.TabStop = False
        '
        'RadioButtonDORVANEX123
        '
        Me.RadioButtonDORVANEX123.AutoSize = True
        Me.RadioButtonDORVANEX123.BCGfield = "SEC_TRAF_LK"
        Me.RadioButtonDORVANEX123.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadioButtonDORVANEX123.Location = New System.Drawing.Point(8, 348)
        Me.RadioButtonDORVANEX123.Name = "RadioButtonDORVANEX123"
        Me.RadioButtonDORVANEX123.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX123.TabIndex = 488
        Me.RadioButtonDORVANEX123.TabStop = True
        Me.RadioButtonDORVANEX123.Tag = "10"
        Me.RadioButtonDORVANEX123.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX111
        '
        Me.RadioButtonDORVANEX111.AutoSize = True
        Me.RadioButtonDORVANEX111.BCGfield = "SEC_TRAF_LK"
        Me.RadioButtonDORVANEX111.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadioButtonDORVANEX111.Location = New System.Drawing.Point(8, 21)
        Me.RadioButtonDORVANEX111.Name = "RadioButtonDORVANEX111"
        Me.RadioButtonDORVANEX111.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX111.TabIndex = 487
        Me.RadioButtonDORVANEX111.TabStop = True
        Me.RadioButtonDORVANEX111.Tag = "0"
        Me.RadioButtonDORVANEX111.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX113
        '
        Me.RadioButtonDORVANEX113.AutoSize = True
        Me.RadioButtonDORVANEX113.BCGfield = "SEC_TRAF_LK"
        Me.RadioButtonDORVANEX113.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadioButtonDORVANEX113.Location = New System.Drawing.Point(8, 314)
        Me.RadioButtonDORVANEX113.Name = "RadioButtonDORVANEX113"
        Me.RadioButtonDORVANEX113.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX113.TabIndex = 486
        Me.RadioButtonDORVANEX113.TabStop = True
        Me.RadioButtonDORVANEX113.Tag = "9"
        Me.RadioButtonDORVANEX113.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX114
        '
        Me.RadioButtonDORVANEX114.AutoSize = True
        Me.RadioButtonDORVANEX114.BCGfield = "SEC_TRAF_LK"
        Me.RadioButtonDORVANEX114.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadioButtonDORVANEX114.Location = New System.Drawing.Point(8, 282)
        Me.RadioButtonDORVANEX114.Name = "RadioButtonDORVANEX114"
        Me.RadioButtonDORVANEX114.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX114.TabIndex = 485
        Me.RadioButtonDORVANEX114.TabStop = True
        Me.RadioButtonDORVANEX114.Tag = "8"
        Me.RadioButtonDORVANEX114.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX115
        '
        Me.RadioButtonDORVANEX115.AutoSize = True
        Me.RadioButtonDORVANEX115.BCGfield = "SEC_TRAF_LK"
        Me.RadioButtonDORVANEX115.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadioButtonDORVANEX115.Location = New System.Drawing.Point(8, 248)
        Me.RadioButtonDORVANEX115.Name = "RadioButtonDORVANEX115"
        Me.RadioButtonDORVANEX115.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX115.TabIndex = 484
        Me.RadioButtonDORVANEX115.TabStop = True
        Me.RadioButtonDORVANEX115.Tag = "7"
        Me.RadioButtonDORVANEX115.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX116
        '
        Me.RadioButtonDORVANEX116.AutoSize = True
        Me.RadioButtonDORVANEX116.BCGfield = "SEC_TRAF_LK"
        Me.RadioButtonDORVANEX116.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadioButtonDORVANEX116.Location = New System.Drawing.Point(8, 216)
        Me.RadioButtonDORVANEX116.Name = "RadioButtonDORVANEX116"
        Me.RadioButtonDORVANEX116.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX116.TabIndex = 483
        Me.RadioButtonDORVANEX116.TabStop = True
        Me.RadioButtonDORVANEX116.Tag = "6"
        Me.RadioButtonDORVANEX116.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX117
        '
        Me.RadioButtonDORVANEX117.AutoSize = True
        Me.RadioButtonDORVANEX117.BCGfield = "SEC_TRAF_LK"
        Me.RadioButtonDORVANEX117.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadioButtonDORVANEX117.Location = New System.Drawing.Point(8, 180)
        Me.RadioButtonDORVANEX117.Name = "RadioButtonDORVANEX117"
        Me.RadioButtonDORVANEX117.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX117.TabIndex = 482
        Me.RadioButtonDORVANEX117.TabStop = True
        Me.RadioButtonDORVANEX117.Tag = "5"
        Me.RadioButtonDORVANEX117.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX118
        '
        Me.RadioButtonDORVANEX118.AutoSize = True
        Me.RadioButtonDORVANEX118.BCGfield = "SEC_TRAF_LK"
        Me.RadioButtonDORVANEX118.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadioButtonDORVANEX118.Location = New System.Drawing.Point(8, 149)
        Me.RadioButtonDORVANEX118.Name = "RadioButtonDORVANEX118"
        Me.RadioButtonDORVANEX118.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX118.TabIndex = 481
        Me.RadioButtonDORVANEX118.TabStop = True
        Me.RadioButtonDORVANEX118.Tag = "4"
        Me.RadioButtonDORVANEX118.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX119
        '
        Me.RadioButtonDORVANEX119.AutoSize = True
        Me.RadioButtonDORVANEX119.BCGfield = "SEC_TRAF_LK"
        Me.RadioButtonDORVANEX119.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadioButtonDORVANEX119.Location = New System.Drawing.Point(8, 117)
        Me.RadioButtonDORVANEX119.Name = "RadioButtonDORVANEX119"
        Me.RadioButtonDORVANEX119.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX119.TabIndex = 480
        Me.RadioButtonDORVANEX119.TabStop = True
        Me.RadioButtonDORVANEX119.Tag = "3"
        Me.RadioButtonDORVANEX119.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX120
        '
        Me.RadioButtonDORVANEX120.AutoSize = True
        Me.RadioButtonDORVANEX120.BCGfield = "SEC_TRAF_LK"
        Me.RadioButtonDORVANEX120.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadioButtonDORVANEX120.Location = New System.Drawing.Point(8, 85)
        Me.RadioButtonDORVANEX120.Name = "RadioButtonDORVANEX120"
        Me.RadioButtonDORVANEX120.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX120.TabIndex = 479
        Me.RadioButtonDORVANEX120.TabStop = True
        Me.RadioButtonDORVANEX120.Tag = "2"
        Me.RadioButtonDORVANEX120.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX121
        '
        Me.RadioButtonDORVANEX121.AutoSize = True
        Me.RadioButtonDORVANEX121.BCGfield = "SEC_TRAF_LK"
        Me.RadioButtonDORVANEX121.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadioButtonDORVANEX121.Location = New System.Drawing.Point(8, 52)
        Me.RadioButtonDORVANEX121.Name = "RadioButtonDORVANEX121"
        Me.RadioButtonDORVANEX121.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX121.TabIndex = 478
        Me.RadioButtonDORVANEX121.TabStop = True
        Me.RadioButtonDORVANEX121.Tag = "1"
        Me.RadioButtonDORVANEX121.UseVisualStyleBackColor = True
        '
        'Label31
        '
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label31.Location = New System.Drawing.Point(53, 241)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(104, 20)
        Me.Label31.TabIndex = 905
        Me.Label31.Text = "10001-15000"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label22
        '
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label22.Location = New System.Drawing.Point(72, 409)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(67, 20)
        Me.Label22.TabIndex = 913
        Me.Label22.Text = "> 45000"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label30
        '
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label30.Location = New System.Drawing.Point(78, 82)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(54, 20)
        Me.Label30.TabIndex = 900
        Me.Label30.Text = "NONE"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label20.Location = New System.Drawing.Point(53, 375)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(104, 20)
        Me.Label20.TabIndex = 912
        Me.Label20.Text = "35001-45000"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label29
        '
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label29.Location = New System.Drawing.Point(53, 277)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(104, 20)
        Me.Label29.TabIndex = 906
        Me.Label29.Text = "15001-20000"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label24.Location = New System.Drawing.Point(53, 343)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(104, 20)
        Me.Label24.TabIndex = 911
        Me.Label24.Text = "25001-35000"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label26
        '
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label26.Location = New System.Drawing.Point(53, 309)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(104, 20)
        Me.Label26.TabIndex = 910
        Me.Label26.Text = "20001-25000"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'GroupBox59
        '
        Me.GroupBox59.Controls.Add(Me.Label156)
        Me.GroupBox59.Controls.Add(Me.GroupBox34)
        Me.GroupBox59.Controls.Add(Me.GroupBox51)
        Me.GroupBox59.Controls.Add(Me.Label151)
        Me.GroupBox59.Controls.Add(Me.GroupBox50)
        Me.GroupBox59.Controls.Add(Me.Label152)
        Me.GroupBox59.Controls.Add(Me.GroupBox49)
        Me.GroupBox59.Controls.Add(Me.Label150)
        Me.GroupBox59.Controls.Add(Me.GroupBox48)
        Me.GroupBox59.Controls.Add(Me.Label153)
        Me.GroupBox59.Controls.Add(Me.GroupBox47)
        Me.GroupBox59.Controls.Add(Me.Label149)
        Me.GroupBox59.Controls.Add(Me.GroupBox46)
        Me.GroupBox59.Controls.Add(Me.Label154)
        Me.GroupBox59.Controls.Add(Me.GroupBox45)
        Me.GroupBox59.Controls.Add(Me.Label146)
        Me.GroupBox59.Controls.Add(Me.GroupBox44)
        Me.GroupBox59.Controls.Add(Me.Label155)
        Me.GroupBox59.Controls.Add(Me.GroupBox43)
        Me.GroupBox59.Controls.Add(Me.Label145)
        Me.GroupBox59.Controls.Add(Me.GroupBox33)
        Me.GroupBox59.Controls.Add(Me.Label143)
        Me.GroupBox59.Controls.Add(Me.Label157)
        Me.GroupBox59.Controls.Add(Me.Label141)
        Me.GroupBox59.Controls.Add(Me.Label158)
        Me.GroupBox59.Controls.Add(Me.Label159)
        Me.GroupBox59.Location = New System.Drawing.Point(6, -2)
        Me.GroupBox59.Name = "GroupBox59"
        Me.GroupBox59.Size = New System.Drawing.Size(615, 559)
        Me.GroupBox59.TabIndex = 914
        Me.GroupBox59.TabStop = False
        '
        'Label156
        '
        Me.Label156.BackColor = System.Drawing.Color.LightSkyBlue
        Me.Label156.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label156.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label156.Location = New System.Drawing.Point(3, 13)
        Me.Label156.Name = "Label156"
        Me.Label156.Size = New System.Drawing.Size(612, 28)
        Me.Label156.TabIndex = 214
        Me.Label156.Text = "27. Store Ratings"
        '
        'GroupBox34
        '
        Me.GroupBox34.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.GroupBox34.Controls.Add(Me.RadioButtonDORVANEX203)
        Me.GroupBox34.Controls.Add(Me.RadioButtonDORVANEX205)
        Me.GroupBox34.Controls.Add(Me.RadioButtonDORVANEX206)
        Me.GroupBox34.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox34.Location = New System.Drawing.Point(206, 104)
        Me.GroupBox34.Name = "GroupBox34"
        Me.GroupBox34.Size = New System.Drawing.Size(374, 39)
        Me.GroupBox34.TabIndex = 859
        Me.GroupBox34.TabStop = False
        '
        'RadioButtonDORVANEX203
        '
        Me.RadioButtonDORVANEX203.AutoSize = True
        Me.RadioButtonDORVANEX203.BCGfield = "VIS_RATE"
        Me.RadioButtonDORVANEX203.Location = New System.Drawing.Point(303, 18)
        Me.RadioButtonDORVANEX203.Name = "RadioButtonDORVANEX203"
        Me.RadioButtonDORVANEX203.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX203.TabIndex = 713
        Me.RadioButtonDORVANEX203.TabStop = True
        Me.RadioButtonDORVANEX203.Tag = "3"
        Me.RadioButtonDORVANEX203.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX205
        '
        Me.RadioButtonDORVANEX205.AutoSize = True
        Me.RadioButtonDORVANEX205.BCGfield = "VIS_RATE"
        Me.RadioButtonDORVANEX205.Location = New System.Drawing.Point(53, 19)
        Me.RadioButtonDORVANEX205.Name = "RadioButtonDORVANEX205"
        Me.RadioButtonDORVANEX205.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX205.TabIndex = 712
        Me.RadioButtonDORVANEX205.TabStop = True
        Me.RadioButtonDORVANEX205.Tag = "1"
        Me.RadioButtonDORVANEX205.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX206
        '
        Me.RadioButtonDORVANEX206.AutoSize = True
        Me.RadioButtonDORVANEX206.BCGfield = "VIS_RATE"
        Me.RadioButtonDORVANEX206.Location = New System.Drawing.Point(176, 18)
        Me.RadioButtonDORVANEX206.Name = "RadioButtonDORVANEX206"
        Me.RadioButtonDORVANEX206.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX206.TabIndex = 479
        Me.RadioButtonDORVANEX206.TabStop = True
        Me.RadioButtonDORVANEX206.Tag = "2"
        Me.RadioButtonDORVANEX206.UseVisualStyleBackColor = True
        '
        'GroupBox51
        '
        Me.GroupBox51.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.GroupBox51.Controls.Add(Me.RadioButtonDORVANEX231)
        Me.GroupBox51.Controls.Add(Me.RadioButtonDORVANEX232)
        Me.GroupBox51.Controls.Add(Me.RadioButtonDORVANEX233)
        Me.GroupBox51.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox51.Location = New System.Drawing.Point(205, 500)
        Me.GroupBox51.Name = "GroupBox51"
        Me.GroupBox51.Size = New System.Drawing.Size(374, 39)
        Me.GroupBox51.TabIndex = 860
        Me.GroupBox51.TabStop = False
        '
        'RadioButtonDORVANEX231
        '
        Me.RadioButtonDORVANEX231.AutoSize = True
        Me.RadioButtonDORVANEX231.BCGfield = "Bread_PRODUCTS_RATE"
        Me.RadioButtonDORVANEX231.Location = New System.Drawing.Point(303, 18)
        Me.RadioButtonDORVANEX231.Name = "RadioButtonDORVANEX231"
        Me.RadioButtonDORVANEX231.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX231.TabIndex = 713
        Me.RadioButtonDORVANEX231.TabStop = True
        Me.RadioButtonDORVANEX231.Tag = "3"
        Me.RadioButtonDORVANEX231.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX232
        '
        Me.RadioButtonDORVANEX232.AutoSize = True
        Me.RadioButtonDORVANEX232.BCGfield = "Bread_PRODUCTS_RATE"
        Me.RadioButtonDORVANEX232.Location = New System.Drawing.Point(53, 19)
        Me.RadioButtonDORVANEX232.Name = "RadioButtonDORVANEX232"
        Me.RadioButtonDORVANEX232.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX232.TabIndex = 712
        Me.RadioButtonDORVANEX232.TabStop = True
        Me.RadioButtonDORVANEX232.Tag = "1"
        Me.RadioButtonDORVANEX232.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX233
        '
        Me.RadioButtonDORVANEX233.AutoSize = True
        Me.RadioButtonDORVANEX233.BCGfield = "Bread_PRODUCTS_RATE"
        Me.RadioButtonDORVANEX233.Location = New System.Drawing.Point(176, 18)
        Me.RadioButtonDORVANEX233.Name = "RadioButtonDORVANEX233"
        Me.RadioButtonDORVANEX233.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX233.TabIndex = 479
        Me.RadioButtonDORVANEX233.TabStop = True
        Me.RadioButtonDORVANEX233.Tag = "2"
        Me.RadioButtonDORVANEX233.UseVisualStyleBackColor = True
        '
        'Label151
        '
        Me.Label151.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label151.Location = New System.Drawing.Point(6, 334)
        Me.Label151.Name = "Label151"
        Me.Label151.Size = New System.Drawing.Size(198, 23)
        Me.Label151.TabIndex = 242
        Me.Label151.Text = "Price Card Display"
        Me.Label151.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GroupBox50
        '
        Me.GroupBox50.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.GroupBox50.Controls.Add(Me.RadioButtonDORVANEX228)
        Me.GroupBox50.Controls.Add(Me.RadioButtonDORVANEX229)
        Me.GroupBox50.Controls.Add(Me.RadioButtonDORVANEX230)
        Me.GroupBox50.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox50.Location = New System.Drawing.Point(205, 456)
        Me.GroupBox50.Name = "GroupBox50"
        Me.GroupBox50.Size = New System.Drawing.Size(374, 39)
        Me.GroupBox50.TabIndex = 865
        Me.GroupBox50.TabStop = False
        '
        'RadioButtonDORVANEX228
        '
        Me.RadioButtonDORVANEX228.AutoSize = True
        Me.RadioButtonDORVANEX228.BCGfield = "INSIDE_PROMO_MERCH_RATE"
        Me.RadioButtonDORVANEX228.Location = New System.Drawing.Point(303, 18)
        Me.RadioButtonDORVANEX228.Name = "RadioButtonDORVANEX228"
        Me.RadioButtonDORVANEX228.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX228.TabIndex = 713
        Me.RadioButtonDORVANEX228.TabStop = True
        Me.RadioButtonDORVANEX228.Tag = "3"
        Me.RadioButtonDORVANEX228.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX229
        '
        Me.RadioButtonDORVANEX229.AutoSize = True
        Me.RadioButtonDORVANEX229.BCGfield = "INSIDE_PROMO_MERCH_RATE"
        Me.RadioButtonDORVANEX229.Location = New System.Drawing.Point(53, 19)
        Me.RadioButtonDORVANEX229.Name = "RadioButtonDORVANEX229"
        Me.RadioButtonDORVANEX229.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX229.TabIndex = 712
        Me.RadioButtonDORVANEX229.TabStop = True
        Me.RadioButtonDORVANEX229.Tag = "1"
        Me.RadioButtonDORVANEX229.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX230
        '
        Me.RadioButtonDORVANEX230.AutoSize = True
        Me.RadioButtonDORVANEX230.BCGfield = "INSIDE_PROMO_MERCH_RATE"
        Me.RadioButtonDORVANEX230.Location = New System.Drawing.Point(176, 18)
        Me.RadioButtonDORVANEX230.Name = "RadioButtonDORVANEX230"
        Me.RadioButtonDORVANEX230.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX230.TabIndex = 479
        Me.RadioButtonDORVANEX230.TabStop = True
        Me.RadioButtonDORVANEX230.Tag = "2"
        Me.RadioButtonDORVANEX230.UseVisualStyleBackColor = True
        '
        'Label152
        '
        Me.Label152.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label152.Location = New System.Drawing.Point(6, 159)
        Me.Label152.Name = "Label152"
        Me.Label152.Size = New System.Drawing.Size(198, 23)
        Me.Label152.TabIndex = 229
        Me.Label152.Text = "Build App."
        Me.Label152.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GroupBox49
        '
        Me.GroupBox49.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.GroupBox49.Controls.Add(Me.RadioButtonDORVANEX225)
        Me.GroupBox49.Controls.Add(Me.RadioButtonDORVANEX226)
        Me.GroupBox49.Controls.Add(Me.RadioButtonDORVANEX227)
        Me.GroupBox49.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox49.Location = New System.Drawing.Point(206, 412)
        Me.GroupBox49.Name = "GroupBox49"
        Me.GroupBox49.Size = New System.Drawing.Size(374, 39)
        Me.GroupBox49.TabIndex = 864
        Me.GroupBox49.TabStop = False
        '
        'RadioButtonDORVANEX225
        '
        Me.RadioButtonDORVANEX225.AutoSize = True
        Me.RadioButtonDORVANEX225.BCGfield = "OUT_OF_STOCK_RATING"
        Me.RadioButtonDORVANEX225.Location = New System.Drawing.Point(303, 18)
        Me.RadioButtonDORVANEX225.Name = "RadioButtonDORVANEX225"
        Me.RadioButtonDORVANEX225.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX225.TabIndex = 713
        Me.RadioButtonDORVANEX225.TabStop = True
        Me.RadioButtonDORVANEX225.Tag = "3"
        Me.RadioButtonDORVANEX225.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX226
        '
        Me.RadioButtonDORVANEX226.AutoSize = True
        Me.RadioButtonDORVANEX226.BCGfield = "OUT_OF_STOCK_RATING"
        Me.RadioButtonDORVANEX226.Location = New System.Drawing.Point(53, 19)
        Me.RadioButtonDORVANEX226.Name = "RadioButtonDORVANEX226"
        Me.RadioButtonDORVANEX226.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX226.TabIndex = 712
        Me.RadioButtonDORVANEX226.TabStop = True
        Me.RadioButtonDORVANEX226.Tag = "1"
        Me.RadioButtonDORVANEX226.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX227
        '
        Me.RadioButtonDORVANEX227.AutoSize = True
        Me.RadioButtonDORVANEX227.BCGfield = "OUT_OF_STOCK_RATING"
        Me.RadioButtonDORVANEX227.Location = New System.Drawing.Point(176, 18)
        Me.RadioButtonDORVANEX227.Name = "RadioButtonDORVANEX227"
        Me.RadioButtonDORVANEX227.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX227.TabIndex = 479
        Me.RadioButtonDORVANEX227.TabStop = True
        Me.RadioButtonDORVANEX227.Tag = "2"
        Me.RadioButtonDORVANEX227.UseVisualStyleBackColor = True
        '
        'Label150
        '
        Me.Label150.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label150.Location = New System.Drawing.Point(6, 293)
        Me.Label150.Name = "Label150"
        Me.Label150.Size = New System.Drawing.Size(198, 23)
        Me.Label150.TabIndex = 241
        Me.Label150.Text = "Clerk Service Rating"
        Me.Label150.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GroupBox48
        '
        Me.GroupBox48.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.GroupBox48.Controls.Add(Me.RadioButtonDORVANEX222)
        Me.GroupBox48.Controls.Add(Me.RadioButtonDORVANEX223)
        Me.GroupBox48.Controls.Add(Me.RadioButtonDORVANEX224)
        Me.GroupBox48.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox48.Location = New System.Drawing.Point(205, 368)
        Me.GroupBox48.Name = "GroupBox48"
        Me.GroupBox48.Size = New System.Drawing.Size(374, 39)
        Me.GroupBox48.TabIndex = 863
        Me.GroupBox48.TabStop = False
        '
        'RadioButtonDORVANEX222
        '
        Me.RadioButtonDORVANEX222.AutoSize = True
        Me.RadioButtonDORVANEX222.BCGfield = "NEATNESS_OF_ITEM_DISPLAY_RATE"
        Me.RadioButtonDORVANEX222.Location = New System.Drawing.Point(303, 18)
        Me.RadioButtonDORVANEX222.Name = "RadioButtonDORVANEX222"
        Me.RadioButtonDORVANEX222.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX222.TabIndex = 713
        Me.RadioButtonDORVANEX222.TabStop = True
        Me.RadioButtonDORVANEX222.Tag = "3"
        Me.RadioButtonDORVANEX222.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX223
        '
        Me.RadioButtonDORVANEX223.AutoSize = True
        Me.RadioButtonDORVANEX223.BCGfield = "NEATNESS_OF_ITEM_DISPLAY_RATE"
        Me.RadioButtonDORVANEX223.Location = New System.Drawing.Point(53, 19)
        Me.RadioButtonDORVANEX223.Name = "RadioButtonDORVANEX223"
        Me.RadioButtonDORVANEX223.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX223.TabIndex = 712
        Me.RadioButtonDORVANEX223.TabStop = True
        Me.RadioButtonDORVANEX223.Tag = "1"
        Me.RadioButtonDORVANEX223.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX224
        '
        Me.RadioButtonDORVANEX224.AutoSize = True
        Me.RadioButtonDORVANEX224.BCGfield = "NEATNESS_OF_ITEM_DISPLAY_RATE"
        Me.RadioButtonDORVANEX224.Location = New System.Drawing.Point(176, 18)
        Me.RadioButtonDORVANEX224.Name = "RadioButtonDORVANEX224"
        Me.RadioButtonDORVANEX224.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX224.TabIndex = 479
        Me.RadioButtonDORVANEX224.TabStop = True
        Me.RadioButtonDORVANEX224.Tag = "2"
        Me.RadioButtonDORVANEX224.UseVisualStyleBackColor = True
        '
        'Label153
        '
        Me.Label153.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label153.Location = New System.Drawing.Point(6, 203)
        Me.Label153.Name = "Label153"
        Me.Label153.Size = New System.Drawing.Size(198, 23)
        Me.Label153.TabIndex = 230
        Me.Label153.Text = "Cleannes"
        Me.Label153.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GroupBox47
        '
        Me.GroupBox47.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.GroupBox47.Controls.Add(Me.RadioButtonDORVANEX219)
        Me.GroupBox47.Controls.Add(Me.RadioButtonDORVANEX220)
        Me.GroupBox47.Controls.Add(Me.RadioButtonDORVANEX221)
        Me.GroupBox47.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox47.Location = New System.Drawing.Point(206, 324)
        Me.GroupBox47.Name = "GroupBox47"
        Me.GroupBox47.Size = New System.Drawing.Size(374, 39)
        Me.GroupBox47.TabIndex = 860
        Me.GroupBox47.TabStop = False
        '
        'RadioButtonDORVANEX219
        '
        Me.RadioButtonDORVANEX219.AutoSize = True
        Me.RadioButtonDORVANEX219.BCGfield = "PRICE_CARD_DISPLAY_RATE"
        Me.RadioButtonDORVANEX219.Location = New System.Drawing.Point(303, 18)
        Me.RadioButtonDORVANEX219.Name = "RadioButtonDORVANEX219"
        Me.RadioButtonDORVANEX219.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX219.TabIndex = 713
        Me.RadioButtonDORVANEX219.TabStop = True
        Me.RadioButtonDORVANEX219.Tag = "3"
        Me.RadioButtonDORVANEX219.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX220
        '
        Me.RadioButtonDORVANEX220.AutoSize = True
        Me.RadioButtonDORVANEX220.BCGfield = "PRICE_CARD_DISPLAY_RATE"
        Me.RadioButtonDORVANEX220.Location = New System.Drawing.Point(53, 19)
        Me.RadioButtonDORVANEX220.Name = "RadioButtonDORVANEX220"
        Me.RadioButtonDORVANEX220.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX220.TabIndex = 712
        Me.RadioButtonDORVANEX220.TabStop = True
        Me.RadioButtonDORVANEX220.Tag = "1"
        Me.RadioButtonDORVANEX220.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX221
        '
        Me.RadioButtonDORVANEX221.AutoSize = True
        Me.RadioButtonDORVANEX221.BCGfield = "PRICE_CARD_DISPLAY_RATE"
        Me.RadioButtonDORVANEX221.Location = New System.Drawing.Point(176, 18)
        Me.RadioButtonDORVANEX221.Name = "RadioButtonDORVANEX221"
        Me.RadioButtonDORVANEX221.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX221.TabIndex = 479
        Me.RadioButtonDORVANEX221.TabStop = True
        Me.RadioButtonDORVANEX221.Tag = "2"
        Me.RadioButtonDORVANEX221.UseVisualStyleBackColor = True
        '
        'Label149
        '
        Me.Label149.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label149.Location = New System.Drawing.Point(6, 381)
        Me.Label149.Name = "Label149"
        Me.Label149.Size = New System.Drawing.Size(198, 23)
        Me.Label149.TabIndex = 244
        Me.Label149.Text = "Neatness of Item"
        Me.Label149.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GroupBox46
        '
        Me.GroupBox46.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.GroupBox46.Controls.Add(Me.RadioButtonDORVANEX216)
        Me.GroupBox46.Controls.Add(Me.RadioButtonDORVANEX217)
        Me.GroupBox46.Controls.Add(Me.RadioButtonDORVANEX218)
        Me.GroupBox46.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox46.Location = New System.Drawing.Point(205, 280)
        Me.GroupBox46.Name = "GroupBox46"
    End Sub

End Class
