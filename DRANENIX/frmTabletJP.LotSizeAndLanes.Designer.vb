Partial Class frmTabletJP
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()

        '
        'ComboDORVANEX2
        '
        Me.ComboDORVANEX2.Name = "ComboDORVANEX2"
        Me.ComboDORVANEX2.Size = New System.Drawing.Size(132, 28)
        Me.ComboDORVANEX2.TabIndex = 914
        Me.ComboDORVANEX2.Tag = "CITY_CODE"
        '
        'ComboDORVANEX4
        '
        Me.ComboDORVANEX4.FormattingEnabled = True
        Me.ComboDORVANEX4.Location = New System.Drawing.Point(80, 143)
        Me.ComboDORVANEX4.LookUp = "REGION_CODE"
        Me.ComboDORVANEX4.Name = "ComboDORVANEX4"
        Me.ComboDORVANEX4.Size = New System.Drawing.Size(132, 28)
        Me.ComboDORVANEX4.TabIndex = 915
        Me.ComboDORVANEX4.Tag = "REGION_CODE"
        '
        'GroupBox55
        '
        Me.GroupBox55.Controls.Add(Me.Label23)
        Me.GroupBox55.Controls.Add(Me.Label5)
        Me.GroupBox55.Controls.Add(Me.Label68)
        Me.GroupBox55.Controls.Add(Me.Label64)
        Me.GroupBox55.Controls.Add(Me.Label62)
        Me.GroupBox55.Controls.Add(Me.Label61)
        Me.GroupBox55.Controls.Add(Me.Label58)
        Me.GroupBox55.Controls.Add(Me.Label57)
        Me.GroupBox55.Controls.Add(Me.Label55)
        Me.GroupBox55.Controls.Add(Me.GroupBox8)
        Me.GroupBox55.Controls.Add(Me.GroupBox4)
        Me.GroupBox55.Location = New System.Drawing.Point(580, 233)
        Me.GroupBox55.Name = "GroupBox55"
        Me.GroupBox55.Size = New System.Drawing.Size(217, 262)
        Me.GroupBox55.TabIndex = 924
        Me.GroupBox55.TabStop = False
        '
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label23.Location = New System.Drawing.Point(3, 43)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(93, 19)
        Me.Label23.TabIndex = 908
        Me.Label23.Text = "Front"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(123, 43)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(93, 19)
        Me.Label5.TabIndex = 909
        Me.Label5.Text = "Side"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label68
        '
        Me.Label68.BackColor = System.Drawing.Color.LightSkyBlue
        Me.Label68.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label68.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label68.Location = New System.Drawing.Point(3, 13)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(213, 20)
        Me.Label68.TabIndex = 898
        Me.Label68.Text = "5. Number of Lanes"
        Me.Label68.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label64
        '
        Me.Label64.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label64.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label64.Location = New System.Drawing.Point(43, 166)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(138, 20)
        Me.Label64.TabIndex = 903
        Me.Label64.Text = "2 LANES"
        Me.Label64.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label62
        '
        Me.Label62.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label62.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label62.Location = New System.Drawing.Point(43, 134)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(138, 20)
        Me.Label62.TabIndex = 902
        Me.Label62.Text = "1 LANE"
        Me.Label62.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label61
        '
        Me.Label61.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label61.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label61.Location = New System.Drawing.Point(43, 197)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(138, 20)
        Me.Label61.TabIndex = 904
        Me.Label61.Text = "3 LANES"
        Me.Label61.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label58
        '
        Me.Label58.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label58.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label58.Location = New System.Drawing.Point(43, 103)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(138, 20)
        Me.Label58.TabIndex = 901
        Me.Label58.Text = "NO MIDDLE LINE"
        Me.Label58.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label57
        '
        Me.Label57.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label57.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label57.Location = New System.Drawing.Point(43, 228)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(138, 20)
        Me.Label57.TabIndex = 905
        Me.Label57.Text = "4 LANES"
        Me.Label57.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label55
        '
        Me.Label55.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label55.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label55.Location = New System.Drawing.Point(43, 71)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(138, 20)
        Me.Label55.TabIndex = 900
        Me.Label55.Text = "NO SIDESTREET"
        Me.Label55.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.RadioButtonDORVANEX50)
        Me.GroupBox8.Controls.Add(Me.RadioButtonDORVANEX135)
        Me.GroupBox8.Controls.Add(Me.RadioButtonDORVANEX136)
        Me.GroupBox8.Controls.Add(Me.RadioButtonDORVANEX137)
        Me.GroupBox8.Controls.Add(Me.RadioButtonDORVANEX138)
        Me.GroupBox8.Controls.Add(Me.RadioButtonDORVANEX139)
        Me.GroupBox8.Location = New System.Drawing.Point(181, 56)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(32, 203)
        Me.GroupBox8.TabIndex = 899
        Me.GroupBox8.TabStop = False
        '
        'RadioButtonDORVANEX50
        '
        Me.RadioButtonDORVANEX50.AutoSize = True
        Me.RadioButtonDORVANEX50.BCGfield = "SIDE_STREET_LANE_CNT"
        Me.RadioButtonDORVANEX50.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadioButtonDORVANEX50.Location = New System.Drawing.Point(8, 18)
        Me.RadioButtonDORVANEX50.Name = "RadioButtonDORVANEX50"
        Me.RadioButtonDORVANEX50.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX50.TabIndex = 487
        Me.RadioButtonDORVANEX50.TabStop = True
        Me.RadioButtonDORVANEX50.Tag = "0"
        Me.RadioButtonDORVANEX50.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX135
        '
        Me.RadioButtonDORVANEX135.AutoSize = True
        Me.RadioButtonDORVANEX135.BCGfield = "SIDE_STREET_LANE_CNT"
        Me.RadioButtonDORVANEX135.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadioButtonDORVANEX135.Location = New System.Drawing.Point(8, 178)
        Me.RadioButtonDORVANEX135.Name = "RadioButtonDORVANEX135"
        Me.RadioButtonDORVANEX135.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX135.TabIndex = 482
        Me.RadioButtonDORVANEX135.TabStop = True
        Me.RadioButtonDORVANEX135.Tag = "5"
        Me.RadioButtonDORVANEX135.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX136
        '
        Me.RadioButtonDORVANEX136.AutoSize = True
        Me.RadioButtonDORVANEX136.BCGfield = "SIDE_STREET_LANE_CNT"
        Me.RadioButtonDORVANEX136.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadioButtonDORVANEX136.Location = New System.Drawing.Point(8, 146)
        Me.RadioButtonDORVANEX136.Name = "RadioButtonDORVANEX136"
        Me.RadioButtonDORVANEX136.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX136.TabIndex = 481
        Me.RadioButtonDORVANEX136.TabStop = True
        Me.RadioButtonDORVANEX136.Tag = "4"
        Me.RadioButtonDORVANEX136.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX137
        '
        Me.RadioButtonDORVANEX137.AutoSize = True
        Me.RadioButtonDORVANEX137.BCGfield = "SIDE_STREET_LANE_CNT"
        Me.RadioButtonDORVANEX137.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadioButtonDORVANEX137.Location = New System.Drawing.Point(8, 114)
        Me.RadioButtonDORVANEX137.Name = "RadioButtonDORVANEX137"
        Me.RadioButtonDORVANEX137.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX137.TabIndex = 480
        Me.RadioButtonDORVANEX137.TabStop = True
        Me.RadioButtonDORVANEX137.Tag = "3"
        Me.RadioButtonDORVANEX137.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX138
        '
        Me.RadioButtonDORVANEX138.AutoSize = True
        Me.RadioButtonDORVANEX138.BCGfield = "SIDE_STREET_LANE_CNT"
        Me.RadioButtonDORVANEX138.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadioButtonDORVANEX138.Location = New System.Drawing.Point(8, 82)
        Me.RadioButtonDORVANEX138.Name = "RadioButtonDORVANEX138"
        Me.RadioButtonDORVANEX138.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX138.TabIndex = 479
        Me.RadioButtonDORVANEX138.TabStop = True
        Me.RadioButtonDORVANEX138.Tag = "2"
        Me.RadioButtonDORVANEX138.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX139
        '
        Me.RadioButtonDORVANEX139.AutoSize = True
        Me.RadioButtonDORVANEX139.BCGfield = "SIDE_STREET_LANE_CNT"
        Me.RadioButtonDORVANEX139.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadioButtonDORVANEX139.Location = New System.Drawing.Point(8, 50)
        Me.RadioButtonDORVANEX139.Name = "RadioButtonDORVANEX139"
        Me.RadioButtonDORVANEX139.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX139.TabIndex = 478
        Me.RadioButtonDORVANEX139.TabStop = True
        Me.RadioButtonDORVANEX139.Tag = "1"
        Me.RadioButtonDORVANEX139.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.RadioButtonDORVANEX8)
        Me.GroupBox4.Controls.Add(Me.RadioButtonDORVANEX44)
        Me.GroupBox4.Controls.Add(Me.RadioButtonDORVANEX45)
        Me.GroupBox4.Controls.Add(Me.RadioButtonDORVANEX46)
        Me.GroupBox4.Controls.Add(Me.RadioButtonDORVANEX47)
        Me.GroupBox4.Controls.Add(Me.RadioButtonDORVANEX48)
        Me.GroupBox4.Location = New System.Drawing.Point(11, 55)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(32, 202)
        Me.GroupBox4.TabIndex = 907
        Me.GroupBox4.TabStop = False
        '
        'RadioButtonDORVANEX8
        '
        Me.RadioButtonDORVANEX8.AutoSize = True
        Me.RadioButtonDORVANEX8.BCGfield = "FRONT_STREET_LANE_CNT"
        Me.RadioButtonDORVANEX8.Location = New System.Drawing.Point(9, 22)
        Me.RadioButtonDORVANEX8.Name = "RadioButtonDORVANEX8"
        Me.RadioButtonDORVANEX8.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX8.TabIndex = 487
        Me.RadioButtonDORVANEX8.TabStop = True
        Me.RadioButtonDORVANEX8.Tag = "0"
        Me.RadioButtonDORVANEX8.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX44
        '
        Me.RadioButtonDORVANEX44.AutoSize = True
        Me.RadioButtonDORVANEX44.BCGfield = "FRONT_STREET_LANE_CNT"
        Me.RadioButtonDORVANEX44.Location = New System.Drawing.Point(10, 177)
        Me.RadioButtonDORVANEX44.Name = "RadioButtonDORVANEX44"
        Me.RadioButtonDORVANEX44.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX44.TabIndex = 482
        Me.RadioButtonDORVANEX44.TabStop = True
        Me.RadioButtonDORVANEX44.Tag = "5"
        Me.RadioButtonDORVANEX44.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX45
        '
        Me.RadioButtonDORVANEX45.AutoSize = True
        Me.RadioButtonDORVANEX45.BCGfield = "FRONT_STREET_LANE_CNT"
        Me.RadioButtonDORVANEX45.Location = New System.Drawing.Point(10, 146)
        Me.RadioButtonDORVANEX45.Name = "RadioButtonDORVANEX45"
        Me.RadioButtonDORVANEX45.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX45.TabIndex = 481
        Me.RadioButtonDORVANEX45.TabStop = True
        Me.RadioButtonDORVANEX45.Tag = "4"
        Me.RadioButtonDORVANEX45.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX46
        '
        Me.RadioButtonDORVANEX46.AutoSize = True
        Me.RadioButtonDORVANEX46.BCGfield = "FRONT_STREET_LANE_CNT"
        Me.RadioButtonDORVANEX46.Location = New System.Drawing.Point(10, 115)
        Me.RadioButtonDORVANEX46.Name = "RadioButtonDORVANEX46"
        Me.RadioButtonDORVANEX46.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX46.TabIndex = 480
        Me.RadioButtonDORVANEX46.TabStop = True
        Me.RadioButtonDORVANEX46.Tag = "3"
        Me.RadioButtonDORVANEX46.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX47
        '
        Me.RadioButtonDORVANEX47.AutoSize = True
        Me.RadioButtonDORVANEX47.BCGfield = "FRONT_STREET_LANE_CNT"
        Me.RadioButtonDORVANEX47.Location = New System.Drawing.Point(10, 84)
        Me.RadioButtonDORVANEX47.Name = "RadioButtonDORVANEX47"
        Me.RadioButtonDORVANEX47.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX47.TabIndex = 479
        Me.RadioButtonDORVANEX47.TabStop = True
        Me.RadioButtonDORVANEX47.Tag = "2"
        Me.RadioButtonDORVANEX47.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX48
        '
        Me.RadioButtonDORVANEX48.AutoSize = True
        Me.RadioButtonDORVANEX48.BCGfield = "FRONT_STREET_LANE_CNT"
        Me.RadioButtonDORVANEX48.Location = New System.Drawing.Point(10, 53)
        Me.RadioButtonDORVANEX48.Name = "RadioButtonDORVANEX48"
        Me.RadioButtonDORVANEX48.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX48.TabIndex = 478
        Me.RadioButtonDORVANEX48.TabStop = True
        Me.RadioButtonDORVANEX48.Tag = "1"
        Me.RadioButtonDORVANEX48.UseVisualStyleBackColor = True
        '
        'GroupBox22
        '
        Me.GroupBox22.Controls.Add(Me.Label49)
        Me.GroupBox22.Controls.Add(Me.TextBox30)
        Me.GroupBox22.Location = New System.Drawing.Point(12, 692)
        Me.GroupBox22.Name = "GroupBox22"
        Me.GroupBox22.Size = New System.Drawing.Size(217, 87)
        Me.GroupBox22.TabIndex = 911
        Me.GroupBox22.TabStop = False
        '
        'Label49
        '
        Me.Label49.BackColor = System.Drawing.Color.LightSkyBlue
        Me.Label49.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label49.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label49.Location = New System.Drawing.Point(2, 12)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(211, 22)
        Me.Label49.TabIndex = 188
        Me.Label49.Text = "11. Sales Area (sq m)"
        '
        'TextBox30
        '
        Me.TextBox30.BackColor = System.Drawing.Color.White
        Me.TextBox30.Location = New System.Drawing.Point(43, 47)
        Me.TextBox30.Name = "TextBox30"
        Me.TextBox30.Size = New System.Drawing.Size(115, 26)
        Me.TextBox30.TabIndex = 33
        Me.TextBox30.Tag = "#SALES_AREA_SIZE"
        '
        'GroupBox56
        '
        Me.GroupBox56.Controls.Add(Me.Label75)
        Me.GroupBox56.Controls.Add(Me.Label2)
        Me.GroupBox56.Controls.Add(Me.Label6)
        Me.GroupBox56.Controls.Add(Me.GroupBox6)
        Me.GroupBox56.Controls.Add(Me.Label18)
        Me.GroupBox56.Controls.Add(Me.Label17)
        Me.GroupBox56.Controls.Add(Me.Label46)
        Me.GroupBox56.Controls.Add(Me.Label16)
        Me.GroupBox56.Controls.Add(Me.Label47)
        Me.GroupBox56.Controls.Add(Me.Label10)
        Me.GroupBox56.Controls.Add(Me.Label56)
        Me.GroupBox56.Controls.Add(Me.GroupBox7)
        Me.GroupBox56.Controls.Add(Me.Label7)
        Me.GroupBox56.Controls.Add(Me.Label12)
        Me.GroupBox56.Controls.Add(Me.Label13)
        Me.GroupBox56.Controls.Add(Me.Label19)
        Me.GroupBox56.Location = New System.Drawing.Point(803, 232)
        Me.GroupBox56.Name = "GroupBox56"
        Me.GroupBox56.Size = New System.Drawing.Size(174, 433)
        Me.GroupBox56.TabIndex = 925
        Me.GroupBox56.TabStop = False
        '
        'Label75
        '
        Me.Label75.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label75.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label75.Location = New System.Drawing.Point(7, 41)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(60, 19)
        Me.Label75.TabIndex = 876
        Me.Label75.Text = "Front"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(102, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 19)
        Me.Label2.TabIndex = 877
        Me.Label2.Text = "Depth"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.LightSkyBlue
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(2, 12)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(171, 20)
        Me.Label6.TabIndex = 866
        Me.Label6.Text = "6. Lot Size"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.RadioButtonDORVANEX109)
        Me.GroupBox6.Controls.Add(Me.RadioButtonDORVANEX105)
        Me.GroupBox6.Controls.Add(Me.RadioButtonDORVANEX104)
        Me.GroupBox6.Controls.Add(Me.RadioButtonDORVANEX103)
        Me.GroupBox6.Controls.Add(Me.RadioButtonDORVANEX43)
        Me.GroupBox6.Controls.Add(Me.RadioButtonDORVANEX27)
        Me.GroupBox6.Controls.Add(Me.RadioButtonDORVANEX28)
        Me.GroupBox6.Controls.Add(Me.RadioButtonDORVANEX29)
        Me.GroupBox6.Controls.Add(Me.RadioButtonDORVANEX33)
        Me.GroupBox6.Controls.Add(Me.RadioButtonDORVANEX34)
        Me.GroupBox6.Controls.Add(Me.RadioButtonDORVANEX35)
        Me.GroupBox6.Location = New System.Drawing.Point(12, 55)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(32, 371)
        Me.GroupBox6.TabIndex = 875
        Me.GroupBox6.TabStop = False
        '
        'RadioButtonDORVANEX109
        '
        Me.RadioButtonDORVANEX109.AutoSize = True
        Me.RadioButtonDORVANEX109.BCGfield = "LOT_FRONT_RANGE_LK"
        Me.RadioButtonDORVANEX109.Location = New System.Drawing.Point(10, 348)
        Me.RadioButtonDORVANEX109.Name = "RadioButtonDORVANEX109"
        Me.RadioButtonDORVANEX109.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX109.TabIndex = 488
        Me.RadioButtonDORVANEX109.Tag = "11"
        Me.RadioButtonDORVANEX109.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX105
        '
        Me.RadioButtonDORVANEX105.AutoSize = True
        Me.RadioButtonDORVANEX105.BCGfield = "LOT_FRONT_RANGE_LK"
        Me.RadioButtonDORVANEX105.Location = New System.Drawing.Point(10, 314)
        Me.RadioButtonDORVANEX105.Name = "RadioButtonDORVANEX105"
        Me.RadioButtonDORVANEX105.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX105.TabIndex = 487
        Me.RadioButtonDORVANEX105.Tag = "10"
        Me.RadioButtonDORVANEX105.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX104
        '
        Me.RadioButtonDORVANEX104.AutoSize = True
        Me.RadioButtonDORVANEX104.BCGfield = "LOT_FRONT_RANGE_LK"
        Me.RadioButtonDORVANEX104.Location = New System.Drawing.Point(10, 283)
        Me.RadioButtonDORVANEX104.Name = "RadioButtonDORVANEX104"
        Me.RadioButtonDORVANEX104.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX104.TabIndex = 486
        Me.RadioButtonDORVANEX104.Tag = "9"
        Me.RadioButtonDORVANEX104.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX103
        '
        Me.RadioButtonDORVANEX103.AutoSize = True
        Me.RadioButtonDORVANEX103.BCGfield = "LOT_FRONT_RANGE_LK"
        Me.RadioButtonDORVANEX103.Location = New System.Drawing.Point(10, 247)
        Me.RadioButtonDORVANEX103.Name = "RadioButtonDORVANEX103"
        Me.RadioButtonDORVANEX103.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX103.TabIndex = 485
        Me.RadioButtonDORVANEX103.Tag = "8"
        Me.RadioButtonDORVANEX103.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX43
        '
        Me.RadioButtonDORVANEX43.AutoSize = True
        Me.RadioButtonDORVANEX43.BCGfield = "LOT_FRONT_RANGE_LK"
        Me.RadioButtonDORVANEX43.Location = New System.Drawing.Point(10, 213)
        Me.RadioButtonDORVANEX43.Name = "RadioButtonDORVANEX43"
        Me.RadioButtonDORVANEX43.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX43.TabIndex = 484
        Me.RadioButtonDORVANEX43.Tag = "7"
        Me.RadioButtonDORVANEX43.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX27
        '
        Me.RadioButtonDORVANEX27.AutoSize = True
        Me.RadioButtonDORVANEX27.BCGfield = "LOT_FRONT_RANGE_LK"
        Me.RadioButtonDORVANEX27.Location = New System.Drawing.Point(10, 181)
        Me.RadioButtonDORVANEX27.Name = "RadioButtonDORVANEX27"
        Me.RadioButtonDORVANEX27.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX27.TabIndex = 483
        Me.RadioButtonDORVANEX27.TabStop = True
        Me.RadioButtonDORVANEX27.Tag = "6"
        Me.RadioButtonDORVANEX27.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX28
        '
        Me.RadioButtonDORVANEX28.AutoSize = True
        Me.RadioButtonDORVANEX28.BCGfield = "LOT_FRONT_RANGE_LK"
        Me.RadioButtonDORVANEX28.Location = New System.Drawing.Point(10, 149)
        Me.RadioButtonDORVANEX28.Name = "RadioButtonDORVANEX28"
        Me.RadioButtonDORVANEX28.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX28.TabIndex = 482
        Me.RadioButtonDORVANEX28.TabStop = True
        Me.RadioButtonDORVANEX28.Tag = "5"
        Me.RadioButtonDORVANEX28.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX29
        '
        Me.RadioButtonDORVANEX29.AutoSize = True
        Me.RadioButtonDORVANEX29.BCGfield = "LOT_FRONT_RANGE_LK"
        Me.RadioButtonDORVANEX29.Location = New System.Drawing.Point(10, 117)
        Me.RadioButtonDORVANEX29.Name = "RadioButtonDORVANEX29"
        Me.RadioButtonDORVANEX29.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX29.TabIndex = 481
        Me.RadioButtonDORVANEX29.TabStop = True
        Me.RadioButtonDORVANEX29.Tag = "4"
        Me.RadioButtonDORVANEX29.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX33
        '
        Me.RadioButtonDORVANEX33.AutoSize = True
        Me.RadioButtonDORVANEX33.BCGfield = "LOT_FRONT_RANGE_LK"
        Me.RadioButtonDORVANEX33.Location = New System.Drawing.Point(10, 85)
        Me.RadioButtonDORVANEX33.Name = "RadioButtonDORVANEX33"
        Me.RadioButtonDORVANEX33.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX33.TabIndex = 480
        Me.RadioButtonDORVANEX33.TabStop = True
        Me.RadioButtonDORVANEX33.Tag = "3"
        Me.RadioButtonDORVANEX33.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX34
        '
        Me.RadioButtonDORVANEX34.AutoSize = True
        Me.RadioButtonDORVANEX34.BCGfield = "LOT_FRONT_RANGE_LK"
        Me.RadioButtonDORVANEX34.Location = New System.Drawing.Point(10, 53)
        Me.RadioButtonDORVANEX34.Name = "RadioButtonDORVANEX34"
        Me.RadioButtonDORVANEX34.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX34.TabIndex = 479
        Me.RadioButtonDORVANEX34.TabStop = True
        Me.RadioButtonDORVANEX34.Tag = "2"
        Me.RadioButtonDORVANEX34.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX35
        '
        Me.RadioButtonDORVANEX35.AutoSize = True
        Me.RadioButtonDORVANEX35.BCGfield = "LOT_FRONT_RANGE_LK"
        Me.RadioButtonDORVANEX35.Location = New System.Drawing.Point(10, 21)
        Me.RadioButtonDORVANEX35.Name = "RadioButtonDORVANEX35"
        Me.RadioButtonDORVANEX35.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX35.TabIndex = 478
        Me.RadioButtonDORVANEX35.TabStop = True
        Me.RadioButtonDORVANEX35.Tag = "1"
        Me.RadioButtonDORVANEX35.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label18.Location = New System.Drawing.Point(54, 166)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(63, 20)
        Me.Label18.TabIndex = 871
        Me.Label18.Text = "21-25M"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label17.Location = New System.Drawing.Point(54, 134)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(63, 20)
        Me.Label17.TabIndex = 870
        Me.Label17.Text = "16-20M"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label46
        '
        Me.Label46.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label46.Location = New System.Drawing.Point(54, 200)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(63, 20)
        Me.Label46.TabIndex = 872
        Me.Label46.Text = "26-30M"
        Me.Label46.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label16.Location = New System.Drawing.Point(54, 102)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(63, 20)
        Me.Label16.TabIndex = 869
        Me.Label16.Text = "11-15M"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label47
        '
        Me.Label47.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label47.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label47.Location = New System.Drawing.Point(54, 234)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(63, 20)
        Me.Label47.TabIndex = 873
        Me.Label47.Text = "31-40M"
        Me.Label47.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(57, 69)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(57, 20)
        Me.Label10.TabIndex = 868
        Me.Label10.Text = "< 10 M"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label56
        '
        Me.Label56.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label56.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label56.Location = New System.Drawing.Point(54, 266)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(63, 20)
        Me.Label56.TabIndex = 874
        Me.Label56.Text = "41-50M"
        Me.Label56.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.RadioButtonDORVANEX110)
        Me.GroupBox7.Controls.Add(Me.RadioButtonDORVANEX108)
        Me.GroupBox7.Controls.Add(Me.RadioButtonDORVANEX107)
        Me.GroupBox7.Controls.Add(Me.RadioButtonDORVANEX106)
        Me.GroupBox7.Controls.Add(Me.RadioButtonDORVANEX42)
        Me.GroupBox7.Controls.Add(Me.RadioButtonDORVANEX36)
        Me.GroupBox7.Controls.Add(Me.RadioButtonDORVANEX37)
        Me.GroupBox7.Controls.Add(Me.RadioButtonDORVANEX38)
        Me.GroupBox7.Controls.Add(Me.RadioButtonDORVANEX39)
        Me.GroupBox7.Controls.Add(Me.RadioButtonDORVANEX40)
        Me.GroupBox7.Controls.Add(Me.RadioButtonDORVANEX41)
        Me.GroupBox7.Location = New System.Drawing.Point(126, 56)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(32, 370)
        Me.GroupBox7.TabIndex = 867
        Me.GroupBox7.TabStop = False
        '
        'RadioButtonDORVANEX110
        '
        Me.RadioButtonDORVANEX110.AutoSize = True
        Me.RadioButtonDORVANEX110.BCGfield = "LOT_DEPTH_RANGE_LK"
        Me.RadioButtonDORVANEX110.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadioButtonDORVANEX110.Location = New System.Drawing.Point(8, 347)
        Me.RadioButtonDORVANEX110.Name = "RadioButtonDORVANEX110"
        Me.RadioButtonDORVANEX110.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX110.TabIndex = 488
        Me.RadioButtonDORVANEX110.TabStop = True
        Me.RadioButtonDORVANEX110.Tag = "11"
        Me.RadioButtonDORVANEX110.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX108
        '
        Me.RadioButtonDORVANEX108.AutoSize = True
        Me.RadioButtonDORVANEX108.BCGfield = "LOT_DEPTH_RANGE_LK"
        Me.RadioButtonDORVANEX108.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadioButtonDORVANEX108.Location = New System.Drawing.Point(8, 314)
        Me.RadioButtonDORVANEX108.Name = "RadioButtonDORVANEX108"
        Me.RadioButtonDORVANEX108.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX108.TabIndex = 487
        Me.RadioButtonDORVANEX108.TabStop = True
        Me.RadioButtonDORVANEX108.Tag = "10"
        Me.RadioButtonDORVANEX108.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX107
        '
        Me.RadioButtonDORVANEX107.AutoSize = True
        Me.RadioButtonDORVANEX107.BCGfield = "LOT_DEPTH_RANGE_LK"
        Me.RadioButtonDORVANEX107.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadioButtonDORVANEX107.Location = New System.Drawing.Point(8, 281)
        Me.RadioButtonDORVANEX107.Name = "RadioButtonDORVANEX107"
        Me.RadioButtonDORVANEX107.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX107.TabIndex = 486
        Me.RadioButtonDORVANEX107.TabStop = True
        Me.RadioButtonDORVANEX107.Tag = "9"
        Me.RadioButtonDORVANEX107.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX106
        '
        Me.RadioButtonDORVANEX106.AutoSize = True
        Me.RadioButtonDORVANEX106.BCGfield = "LOT_DEPTH_RANGE_LK"
        Me.RadioButtonDORVANEX106.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadioButtonDORVANEX106.Location = New System.Drawing.Point(8, 248)
        Me.RadioButtonDORVANEX106.Name = "RadioButtonDORVANEX106"
        Me.RadioButtonDORVANEX106.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX106.TabIndex = 485
        Me.RadioButtonDORVANEX106.TabStop = True
        Me.RadioButtonDORVANEX106.Tag = "8"
        Me.RadioButtonDORVANEX106.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX42
        '
        Me.RadioButtonDORVANEX42.AutoSize = True
        Me.RadioButtonDORVANEX42.BCGfield = "LOT_DEPTH_RANGE_LK"
        Me.RadioButtonDORVANEX42.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadioButtonDORVANEX42.Location = New System.Drawing.Point(8, 215)
        Me.RadioButtonDORVANEX42.Name = "RadioButtonDORVANEX42"
        Me.RadioButtonDORVANEX42.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX42.TabIndex = 484
        Me.RadioButtonDORVANEX42.TabStop = True
        Me.RadioButtonDORVANEX42.Tag = "7"
        Me.RadioButtonDORVANEX42.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX36
        '
        Me.RadioButtonDORVANEX36.AutoSize = True
        Me.RadioButtonDORVANEX36.BCGfield = "LOT_DEPTH_RANGE_LK"
        Me.RadioButtonDORVANEX36.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadioButtonDORVANEX36.Location = New System.Drawing.Point(8, 182)
        Me.RadioButtonDORVANEX36.Name = "RadioButtonDORVANEX36"
        Me.RadioButtonDORVANEX36.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX36.TabIndex = 483
        Me.RadioButtonDORVANEX36.TabStop = True
        Me.RadioButtonDORVANEX36.Tag = "6"
        Me.RadioButtonDORVANEX36.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX37
        '
        Me.RadioButtonDORVANEX37.AutoSize = True
        Me.RadioButtonDORVANEX37.BCGfield = "LOT_DEPTH_RANGE_LK"
        Me.RadioButtonDORVANEX37.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadioButtonDORVANEX37.Location = New System.Drawing.Point(8, 149)
        Me.RadioButtonDORVANEX37.Name = "RadioButtonDORVANEX37"
        Me.RadioButtonDORVANEX37.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX37.TabIndex = 482
        Me.RadioButtonDORVANEX37.TabStop = True
        Me.RadioButtonDORVANEX37.Tag = "5"
        Me.RadioButtonDORVANEX37.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX38
        '
        Me.RadioButtonDORVANEX38.AutoSize = True
        Me.RadioButtonDORVANEX38.BCGfield = "LOT_DEPTH_RANGE_LK"
        Me.RadioButtonDORVANEX38.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadioButtonDORVANEX38.Location = New System.Drawing.Point(8, 116)
        Me.RadioButtonDORVANEX38.Name = "RadioButtonDORVANEX38"
        Me.RadioButtonDORVANEX38.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX38.TabIndex = 481
        Me.RadioButtonDORVANEX38.TabStop = True
        Me.RadioButtonDORVANEX38.Tag = "4"
        Me.RadioButtonDORVANEX38.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX39
        '
        Me.RadioButtonDORVANEX39.AutoSize = True
        Me.RadioButtonDORVANEX39.BCGfield = "LOT_DEPTH_RANGE_LK"
        Me.RadioButtonDORVANEX39.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadioButtonDORVANEX39.Location = New System.Drawing.Point(8, 83)
        Me.RadioButtonDORVANEX39.Name = "RadioButtonDORVANEX39"
        Me.RadioButtonDORVANEX39.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX39.TabIndex = 480
        Me.RadioButtonDORVANEX39.TabStop = True
        Me.RadioButtonDORVANEX39.Tag = "3"
        Me.RadioButtonDORVANEX39.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX40
        '
        Me.RadioButtonDORVANEX40.AutoSize = True
        Me.RadioButtonDORVANEX40.BCGfield = "LOT_DEPTH_RANGE_LK"
        Me.RadioButtonDORVANEX40.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadioButtonDORVANEX40.Location = New System.Drawing.Point(8, 50)
        Me.RadioButtonDORVANEX40.Name = "RadioButtonDORVANEX40"
        Me.RadioButtonDORVANEX40.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX40.TabIndex = 479
        Me.RadioButtonDORVANEX40.TabStop = True
        Me.RadioButtonDORVANEX40.Tag = "2"
        Me.RadioButtonDORVANEX40.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX41
        '
        Me.RadioButtonDORVANEX41.AutoSize = True
        Me.RadioButtonDORVANEX41.BCGfield = "LOT_DEPTH_RANGE_LK"
        Me.RadioButtonDORVANEX41.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadioButtonDORVANEX41.Location = New System.Drawing.Point(8, 17)
        Me.RadioButtonDORVANEX41.Name = "RadioButtonDORVANEX41"
        Me.RadioButtonDORVANEX41.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX41.TabIndex = 478
        Me.RadioButtonDORVANEX41.TabStop = True
        Me.RadioButtonDORVANEX41.Tag = "1"
        Me.RadioButtonDORVANEX41.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(54, 300)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(63, 20)
        Me.Label7.TabIndex = 878
        Me.Label7.Text = "51-75M"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(49, 333)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(72, 20)
        Me.Label12.TabIndex = 879
        Me.Label12.Text = "76-100M"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(45, 367)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(81, 20)
        Me.Label13.TabIndex = 880
        Me.Label13.Text = "101-150M"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label19.Location = New System.Drawing.Point(57, 399)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(58, 20)
        Me.Label19.TabIndex = 881
        Me.Label19.Text = ">150M"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'TextBox3
        '
        Me.TextBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox3.Location = New System.Drawing.Point(345, 96)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(239, 29)
        Me.TextBox3.TabIndex = 922
        Me.TextBox3.Tag = "NEW_ADDRESS_KANA_3"
        '
        'TextBox4
        '
        Me.TextBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox4.Location = New System.Drawing.Point(111, 95)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(228, 29)
        Me.TextBox4.TabIndex = 921
        Me.TextBox4.Tag = "NEW_ADDRESS_KANA_2"
        '
        'Label166
        '
        Me.Label166.AutoSize = True
        Me.Label166.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label166.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label166.Location = New System.Drawing.Point(9, 103)
        Me.Label166.Name = "Label166"
        Me.Label166.Size = New System.Drawing.Size(100, 18)
        Me.Label166.TabIndex = 920
        Me.Label166.Text = "Address Kana"
        '
        'TextBox1
        '
        Me.TextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(345, 64)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(239, 29)
        Me.TextBox1.TabIndex = 919
        Me.TextBox1.Tag = "NEW_ADDRESS_3"
        '
        'GroupBox23
        '
        Me.GroupBox23.Controls.Add(Me.RadioButtonDORVANEX6)
        Me.GroupBox23.Controls.Add(Me.RadioButtonDORVANEX10)
        Me.GroupBox23.Controls.Add(Me.Label39)
        Me.GroupBox23.Controls.Add(Me.RadioButtonDORVANEX1)
        Me.GroupBox23.Controls.Add(Me.RadioButtonDORVANEX5)
        Me.GroupBox23.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox23.Location = New System.Drawing.Point(236, 549)
        Me.GroupBox23.Name = "GroupBox23"
        Me.GroupBox23.Size = New System.Drawing.Size(423, 100)
        Me.GroupBox23.TabIndex = 844
        Me.GroupBox23.TabStop = False
        '
        'RadioButtonDORVANEX6
        '
        Me.RadioButtonDORVANEX6.AutoSize = True
        Me.RadioButtonDORVANEX6.BCGfield = "CURB_PARKING_RATE"
        Me.RadioButtonDORVANEX6.Location = New System.Drawing.Point(238, 38)
        Me.RadioButtonDORVANEX6.Name = "RadioButtonDORVANEX6"
        Me.RadioButtonDORVANEX6.Size = New System.Drawing.Size(159, 24)
        Me.RadioButtonDORVANEX6.TabIndex = 484
        Me.RadioButtonDORVANEX6.TabStop = True
        Me.RadioButtonDORVANEX6.Tag = "2"
        Me.RadioButtonDORVANEX6.Text = "TURN SIDEWALK"
        Me.RadioButtonDORVANEX6.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX10
        '
        Me.RadioButtonDORVANEX10.AutoSize = True
        Me.RadioButtonDORVANEX10.BCGfield = "CURB_PARKING_RATE"
        Me.RadioButtonDORVANEX10.Location = New System.Drawing.Point(238, 68)
        Me.RadioButtonDORVANEX10.Name = "RadioButtonDORVANEX10"
        Me.RadioButtonDORVANEX10.Size = New System.Drawing.Size(107, 24)
        Me.RadioButtonDORVANEX10.TabIndex = 483
        Me.RadioButtonDORVANEX10.TabStop = True
        Me.RadioButtonDORVANEX10.Tag = "3"
        Me.RadioButtonDORVANEX10.Text = "POSSIBLE"
        Me.RadioButtonDORVANEX10.UseVisualStyleBackColor = True
        '
        'Label39
        '
        Me.Label39.BackColor = System.Drawing.Color.SkyBlue
        Me.Label39.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label39.Location = New System.Drawing.Point(3, 13)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(419, 20)
        Me.Label39.TabIndex = 482
        Me.Label39.Text = "12. Parking Convenience"
        '
        'RadioButtonDORVANEX1
        '
        Me.RadioButtonDORVANEX1.AutoSize = True
        Me.RadioButtonDORVANEX1.BCGfield = "CURB_PARKING_RATE"
        Me.RadioButtonDORVANEX1.Location = New System.Drawing.Point(8, 38)
        Me.RadioButtonDORVANEX1.Name = "RadioButtonDORVANEX1"
        Me.RadioButtonDORVANEX1.Size = New System.Drawing.Size(195, 24)
        Me.RadioButtonDORVANEX1.TabIndex = 481
        Me.RadioButtonDORVANEX1.TabStop = True
        Me.RadioButtonDORVANEX1.Tag = "0"
        Me.RadioButtonDORVANEX1.Text = "NO PARKING SPACES"
        Me.RadioButtonDORVANEX1.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX5
        '
        Me.RadioButtonDORVANEX5.AutoSize = True
        Me.RadioButtonDORVANEX5.BCGfield = "CURB_PARKING_RATE"
        Me.RadioButtonDORVANEX5.Location = New System.Drawing.Point(8, 69)
        Me.RadioButtonDORVANEX5.Name = "RadioButtonDORVANEX5"
        Me.RadioButtonDORVANEX5.Size = New System.Drawing.Size(202, 24)
        Me.RadioButtonDORVANEX5.TabIndex = 479
        Me.RadioButtonDORVANEX5.TabStop = True
        Me.RadioButtonDORVANEX5.Tag = "1"
        Me.RadioButtonDORVANEX5.Text = "TURNING IMPOSSIBLE"
        Me.RadioButtonDORVANEX5.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label69)
        Me.GroupBox1.Controls.Add(Me.Label136)
        Me.GroupBox1.Controls.Add(Me.Label135)
        Me.GroupBox1.Controls.Add(Me.TextBox42)
        Me.GroupBox1.Controls.Add(Me.TextBox43)
        Me.GroupBox1.Controls.Add(Me.Label54)
        Me.GroupBox1.Controls.Add(Me.Label76)
        Me.GroupBox1.Location = New System.Drawing.Point(9, 550)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(220, 143)
        Me.GroupBox1.TabIndex = 912
        Me.GroupBox1.TabStop = False
        '
        'Label69
        '
        Me.Label69.BackColor = System.Drawing.Color.LightSkyBlue
        Me.Label69.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label69.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label69.Location = New System.Drawing.Point(2, 12)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(218, 20)
        Me.Label69.TabIndex = 913
        Me.Label69.Text = "Parking Information"
        '
        'Label136
        '
        Me.Label136.AutoSize = True
        Me.Label136.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label136.Location = New System.Drawing.Point(14, 110)
        Me.Label136.Name = "Label136"
        Me.Label136.Size = New System.Drawing.Size(63, 20)
        Me.Label136.TabIndex = 209
        Me.Label136.Text = "Spaces"
        '
        'Label135
        '
        Me.Label135.AutoSize = True
        Me.Label135.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label135.Location = New System.Drawing.Point(13, 60)
        Me.Label135.Name = "Label135"
        Me.Label135.Size = New System.Drawing.Size(80, 20)
        Me.Label135.TabIndex = 208
        Me.Label135.Text = "to Parking"
        '
        'TextBox42
        '
        Me.TextBox42.BackColor = System.Drawing.Color.White
        Me.TextBox42.Location = New System.Drawing.Point(144, 99)
        Me.TextBox42.Name = "TextBox42"
        Me.TextBox42.Size = New System.Drawing.Size(45, 26)
        Me.TextBox42.TabIndex = 35
        Me.TextBox42.Tag = "#DEDICATED_PARKING_CNT"
        Me.TextBox42.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox43
        '
        Me.TextBox43.BackColor = System.Drawing.Color.White
        Me.TextBox43.Location = New System.Drawing.Point(146, 51)
        Me.TextBox43.Name = "TextBox43"
        Me.TextBox43.Size = New System.Drawing.Size(43, 26)
        Me.TextBox43.TabIndex = 34
        Me.TextBox43.Tag = "#PARKING_ENTRANCES_CNT"
        Me.TextBox43.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label54.Location = New System.Drawing.Point(13, 92)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(130, 20)
        Me.Label54.TabIndex = 196
        Me.Label54.Text = "10. No of Parking"
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label76.Location = New System.Drawing.Point(13, 42)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(127, 20)
        Me.Label76.TabIndex = 195
        Me.Label76.Text = "9. No. Entrances"
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.GroupBox25)
        Me.GroupBox9.Controls.Add(Me.CheckBox5)
        Me.GroupBox9.Controls.Add(Me.CheckBox4)
        Me.GroupBox9.Controls.Add(Me.CheckBox3)
        Me.GroupBox9.Controls.Add(Me.CheckBox2)
        Me.GroupBox9.Controls.Add(Me.CheckBox1)
        Me.GroupBox9.Controls.Add(Me.Label41)
        Me.GroupBox9.Location = New System.Drawing.Point(7, 432)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(292, 119)
        Me.GroupBox9.TabIndex = 910
        Me.GroupBox9.TabStop = False
        '
        'GroupBox25
        '
        Me.GroupBox25.Location = New System.Drawing.Point(290, 8)
        Me.GroupBox25.Name = "GroupBox25"
        Me.GroupBox25.Size = New System.Drawing.Size(292, 119)
        Me.GroupBox25.TabIndex = 911
        Me.GroupBox25.TabStop = False
        '
        'CheckBox5
        '
        Me.CheckBox5.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox5.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CheckBox5.Location = New System.Drawing.Point(150, 90)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(126, 24)
        Me.CheckBox5.TabIndex = 30
        Me.CheckBox5.Tag = "LOCATION_RESIDENTIAL"
        Me.CheckBox5.Text = "Residential"
        Me.CheckBox5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox5.UseVisualStyleBackColor = False
        '
        'CheckBox4
        '
        Me.CheckBox4.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox4.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CheckBox4.Location = New System.Drawing.Point(5, 90)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(136, 24)
        Me.CheckBox4.TabIndex = 29
        Me.CheckBox4.Tag = "LOCATION_SHOPPING"
        Me.CheckBox4.Text = "Shopping"
        Me.CheckBox4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox4.UseVisualStyleBackColor = False
        '
        'CheckBox3
        '
        Me.CheckBox3.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox3.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CheckBox3.Location = New System.Drawing.Point(150, 54)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(126, 24)
        Me.CheckBox3.TabIndex = 28
        Me.CheckBox3.Tag = "LOCATION_CORNER"
        Me.CheckBox3.Text = "Corner"
        Me.CheckBox3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox3.UseVisualStyleBackColor = False
        '
        'CheckBox2
        '
        Me.CheckBox2.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox2.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CheckBox2.Location = New System.Drawing.Point(150, 19)
        Me.CheckBox2.Name = "CheckBox2"

    End Sub
End Class
