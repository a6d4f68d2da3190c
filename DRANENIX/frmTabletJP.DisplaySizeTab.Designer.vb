Partial Class frmTabletJP
    Inherits System.Windows.Forms.Form

    'NOTA: El Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart6()
        '
        'RadioButtonDORVANEX198
        '
        Me.RadioButtonDORVANEX198.Location = New System.Drawing.Point(5, 103)
        Me.RadioButtonDORVANEX198.Name = "RadioButtonDORVANEX198"
        Me.RadioButtonDORVANEX198.Size = New System.Drawing.Size(119, 24)
        Me.RadioButtonDORVANEX198.TabIndex = 480
        Me.RadioButtonDORVANEX198.TabStop = True
        Me.RadioButtonDORVANEX198.Tag = "3"
        Me.RadioButtonDORVANEX198.Text = "3 SHELVES"
        Me.RadioButtonDORVANEX198.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX199
        '
        Me.RadioButtonDORVANEX199.AutoSize = True
        Me.RadioButtonDORVANEX199.BCGfield = "GONDOLA_SIZE_DELI"
        Me.RadioButtonDORVANEX199.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX199.Location = New System.Drawing.Point(5, 73)
        Me.RadioButtonDORVANEX199.Name = "RadioButtonDORVANEX199"
        Me.RadioButtonDORVANEX199.Size = New System.Drawing.Size(197, 24)
        Me.RadioButtonDORVANEX199.TabIndex = 479
        Me.RadioButtonDORVANEX199.TabStop = True
        Me.RadioButtonDORVANEX199.Tag = "2"
        Me.RadioButtonDORVANEX199.Text = "1 OR LESS SHELVES"
        Me.RadioButtonDORVANEX199.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX200
        '
        Me.RadioButtonDORVANEX200.AutoSize = True
        Me.RadioButtonDORVANEX200.BCGfield = "GONDOLA_SIZE_DELI"
        Me.RadioButtonDORVANEX200.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX200.Location = New System.Drawing.Point(5, 43)
        Me.RadioButtonDORVANEX200.Name = "RadioButtonDORVANEX200"
        Me.RadioButtonDORVANEX200.Size = New System.Drawing.Size(147, 24)
        Me.RadioButtonDORVANEX200.TabIndex = 478
        Me.RadioButtonDORVANEX200.TabStop = True
        Me.RadioButtonDORVANEX200.Tag = "1"
        Me.RadioButtonDORVANEX200.Text = "NOT OFFERED"
        Me.RadioButtonDORVANEX200.UseVisualStyleBackColor = True
        '
        'GroupBox41
        '
        Me.GroupBox41.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBox41.Controls.Add(Me.Label142)
        Me.GroupBox41.Controls.Add(Me.RadioButtonDORVANEX182)
        Me.GroupBox41.Controls.Add(Me.RadioButtonDORVANEX183)
        Me.GroupBox41.Controls.Add(Me.RadioButtonDORVANEX184)
        Me.GroupBox41.Controls.Add(Me.RadioButtonDORVANEX185)
        Me.GroupBox41.Controls.Add(Me.RadioButtonDORVANEX186)
        Me.GroupBox41.Controls.Add(Me.RadioButtonDORVANEX187)
        Me.GroupBox41.Controls.Add(Me.RadioButtonDORVANEX188)
        Me.GroupBox41.Controls.Add(Me.RadioButtonDORVANEX189)
        Me.GroupBox41.Controls.Add(Me.RadioButtonDORVANEX190)
        Me.GroupBox41.Controls.Add(Me.RadioButtonDORVANEX191)
        Me.GroupBox41.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox41.ForeColor = System.Drawing.Color.Black
        Me.GroupBox41.Location = New System.Drawing.Point(430, 28)
        Me.GroupBox41.Name = "GroupBox41"
        Me.GroupBox41.Size = New System.Drawing.Size(212, 377)
        Me.GroupBox41.TabIndex = 711
        Me.GroupBox41.TabStop = False
        '
        'Label142
        '
        Me.Label142.BackColor = System.Drawing.Color.LightSkyBlue
        Me.Label142.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label142.ForeColor = System.Drawing.Color.Black
        Me.Label142.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label142.Location = New System.Drawing.Point(2, 15)
        Me.Label142.Name = "Label142"
        Me.Label142.Size = New System.Drawing.Size(210, 24)
        Me.Label142.TabIndex = 491
        Me.Label142.Text = "Dairy Products"
        '
        'RadioButtonDORVANEX182
        '
        Me.RadioButtonDORVANEX182.AutoSize = True
        Me.RadioButtonDORVANEX182.BCGfield = "GONDOLA_SIZE_DAIRY"
        Me.RadioButtonDORVANEX182.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX182.Location = New System.Drawing.Point(6, 313)
        Me.RadioButtonDORVANEX182.Name = "RadioButtonDORVANEX182"
        Me.RadioButtonDORVANEX182.Size = New System.Drawing.Size(130, 24)
        Me.RadioButtonDORVANEX182.TabIndex = 489
        Me.RadioButtonDORVANEX182.TabStop = True
        Me.RadioButtonDORVANEX182.Tag = "10"
        Me.RadioButtonDORVANEX182.Text = "11 OR MORE"
        Me.RadioButtonDORVANEX182.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX183
        '
        Me.RadioButtonDORVANEX183.AutoSize = True
        Me.RadioButtonDORVANEX183.BCGfield = "GONDOLA_SIZE_DAIRY"
        Me.RadioButtonDORVANEX183.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX183.Location = New System.Drawing.Point(6, 283)
        Me.RadioButtonDORVANEX183.Name = "RadioButtonDORVANEX183"
        Me.RadioButtonDORVANEX183.Size = New System.Drawing.Size(137, 24)
        Me.RadioButtonDORVANEX183.TabIndex = 488
        Me.RadioButtonDORVANEX183.TabStop = True
        Me.RadioButtonDORVANEX183.Tag = "9"
        Me.RadioButtonDORVANEX183.Text = "5 GONDOLAS"
        Me.RadioButtonDORVANEX183.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX184
        '
        Me.RadioButtonDORVANEX184.AutoSize = True
        Me.RadioButtonDORVANEX184.BCGfield = "GONDOLA_SIZE_DAIRY"
        Me.RadioButtonDORVANEX184.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX184.Location = New System.Drawing.Point(6, 253)
        Me.RadioButtonDORVANEX184.Name = "RadioButtonDORVANEX184"
        Me.RadioButtonDORVANEX184.Size = New System.Drawing.Size(137, 24)
        Me.RadioButtonDORVANEX184.TabIndex = 487
        Me.RadioButtonDORVANEX184.TabStop = True
        Me.RadioButtonDORVANEX184.Tag = "8"
        Me.RadioButtonDORVANEX184.Text = "4 GONDOLAS"
        Me.RadioButtonDORVANEX184.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX185
        '
        Me.RadioButtonDORVANEX185.AutoSize = True
        Me.RadioButtonDORVANEX185.BCGfield = "GONDOLA_SIZE_DAIRY"
        Me.RadioButtonDORVANEX185.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX185.Location = New System.Drawing.Point(6, 223)
        Me.RadioButtonDORVANEX185.Name = "RadioButtonDORVANEX185"
        Me.RadioButtonDORVANEX185.Size = New System.Drawing.Size(137, 24)
        Me.RadioButtonDORVANEX185.TabIndex = 484
        Me.RadioButtonDORVANEX185.TabStop = True
        Me.RadioButtonDORVANEX185.Tag = "7"
        Me.RadioButtonDORVANEX185.Text = "3 GONDOLAS"
        Me.RadioButtonDORVANEX185.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX186
        '
        Me.RadioButtonDORVANEX186.AutoSize = True
        Me.RadioButtonDORVANEX186.BCGfield = "GONDOLA_SIZE_DAIRY"
        Me.RadioButtonDORVANEX186.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX186.Location = New System.Drawing.Point(6, 193)
        Me.RadioButtonDORVANEX186.Name = "RadioButtonDORVANEX186"
        Me.RadioButtonDORVANEX186.Size = New System.Drawing.Size(137, 24)
        Me.RadioButtonDORVANEX186.TabIndex = 483
        Me.RadioButtonDORVANEX186.TabStop = True
        Me.RadioButtonDORVANEX186.Tag = "6"
        Me.RadioButtonDORVANEX186.Text = "2 GONDOLAS"
        Me.RadioButtonDORVANEX186.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX187
        '
        Me.RadioButtonDORVANEX187.AutoSize = True
        Me.RadioButtonDORVANEX187.BCGfield = "GONDOLA_SIZE_DAIRY"
        Me.RadioButtonDORVANEX187.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX187.Location = New System.Drawing.Point(6, 163)
        Me.RadioButtonDORVANEX187.Name = "RadioButtonDORVANEX187"
        Me.RadioButtonDORVANEX187.Size = New System.Drawing.Size(126, 24)
        Me.RadioButtonDORVANEX187.TabIndex = 482
        Me.RadioButtonDORVANEX187.TabStop = True
        Me.RadioButtonDORVANEX187.Tag = "5"
        Me.RadioButtonDORVANEX187.Text = "1 GONDOLA"
        Me.RadioButtonDORVANEX187.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX188
        '
        Me.RadioButtonDORVANEX188.AutoSize = True
        Me.RadioButtonDORVANEX188.BCGfield = "GONDOLA_SIZE_DAIRY"
        Me.RadioButtonDORVANEX188.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX188.Location = New System.Drawing.Point(6, 133)
        Me.RadioButtonDORVANEX188.Name = "RadioButtonDORVANEX188"
        Me.RadioButtonDORVANEX188.Size = New System.Drawing.Size(119, 24)
        Me.RadioButtonDORVANEX188.TabIndex = 481
        Me.RadioButtonDORVANEX188.TabStop = True
        Me.RadioButtonDORVANEX188.Tag = "4"
        Me.RadioButtonDORVANEX188.Text = "3 SHELVES"
        Me.RadioButtonDORVANEX188.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX189
        '
        Me.RadioButtonDORVANEX189.AutoSize = True
        Me.RadioButtonDORVANEX189.BCGfield = "GONDOLA_SIZE_DAIRY"
        Me.RadioButtonDORVANEX189.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX189.Location = New System.Drawing.Point(6, 103)
        Me.RadioButtonDORVANEX189.Name = "RadioButtonDORVANEX189"
        Me.RadioButtonDORVANEX189.Size = New System.Drawing.Size(119, 24)
        Me.RadioButtonDORVANEX189.TabIndex = 480
        Me.RadioButtonDORVANEX189.TabStop = True
        Me.RadioButtonDORVANEX189.Tag = "3"
        Me.RadioButtonDORVANEX189.Text = "2 SHELVES"
        Me.RadioButtonDORVANEX189.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX190
        '
        Me.RadioButtonDORVANEX190.AutoSize = True
        Me.RadioButtonDORVANEX190.BCGfield = "GONDOLA_SIZE_DAIRY"
        Me.RadioButtonDORVANEX190.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX190.Location = New System.Drawing.Point(6, 73)
        Me.RadioButtonDORVANEX190.Name = "RadioButtonDORVANEX190"
        Me.RadioButtonDORVANEX190.Size = New System.Drawing.Size(197, 24)
        Me.RadioButtonDORVANEX190.TabIndex = 479
        Me.RadioButtonDORVANEX190.TabStop = True
        Me.RadioButtonDORVANEX190.Tag = "2"
        Me.RadioButtonDORVANEX190.Text = "1 OR LESS SHELVES"
        Me.RadioButtonDORVANEX190.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX191
        '
        Me.RadioButtonDORVANEX191.AutoSize = True
        Me.RadioButtonDORVANEX191.BCGfield = "GONDOLA_SIZE_DAIRY"
        Me.RadioButtonDORVANEX191.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX191.Location = New System.Drawing.Point(6, 43)
        Me.RadioButtonDORVANEX191.Name = "RadioButtonDORVANEX191"
        Me.RadioButtonDORVANEX191.Size = New System.Drawing.Size(147, 24)
        Me.RadioButtonDORVANEX191.TabIndex = 478
        Me.RadioButtonDORVANEX191.TabStop = True
        Me.RadioButtonDORVANEX191.Tag = "1"
        Me.RadioButtonDORVANEX191.Text = "NOT OFFERED"
        Me.RadioButtonDORVANEX191.UseVisualStyleBackColor = True
        '
        'GroupBox35
        '
        Me.GroupBox35.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBox35.Controls.Add(Me.RadioButtonDORVANEX84)
        Me.GroupBox35.Controls.Add(Me.RadioButtonDORVANEX92)
        Me.GroupBox35.Controls.Add(Me.RadioButtonDORVANEX93)
        Me.GroupBox35.Controls.Add(Me.RadioButtonDORVANEX94)
        Me.GroupBox35.Controls.Add(Me.Label147)
        Me.GroupBox35.Controls.Add(Me.RadioButtonDORVANEX85)
        Me.GroupBox35.Controls.Add(Me.RadioButtonDORVANEX86)
        Me.GroupBox35.Controls.Add(Me.RadioButtonDORVANEX87)
        Me.GroupBox35.Controls.Add(Me.RadioButtonDORVANEX88)
        Me.GroupBox35.Controls.Add(Me.RadioButtonDORVANEX89)
        Me.GroupBox35.Controls.Add(Me.RadioButtonDORVANEX91)
        Me.GroupBox35.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox35.ForeColor = System.Drawing.Color.Black
        Me.GroupBox35.Location = New System.Drawing.Point(3, 27)
        Me.GroupBox35.Name = "GroupBox35"
        Me.GroupBox35.Size = New System.Drawing.Size(210, 377)
        Me.GroupBox35.TabIndex = 705
        Me.GroupBox35.TabStop = False
        '
        'RadioButtonDORVANEX84
        '
        Me.RadioButtonDORVANEX84.AutoSize = True
        Me.RadioButtonDORVANEX84.BCGfield = "GONDOLA_SIZE_ROOM_TEMP_LIQUORS"
        Me.RadioButtonDORVANEX84.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX84.Location = New System.Drawing.Point(3, 312)
        Me.RadioButtonDORVANEX84.Name = "RadioButtonDORVANEX84"
        Me.RadioButtonDORVANEX84.Size = New System.Drawing.Size(130, 24)
        Me.RadioButtonDORVANEX84.TabIndex = 490
        Me.RadioButtonDORVANEX84.TabStop = True
        Me.RadioButtonDORVANEX84.Tag = "11"
        Me.RadioButtonDORVANEX84.Text = "31 OR MORE"
        Me.RadioButtonDORVANEX84.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX92
        '
        Me.RadioButtonDORVANEX92.AutoSize = True
        Me.RadioButtonDORVANEX92.BCGfield = "GONDOLA_SIZE_ROOM_TEMP_LIQUORS"
        Me.RadioButtonDORVANEX92.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX92.Location = New System.Drawing.Point(3, 283)
        Me.RadioButtonDORVANEX92.Name = "RadioButtonDORVANEX92"
        Me.RadioButtonDORVANEX92.Size = New System.Drawing.Size(170, 24)
        Me.RadioButtonDORVANEX92.TabIndex = 489
        Me.RadioButtonDORVANEX92.TabStop = True
        Me.RadioButtonDORVANEX92.Tag = "10"
        Me.RadioButtonDORVANEX92.Text = "21-30 GONDOLAS"
        Me.RadioButtonDORVANEX92.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX93
        '
        Me.RadioButtonDORVANEX93.AutoSize = True
        Me.RadioButtonDORVANEX93.BCGfield = "GONDOLA_SIZE_ROOM_TEMP_LIQUORS"
        Me.RadioButtonDORVANEX93.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX93.Location = New System.Drawing.Point(3, 253)
        Me.RadioButtonDORVANEX93.Name = "RadioButtonDORVANEX93"
        Me.RadioButtonDORVANEX93.Size = New System.Drawing.Size(170, 24)
        Me.RadioButtonDORVANEX93.TabIndex = 488
        Me.RadioButtonDORVANEX93.TabStop = True
        Me.RadioButtonDORVANEX93.Tag = "9"
        Me.RadioButtonDORVANEX93.Text = "11-20 GONDOLAS"
        Me.RadioButtonDORVANEX93.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX94
        '
        Me.RadioButtonDORVANEX94.AutoSize = True
        Me.RadioButtonDORVANEX94.BCGfield = "GONDOLA_SIZE_ROOM_TEMP_LIQUORS"
        Me.RadioButtonDORVANEX94.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX94.Location = New System.Drawing.Point(3, 223)
        Me.RadioButtonDORVANEX94.Name = "RadioButtonDORVANEX94"
        Me.RadioButtonDORVANEX94.Size = New System.Drawing.Size(161, 24)
        Me.RadioButtonDORVANEX94.TabIndex = 487
        Me.RadioButtonDORVANEX94.TabStop = True
        Me.RadioButtonDORVANEX94.Tag = "8"
        Me.RadioButtonDORVANEX94.Text = "6-10 GONDOLAS"
        Me.RadioButtonDORVANEX94.UseVisualStyleBackColor = True
        '
        'Label147
        '
        Me.Label147.BackColor = System.Drawing.Color.LightSkyBlue
        Me.Label147.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label147.ForeColor = System.Drawing.Color.Black
        Me.Label147.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label147.Location = New System.Drawing.Point(-1, 15)
        Me.Label147.Name = "Label147"
        Me.Label147.Size = New System.Drawing.Size(210, 24)
        Me.Label147.TabIndex = 486
        Me.Label147.Text = "Room Temp Liquors"
        '
        'RadioButtonDORVANEX85
        '
        Me.RadioButtonDORVANEX85.AutoSize = True
        Me.RadioButtonDORVANEX85.BCGfield = "GONDOLA_SIZE_ROOM_TEMP_LIQUORS"
        Me.RadioButtonDORVANEX85.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX85.Location = New System.Drawing.Point(3, 193)
        Me.RadioButtonDORVANEX85.Name = "RadioButtonDORVANEX85"
        Me.RadioButtonDORVANEX85.Size = New System.Drawing.Size(137, 24)
        Me.RadioButtonDORVANEX85.TabIndex = 484
        Me.RadioButtonDORVANEX85.TabStop = True
        Me.RadioButtonDORVANEX85.Tag = "7"
        Me.RadioButtonDORVANEX85.Text = "5 GONDOLAS"
        Me.RadioButtonDORVANEX85.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX86
        '
        Me.RadioButtonDORVANEX86.AutoSize = True
        Me.RadioButtonDORVANEX86.BCGfield = "GONDOLA_SIZE_ROOM_TEMP_LIQUORS"
        Me.RadioButtonDORVANEX86.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX86.Location = New System.Drawing.Point(3, 163)
        Me.RadioButtonDORVANEX86.Name = "RadioButtonDORVANEX86"
        Me.RadioButtonDORVANEX86.Size = New System.Drawing.Size(137, 24)
        Me.RadioButtonDORVANEX86.TabIndex = 483
        Me.RadioButtonDORVANEX86.TabStop = True
        Me.RadioButtonDORVANEX86.Tag = "6"
        Me.RadioButtonDORVANEX86.Text = "4 GONDOLAS"
        Me.RadioButtonDORVANEX86.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX87
        '
        Me.RadioButtonDORVANEX87.AutoSize = True
        Me.RadioButtonDORVANEX87.BCGfield = "GONDOLA_SIZE_ROOM_TEMP_LIQUORS"
        Me.RadioButtonDORVANEX87.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX87.Location = New System.Drawing.Point(3, 133)
        Me.RadioButtonDORVANEX87.Name = "RadioButtonDORVANEX87"
        Me.RadioButtonDORVANEX87.Size = New System.Drawing.Size(137, 24)
        Me.RadioButtonDORVANEX87.TabIndex = 482
        Me.RadioButtonDORVANEX87.TabStop = True
        Me.RadioButtonDORVANEX87.Tag = "5"
        Me.RadioButtonDORVANEX87.Text = "3 GONDOLAS"
        Me.RadioButtonDORVANEX87.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX88
        '
        Me.RadioButtonDORVANEX88.AutoSize = True
        Me.RadioButtonDORVANEX88.BCGfield = "GONDOLA_SIZE_ROOM_TEMP_LIQUORS"
        Me.RadioButtonDORVANEX88.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX88.Location = New System.Drawing.Point(3, 103)
        Me.RadioButtonDORVANEX88.Name = "RadioButtonDORVANEX88"
        Me.RadioButtonDORVANEX88.Size = New System.Drawing.Size(137, 24)
        Me.RadioButtonDORVANEX88.TabIndex = 481
        Me.RadioButtonDORVANEX88.TabStop = True
        Me.RadioButtonDORVANEX88.Tag = "4"
        Me.RadioButtonDORVANEX88.Text = "2 GONDOLAS"
        Me.RadioButtonDORVANEX88.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX89
        '
        Me.RadioButtonDORVANEX89.AutoSize = True
        Me.RadioButtonDORVANEX89.BCGfield = "GONDOLA_SIZE_ROOM_TEMP_LIQUORS"
        Me.RadioButtonDORVANEX89.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX89.Location = New System.Drawing.Point(3, 73)
        Me.RadioButtonDORVANEX89.Name = "RadioButtonDORVANEX89"
        Me.RadioButtonDORVANEX89.Size = New System.Drawing.Size(126, 24)
        Me.RadioButtonDORVANEX89.TabIndex = 480
        Me.RadioButtonDORVANEX89.TabStop = True
        Me.RadioButtonDORVANEX89.Tag = "3"
        Me.RadioButtonDORVANEX89.Text = "1 GONDOLA"
        Me.RadioButtonDORVANEX89.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX91
        '
        Me.RadioButtonDORVANEX91.AutoSize = True
        Me.RadioButtonDORVANEX91.BCGfield = "GONDOLA_SIZE_ROOM_TEMP_LIQUORS"
        Me.RadioButtonDORVANEX91.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX91.Location = New System.Drawing.Point(4, 43)
        Me.RadioButtonDORVANEX91.Name = "RadioButtonDORVANEX91"
        Me.RadioButtonDORVANEX91.Size = New System.Drawing.Size(147, 24)
        Me.RadioButtonDORVANEX91.TabIndex = 478
        Me.RadioButtonDORVANEX91.TabStop = True
        Me.RadioButtonDORVANEX91.Tag = "1"
        Me.RadioButtonDORVANEX91.Text = "NOT OFFERED"
        Me.RadioButtonDORVANEX91.UseVisualStyleBackColor = True
        '
        'GroupBox36
        '
        Me.GroupBox36.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBox36.Controls.Add(Me.Label148)
        Me.GroupBox36.Controls.Add(Me.RadioButtonDORVANEX95)
        Me.GroupBox36.Controls.Add(Me.RadioButtonDORVANEX96)
        Me.GroupBox36.Controls.Add(Me.RadioButtonDORVANEX133)
        Me.GroupBox36.Controls.Add(Me.RadioButtonDORVANEX134)
        Me.GroupBox36.Controls.Add(Me.RadioButtonDORVANEX140)
        Me.GroupBox36.Controls.Add(Me.RadioButtonDORVANEX141)
        Me.GroupBox36.Controls.Add(Me.RadioButtonDORVANEX142)
        Me.GroupBox36.Controls.Add(Me.RadioButtonDORVANEX143)
        Me.GroupBox36.Controls.Add(Me.RadioButtonDORVANEX144)
        Me.GroupBox36.Controls.Add(Me.RadioButtonDORVANEX145)
        Me.GroupBox36.Controls.Add(Me.RadioButtonDORVANEX146)
        Me.GroupBox36.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox36.ForeColor = System.Drawing.Color.Black
        Me.GroupBox36.Location = New System.Drawing.Point(217, 27)
        Me.GroupBox36.Name = "GroupBox36"
        Me.GroupBox36.Size = New System.Drawing.Size(208, 377)
        Me.GroupBox36.TabIndex = 706
        Me.GroupBox36.TabStop = False
        '
        'Label148
        '
        Me.Label148.BackColor = System.Drawing.Color.LightSkyBlue
        Me.Label148.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label148.ForeColor = System.Drawing.Color.Black
        Me.Label148.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label148.Location = New System.Drawing.Point(4, 15)
        Me.Label148.Name = "Label148"
        Me.Label148.Size = New System.Drawing.Size(210, 24)
        Me.Label148.TabIndex = 491
        Me.Label148.Text = "Produce"
        '
        'RadioButtonDORVANEX95
        '
        Me.RadioButtonDORVANEX95.AutoSize = True
        Me.RadioButtonDORVANEX95.BCGfield = "GONDOLA_SIZE_PRODUCE"
        Me.RadioButtonDORVANEX95.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX95.Location = New System.Drawing.Point(8, 343)
        Me.RadioButtonDORVANEX95.Name = "RadioButtonDORVANEX95"
        Me.RadioButtonDORVANEX95.Size = New System.Drawing.Size(130, 24)
        Me.RadioButtonDORVANEX95.TabIndex = 490
        Me.RadioButtonDORVANEX95.TabStop = True
        Me.RadioButtonDORVANEX95.Tag = "11"
        Me.RadioButtonDORVANEX95.Text = "31 OR MORE"
        Me.RadioButtonDORVANEX95.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX96
        '
        Me.RadioButtonDORVANEX96.AutoSize = True
        Me.RadioButtonDORVANEX96.BCGfield = "GONDOLA_SIZE_PRODUCE"
        Me.RadioButtonDORVANEX96.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX96.Location = New System.Drawing.Point(8, 313)
        Me.RadioButtonDORVANEX96.Name = "RadioButtonDORVANEX96"
        Me.RadioButtonDORVANEX96.Size = New System.Drawing.Size(170, 24)
        Me.RadioButtonDORVANEX96.TabIndex = 489
        Me.RadioButtonDORVANEX96.TabStop = True
        Me.RadioButtonDORVANEX96.Tag = "10"
        Me.RadioButtonDORVANEX96.Text = "21-30 GONDOLAS"
        Me.RadioButtonDORVANEX96.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX133
        '
        Me.RadioButtonDORVANEX133.AutoSize = True
        Me.RadioButtonDORVANEX133.BCGfield = "GONDOLA_SIZE_PRODUCE"
        Me.RadioButtonDORVANEX133.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX133.Location = New System.Drawing.Point(8, 283)
        Me.RadioButtonDORVANEX133.Name = "RadioButtonDORVANEX133"
        Me.RadioButtonDORVANEX133.Size = New System.Drawing.Size(170, 24)
        Me.RadioButtonDORVANEX133.TabIndex = 488
        Me.RadioButtonDORVANEX133.TabStop = True
        Me.RadioButtonDORVANEX133.Tag = "9"
        Me.RadioButtonDORVANEX133.Text = "11-20 GONDOLAS"
        Me.RadioButtonDORVANEX133.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX134
        '
        Me.RadioButtonDORVANEX134.AutoSize = True
        Me.RadioButtonDORVANEX134.BCGfield = "GONDOLA_SIZE_PRODUCE"
        Me.RadioButtonDORVANEX134.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX134.Location = New System.Drawing.Point(8, 253)
        Me.RadioButtonDORVANEX134.Name = "RadioButtonDORVANEX134"
        Me.RadioButtonDORVANEX134.Size = New System.Drawing.Size(161, 24)
        Me.RadioButtonDORVANEX134.TabIndex = 487
        Me.RadioButtonDORVANEX134.TabStop = True
        Me.RadioButtonDORVANEX134.Tag = "8"
        Me.RadioButtonDORVANEX134.Text = "4-10 GONDOLAS"
        Me.RadioButtonDORVANEX134.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX140
        '
        Me.RadioButtonDORVANEX140.AutoSize = True
        Me.RadioButtonDORVANEX140.BCGfield = "GONDOLA_SIZE_PRODUCE"
        Me.RadioButtonDORVANEX140.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX140.Location = New System.Drawing.Point(8, 223)
        Me.RadioButtonDORVANEX140.Name = "RadioButtonDORVANEX140"
        Me.RadioButtonDORVANEX140.Size = New System.Drawing.Size(137, 24)
        Me.RadioButtonDORVANEX140.TabIndex = 484
        Me.RadioButtonDORVANEX140.TabStop = True
        Me.RadioButtonDORVANEX140.Tag = "7"
        Me.RadioButtonDORVANEX140.Text = "3 GONDOLAS"
        Me.RadioButtonDORVANEX140.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX141
        '
        Me.RadioButtonDORVANEX141.AutoSize = True
        Me.RadioButtonDORVANEX141.BCGfield = "GONDOLA_SIZE_PRODUCE"
        Me.RadioButtonDORVANEX141.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX141.Location = New System.Drawing.Point(8, 193)
        Me.RadioButtonDORVANEX141.Name = "RadioButtonDORVANEX141"
        Me.RadioButtonDORVANEX141.Size = New System.Drawing.Size(137, 24)
        Me.RadioButtonDORVANEX141.TabIndex = 483
        Me.RadioButtonDORVANEX141.TabStop = True
        Me.RadioButtonDORVANEX141.Tag = "6"
        Me.RadioButtonDORVANEX141.Text = "2 GONDOLAS"
        Me.RadioButtonDORVANEX141.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX142
        '
        Me.RadioButtonDORVANEX142.AutoSize = True
        Me.RadioButtonDORVANEX142.BCGfield = "GONDOLA_SIZE_PRODUCE"
        Me.RadioButtonDORVANEX142.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX142.Location = New System.Drawing.Point(8, 163)
        Me.RadioButtonDORVANEX142.Name = "RadioButtonDORVANEX142"
        Me.RadioButtonDORVANEX142.Size = New System.Drawing.Size(126, 24)
        Me.RadioButtonDORVANEX142.TabIndex = 482
        Me.RadioButtonDORVANEX142.TabStop = True
        Me.RadioButtonDORVANEX142.Tag = "5"
        Me.RadioButtonDORVANEX142.Text = "1 GONDOLA"
        Me.RadioButtonDORVANEX142.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX143
        '
        Me.RadioButtonDORVANEX143.AutoSize = True
        Me.RadioButtonDORVANEX143.BCGfield = "GONDOLA_SIZE_PRODUCE"
        Me.RadioButtonDORVANEX143.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX143.Location = New System.Drawing.Point(8, 133)
        Me.RadioButtonDORVANEX143.Name = "RadioButtonDORVANEX143"
        Me.RadioButtonDORVANEX143.Size = New System.Drawing.Size(119, 24)
        Me.RadioButtonDORVANEX143.TabIndex = 481
        Me.RadioButtonDORVANEX143.TabStop = True
        Me.RadioButtonDORVANEX143.Tag = "4"
        Me.RadioButtonDORVANEX143.Text = "4 SHELVES"
        Me.RadioButtonDORVANEX143.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX144
        '
        Me.RadioButtonDORVANEX144.AutoSize = True
        Me.RadioButtonDORVANEX144.BCGfield = "GONDOLA_SIZE_PRODUCE"
        Me.RadioButtonDORVANEX144.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX144.Location = New System.Drawing.Point(8, 103)
        Me.RadioButtonDORVANEX144.Name = "RadioButtonDORVANEX144"
        Me.RadioButtonDORVANEX144.Size = New System.Drawing.Size(119, 24)
        Me.RadioButtonDORVANEX144.TabIndex = 480
        Me.RadioButtonDORVANEX144.TabStop = True
        Me.RadioButtonDORVANEX144.Tag = "3"
        Me.RadioButtonDORVANEX144.Text = "2 SHELVES"
        Me.RadioButtonDORVANEX144.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX145
        '
        Me.RadioButtonDORVANEX145.AutoSize = True
        Me.RadioButtonDORVANEX145.BCGfield = "GONDOLA_SIZE_PRODUCE"
        Me.RadioButtonDORVANEX145.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX145.Location = New System.Drawing.Point(8, 73)
        Me.RadioButtonDORVANEX145.Name = "RadioButtonDORVANEX145"
        Me.RadioButtonDORVANEX145.Size = New System.Drawing.Size(197, 24)
        Me.RadioButtonDORVANEX145.TabIndex = 479
        Me.RadioButtonDORVANEX145.TabStop = True
        Me.RadioButtonDORVANEX145.Tag = "2"
        Me.RadioButtonDORVANEX145.Text = "1 OR LESS SHELVES"
        Me.RadioButtonDORVANEX145.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX146
        '
        Me.RadioButtonDORVANEX146.AutoSize = True
        Me.RadioButtonDORVANEX146.BCGfield = "GONDOLA_SIZE_PRODUCE"
        Me.RadioButtonDORVANEX146.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX146.Location = New System.Drawing.Point(8, 43)
        Me.RadioButtonDORVANEX146.Name = "RadioButtonDORVANEX146"
        Me.RadioButtonDORVANEX146.Size = New System.Drawing.Size(147, 24)
        Me.RadioButtonDORVANEX146.TabIndex = 478
        Me.RadioButtonDORVANEX146.TabStop = True
        Me.RadioButtonDORVANEX146.Tag = "1"
        Me.RadioButtonDORVANEX146.Text = "NOT OFFERED"
        Me.RadioButtonDORVANEX146.UseVisualStyleBackColor = True
        '
        'GroupBox39
        '
        Me.GroupBox39.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBox39.Controls.Add(Me.Label144)
        Me.GroupBox39.Controls.Add(Me.RadioButtonDORVANEX148)
        Me.GroupBox39.Controls.Add(Me.RadioButtonDORVANEX167)
        Me.GroupBox39.Controls.Add(Me.RadioButtonDORVANEX168)
        Me.GroupBox39.Controls.Add(Me.RadioButtonDORVANEX169)
        Me.GroupBox39.Controls.Add(Me.RadioButtonDORVANEX170)
        Me.GroupBox39.Controls.Add(Me.RadioButtonDORVANEX171)
        Me.GroupBox39.Controls.Add(Me.RadioButtonDORVANEX172)
        Me.GroupBox39.Controls.Add(Me.RadioButtonDORVANEX173)
        Me.GroupBox39.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox39.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox39.ForeColor = System.Drawing.Color.Black
        Me.GroupBox39.Location = New System.Drawing.Point(3, 397)
        Me.GroupBox39.Name = "GroupBox39"
        Me.GroupBox39.Size = New System.Drawing.Size(210, 314)
        Me.GroupBox39.TabIndex = 709
        Me.GroupBox39.TabStop = False
        '
        'Label144
        '
        Me.Label144.BackColor = System.Drawing.Color.LightSkyBlue
        Me.Label144.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label144.ForeColor = System.Drawing.Color.Black
        Me.Label144.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label144.Location = New System.Drawing.Point(3, 14)
        Me.Label144.Name = "Label144"
        Me.Label144.Size = New System.Drawing.Size(210, 24)
        Me.Label144.TabIndex = 493
        Me.Label144.Text = "Cooked Noodles"
        '
        'RadioButtonDORVANEX148
        '
        Me.RadioButtonDORVANEX148.AutoSize = True
        Me.RadioButtonDORVANEX148.BCGfield = "GONDOLA_SIZE_COOKED_NOODLES"
        Me.RadioButtonDORVANEX148.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX148.Location = New System.Drawing.Point(7, 253)
        Me.RadioButtonDORVANEX148.Name = "RadioButtonDORVANEX148"
        Me.RadioButtonDORVANEX148.Size = New System.Drawing.Size(121, 24)
        Me.RadioButtonDORVANEX148.TabIndex = 487
        Me.RadioButtonDORVANEX148.TabStop = True
        Me.RadioButtonDORVANEX148.Tag = "8"
        Me.RadioButtonDORVANEX148.Text = "3 OR MORE"
        Me.RadioButtonDORVANEX148.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX167
        '
        Me.RadioButtonDORVANEX167.AutoSize = True
        Me.RadioButtonDORVANEX167.BCGfield = "GONDOLA_SIZE_COOKED_NOODLES"
        Me.RadioButtonDORVANEX167.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX167.Location = New System.Drawing.Point(7, 223)
        Me.RadioButtonDORVANEX167.Name = "RadioButtonDORVANEX167"
        Me.RadioButtonDORVANEX167.Size = New System.Drawing.Size(137, 24)
        Me.RadioButtonDORVANEX167.TabIndex = 484
        Me.RadioButtonDORVANEX167.TabStop = True
        Me.RadioButtonDORVANEX167.Tag = "7"
        Me.RadioButtonDORVANEX167.Text = "2 GONDOLAS"
        Me.RadioButtonDORVANEX167.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX168
        '
        Me.RadioButtonDORVANEX168.AutoSize = True
        Me.RadioButtonDORVANEX168.BCGfield = "GONDOLA_SIZE_COOKED_NOODLES"
        Me.RadioButtonDORVANEX168.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX168.Location = New System.Drawing.Point(7, 193)
        Me.RadioButtonDORVANEX168.Name = "RadioButtonDORVANEX168"
        Me.RadioButtonDORVANEX168.Size = New System.Drawing.Size(126, 24)
        Me.RadioButtonDORVANEX168.TabIndex = 483
        Me.RadioButtonDORVANEX168.TabStop = True
        Me.RadioButtonDORVANEX168.Tag = "6"
        Me.RadioButtonDORVANEX168.Text = "1 GONDOLA"
        Me.RadioButtonDORVANEX168.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX169
        '
        Me.RadioButtonDORVANEX169.AutoSize = True
        Me.RadioButtonDORVANEX169.BCGfield = "GONDOLA_SIZE_COOKED_NOODLES"
        Me.RadioButtonDORVANEX169.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX169.Location = New System.Drawing.Point(7, 163)
        Me.RadioButtonDORVANEX169.Name = "RadioButtonDORVANEX169"
        Me.RadioButtonDORVANEX169.Size = New System.Drawing.Size(119, 24)
        Me.RadioButtonDORVANEX169.TabIndex = 482
        Me.RadioButtonDORVANEX169.TabStop = True
        Me.RadioButtonDORVANEX169.Tag = "5"
        Me.RadioButtonDORVANEX169.Text = "4 SHELVES"
        Me.RadioButtonDORVANEX169.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX170
        '
        Me.RadioButtonDORVANEX170.AutoSize = True
        Me.RadioButtonDORVANEX170.BCGfield = "GONDOLA_SIZE_COOKED_NOODLES"
        Me.RadioButtonDORVANEX170.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX170.Location = New System.Drawing.Point(7, 133)
        Me.RadioButtonDORVANEX170.Name = "RadioButtonDORVANEX170"
        Me.RadioButtonDORVANEX170.Size = New System.Drawing.Size(119, 24)
        Me.RadioButtonDORVANEX170.TabIndex = 481
        Me.RadioButtonDORVANEX170.TabStop = True
        Me.RadioButtonDORVANEX170.Tag = "4"
        Me.RadioButtonDORVANEX170.Text = "3 SHELVES"
        Me.RadioButtonDORVANEX170.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX171
        '
        Me.RadioButtonDORVANEX171.AutoSize = True
        Me.RadioButtonDORVANEX171.BCGfield = "GONDOLA_SIZE_COOKED_NOODLES"
        Me.RadioButtonDORVANEX171.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX171.Location = New System.Drawing.Point(7, 103)
        Me.RadioButtonDORVANEX171.Name = "RadioButtonDORVANEX171"
        Me.RadioButtonDORVANEX171.Size = New System.Drawing.Size(119, 24)
        Me.RadioButtonDORVANEX171.TabIndex = 480
        Me.RadioButtonDORVANEX171.TabStop = True
        Me.RadioButtonDORVANEX171.Tag = "3"
        Me.RadioButtonDORVANEX171.Text = "2 SHELVES"
        Me.RadioButtonDORVANEX171.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX172
        '
        Me.RadioButtonDORVANEX172.AutoSize = True
        Me.RadioButtonDORVANEX172.BCGfield = "GONDOLA_SIZE_COOKED_NOODLES"
        Me.RadioButtonDORVANEX172.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX172.Location = New System.Drawing.Point(7, 73)
        Me.RadioButtonDORVANEX172.Name = "RadioButtonDORVANEX172"
        Me.RadioButtonDORVANEX172.Size = New System.Drawing.Size(197, 24)
        Me.RadioButtonDORVANEX172.TabIndex = 479
        Me.RadioButtonDORVANEX172.TabStop = True
        Me.RadioButtonDORVANEX172.Tag = "2"
        Me.RadioButtonDORVANEX172.Text = "1 OR LESS SHELVES"
        Me.RadioButtonDORVANEX172.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX173
        '
        Me.RadioButtonDORVANEX173.AutoSize = True
        Me.RadioButtonDORVANEX173.BCGfield = "GONDOLA_SIZE_COOKED_NOODLES"
        Me.RadioButtonDORVANEX173.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX173.Location = New System.Drawing.Point(7, 43)
        Me.RadioButtonDORVANEX173.Name = "RadioButtonDORVANEX173"
        Me.RadioButtonDORVANEX173.Size = New System.Drawing.Size(147, 24)
        Me.RadioButtonDORVANEX173.TabIndex = 478
        Me.RadioButtonDORVANEX173.TabStop = True
        Me.RadioButtonDORVANEX173.Tag = "1"
        Me.RadioButtonDORVANEX173.Text = "NOT OFFERED"
        Me.RadioButtonDORVANEX173.UseVisualStyleBackColor = True
        '
        'GroupBox40
        '
        Me.GroupBox40.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBox40.Controls.Add(Me.Label139)
        Me.GroupBox40.Controls.Add(Me.RadioButtonDORVANEX147)
        Me.GroupBox40.Controls.Add(Me.RadioButtonDORVANEX174)
        Me.GroupBox40.Controls.Add(Me.RadioButtonDORVANEX175)
        Me.GroupBox40.Controls.Add(Me.RadioButtonDORVANEX176)
        Me.GroupBox40.Controls.Add(Me.RadioButtonDORVANEX177)
        Me.GroupBox40.Controls.Add(Me.RadioButtonDORVANEX179)
        Me.GroupBox40.Controls.Add(Me.RadioButtonDORVANEX180)
        Me.GroupBox40.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox40.ForeColor = System.Drawing.Color.Black
        Me.GroupBox40.Location = New System.Drawing.Point(216, 397)
        Me.GroupBox40.Name = "GroupBox40"
        Me.GroupBox40.Size = New System.Drawing.Size(209, 314)
        Me.GroupBox40.TabIndex = 710
        Me.GroupBox40.TabStop = False
        '
        'Label139
        '
        Me.Label139.BackColor = System.Drawing.Color.LightSkyBlue
        Me.Label139.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label139.ForeColor = System.Drawing.Color.Black
        Me.Label139.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label139.Location = New System.Drawing.Point(2, 14)
        Me.Label139.Name = "Label139"
        Me.Label139.Size = New System.Drawing.Size(210, 24)
        Me.Label139.TabIndex = 488
        Me.Label139.Text = "Bento"
        '
        'RadioButtonDORVANEX147
        '
        Me.RadioButtonDORVANEX147.AutoSize = True
        Me.RadioButtonDORVANEX147.BCGfield = "GONDOLA_SIZE_BENTO"
        Me.RadioButtonDORVANEX147.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX147.Location = New System.Drawing.Point(3, 223)
        Me.RadioButtonDORVANEX147.Name = "RadioButtonDORVANEX147"
        Me.RadioButtonDORVANEX147.Size = New System.Drawing.Size(121, 24)
        Me.RadioButtonDORVANEX147.TabIndex = 487
        Me.RadioButtonDORVANEX147.TabStop = True
        Me.RadioButtonDORVANEX147.Tag = "8"
        Me.RadioButtonDORVANEX147.Text = "5 OR MORE"
        Me.RadioButtonDORVANEX147.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX174
        '
        Me.RadioButtonDORVANEX174.AutoSize = True
        Me.RadioButtonDORVANEX174.BCGfield = "GONDOLA_SIZE_BENTO"
        Me.RadioButtonDORVANEX174.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX174.Location = New System.Drawing.Point(3, 193)
        Me.RadioButtonDORVANEX174.Name = "RadioButtonDORVANEX174"
        Me.RadioButtonDORVANEX174.Size = New System.Drawing.Size(137, 24)
        Me.RadioButtonDORVANEX174.TabIndex = 484
        Me.RadioButtonDORVANEX174.TabStop = True
        Me.RadioButtonDORVANEX174.Tag = "7"
        Me.RadioButtonDORVANEX174.Text = "4 GONDOLAS"
        Me.RadioButtonDORVANEX174.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX175
        '
        Me.RadioButtonDORVANEX175.AutoSize = True
        Me.RadioButtonDORVANEX175.BCGfield = "GONDOLA_SIZE_BENTO"
        Me.RadioButtonDORVANEX175.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX175.Location = New System.Drawing.Point(3, 163)
        Me.RadioButtonDORVANEX175.Name = "RadioButtonDORVANEX175"
        Me.RadioButtonDORVANEX175.Size = New System.Drawing.Size(137, 24)
        Me.RadioButtonDORVANEX175.TabIndex = 483
        Me.RadioButtonDORVANEX175.TabStop = True
        Me.RadioButtonDORVANEX175.Tag = "6"
        Me.RadioButtonDORVANEX175.Text = "3 GONDOLAS"
        Me.RadioButtonDORVANEX175.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX176
        '
        Me.RadioButtonDORVANEX176.AutoSize = True
        Me.RadioButtonDORVANEX176.BCGfield = "GONDOLA_SIZE_BENTO"
        Me.RadioButtonDORVANEX176.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX176.Location = New System.Drawing.Point(3, 133)
        Me.RadioButtonDORVANEX176.Name = "RadioButtonDORVANEX176"
        Me.RadioButtonDORVANEX176.Size = New System.Drawing.Size(137, 24)
        Me.RadioButtonDORVANEX176.TabIndex = 482
        Me.RadioButtonDORVANEX176.TabStop = True
        Me.RadioButtonDORVANEX176.Tag = "5"
        Me.RadioButtonDORVANEX176.Text = "2 GONDOLAS"
        Me.RadioButtonDORVANEX176.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX177
        '
        Me.RadioButtonDORVANEX177.AutoSize = True
        Me.RadioButtonDORVANEX177.BCGfield = "GONDOLA_SIZE_BENTO"
        Me.RadioButtonDORVANEX177.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX177.Location = New System.Drawing.Point(3, 103)
        Me.RadioButtonDORVANEX177.Name = "RadioButtonDORVANEX177"
        Me.RadioButtonDORVANEX177.Size = New System.Drawing.Size(126, 24)
        Me.RadioButtonDORVANEX177.TabIndex = 481
        Me.RadioButtonDORVANEX177.TabStop = True
        Me.RadioButtonDORVANEX177.Tag = "4"
        Me.RadioButtonDORVANEX177.Text = "1 GONDOLA"
        Me.RadioButtonDORVANEX177.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX179
        '
        Me.RadioButtonDORVANEX179.AutoSize = True
        Me.RadioButtonDORVANEX179.BCGfield = "GONDOLA_SIZE_BENTO"
        Me.RadioButtonDORVANEX179.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX179.Location = New System.Drawing.Point(6, 73)
        Me.RadioButtonDORVANEX179.Name = "RadioButtonDORVANEX179"
        Me.RadioButtonDORVANEX179.Size = New System.Drawing.Size(119, 24)
        Me.RadioButtonDORVANEX179.TabIndex = 479
        Me.RadioButtonDORVANEX179.TabStop = True
        Me.RadioButtonDORVANEX179.Tag = "2"
        Me.RadioButtonDORVANEX179.Text = "3 SHELVES"
        Me.RadioButtonDORVANEX179.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX180
        '
        Me.RadioButtonDORVANEX180.AutoSize = True
        Me.RadioButtonDORVANEX180.BCGfield = "GONDOLA_SIZE_BENTO"
        Me.RadioButtonDORVANEX180.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX180.Location = New System.Drawing.Point(6, 43)
        Me.RadioButtonDORVANEX180.Name = "RadioButtonDORVANEX180"
        Me.RadioButtonDORVANEX180.Size = New System.Drawing.Size(147, 24)
        Me.RadioButtonDORVANEX180.TabIndex = 478
        Me.RadioButtonDORVANEX180.TabStop = True
        Me.RadioButtonDORVANEX180.Tag = "1"
        Me.RadioButtonDORVANEX180.Text = "NOT OFFERED"
        Me.RadioButtonDORVANEX180.UseVisualStyleBackColor = True
        '
        'GroupBox38
        '
        Me.GroupBox38.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBox38.Controls.Add(Me.Label162)
        Me.GroupBox38.Controls.Add(Me.RadioButtonDORVANEX158)
        Me.GroupBox38.Controls.Add(Me.RadioButtonDORVANEX159)
        Me.GroupBox38.Controls.Add(Me.RadioButtonDORVANEX160)
        Me.GroupBox38.Controls.Add(Me.RadioButtonDORVANEX161)
        Me.GroupBox38.Controls.Add(Me.RadioButtonDORVANEX162)
        Me.GroupBox38.Controls.Add(Me.RadioButtonDORVANEX163)
        Me.GroupBox38.Controls.Add(Me.RadioButtonDORVANEX164)
        Me.GroupBox38.Controls.Add(Me.RadioButtonDORVANEX165)
        Me.GroupBox38.Controls.Add(Me.RadioButtonDORVANEX166)
        Me.GroupBox38.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox38.ForeColor = System.Drawing.Color.Black
        Me.GroupBox38.Location = New System.Drawing.Point(431, 397)
        Me.GroupBox38.Name = "GroupBox38"
        Me.GroupBox38.Size = New System.Drawing.Size(211, 314)
        Me.GroupBox38.TabIndex = 708
        Me.GroupBox38.TabStop = False
        '
        'Label162
        '
        Me.Label162.BackColor = System.Drawing.Color.LightSkyBlue
        Me.Label162.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label162.ForeColor = System.Drawing.Color.Black
        Me.Label162.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label162.Location = New System.Drawing.Point(1, 14)
        Me.Label162.Name = "Label162"
        Me.Label162.Size = New System.Drawing.Size(210, 24)
        Me.Label162.TabIndex = 492
        Me.Label162.Text = "Fresh Meat"
        '
        'RadioButtonDORVANEX158
        '
        Me.RadioButtonDORVANEX158.AutoSize = True
        Me.RadioButtonDORVANEX158.BCGfield = "GONDOLA_SIZE_FRESH_MEAT"
        Me.RadioButtonDORVANEX158.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX158.Location = New System.Drawing.Point(5, 283)
        Me.RadioButtonDORVANEX158.Name = "RadioButtonDORVANEX158"
        Me.RadioButtonDORVANEX158.Size = New System.Drawing.Size(130, 24)
        Me.RadioButtonDORVANEX158.TabIndex = 488
        Me.RadioButtonDORVANEX158.TabStop = True
        Me.RadioButtonDORVANEX158.Tag = "9"
        Me.RadioButtonDORVANEX158.Text = "21 OR MORE"
        Me.RadioButtonDORVANEX158.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX159
        '
        Me.RadioButtonDORVANEX159.AutoSize = True
        Me.RadioButtonDORVANEX159.BCGfield = "GONDOLA_SIZE_FRESH_MEAT"
        Me.RadioButtonDORVANEX159.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX159.Location = New System.Drawing.Point(5, 253)
        Me.RadioButtonDORVANEX159.Name = "RadioButtonDORVANEX159"
        Me.RadioButtonDORVANEX159.Size = New System.Drawing.Size(170, 24)
        Me.RadioButtonDORVANEX159.TabIndex = 487
        Me.RadioButtonDORVANEX159.TabStop = True
        Me.RadioButtonDORVANEX159.Tag = "8"
        Me.RadioButtonDORVANEX159.Text = "16-20 GONDOLAS"
        Me.RadioButtonDORVANEX159.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX160
        '
        Me.RadioButtonDORVANEX160.AutoSize = True
        Me.RadioButtonDORVANEX160.BCGfield = "GONDOLA_SIZE_FRESH_MEAT"
        Me.RadioButtonDORVANEX160.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX160.Location = New System.Drawing.Point(5, 223)
        Me.RadioButtonDORVANEX160.Name = "RadioButtonDORVANEX160"
        Me.RadioButtonDORVANEX160.Size = New System.Drawing.Size(170, 24)
        Me.RadioButtonDORVANEX160.TabIndex = 484
        Me.RadioButtonDORVANEX160.TabStop = True
        Me.RadioButtonDORVANEX160.Tag = "7"
        Me.RadioButtonDORVANEX160.Text = "11-15 GONDOLAS"
        Me.RadioButtonDORVANEX160.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX161
        '
        Me.RadioButtonDORVANEX161.AutoSize = True
        Me.RadioButtonDORVANEX161.BCGfield = "GONDOLA_SIZE_FRESH_MEAT"
        Me.RadioButtonDORVANEX161.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX161.Location = New System.Drawing.Point(5, 193)
        Me.RadioButtonDORVANEX161.Name = "RadioButtonDORVANEX161"
        Me.RadioButtonDORVANEX161.Size = New System.Drawing.Size(161, 24)
        Me.RadioButtonDORVANEX161.TabIndex = 483
        Me.RadioButtonDORVANEX161.TabStop = True
        Me.RadioButtonDORVANEX161.Tag = "6"
        Me.RadioButtonDORVANEX161.Text = "6-10 GONDOLAS"
        Me.RadioButtonDORVANEX161.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX162
        '
        Me.RadioButtonDORVANEX162.AutoSize = True
        Me.RadioButtonDORVANEX162.BCGfield = "GONDOLA_SIZE_FRESH_MEAT"
        Me.RadioButtonDORVANEX162.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX162.Location = New System.Drawing.Point(5, 163)
        Me.RadioButtonDORVANEX162.Name = "RadioButtonDORVANEX162"
        Me.RadioButtonDORVANEX162.Size = New System.Drawing.Size(137, 24)
        Me.RadioButtonDORVANEX162.TabIndex = 482
        Me.RadioButtonDORVANEX162.TabStop = True
        Me.RadioButtonDORVANEX162.Tag = "5"
        Me.RadioButtonDORVANEX162.Text = "5 GONDOLAS"
        Me.RadioButtonDORVANEX162.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX163
        '
        Me.RadioButtonDORVANEX163.AutoSize = True
        Me.RadioButtonDORVANEX163.BCGfield = "GONDOLA_SIZE_FRESH_MEAT"
        Me.RadioButtonDORVANEX163.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX163.Location = New System.Drawing.Point(5, 133)
        Me.RadioButtonDORVANEX163.Name = "RadioButtonDORVANEX163"
        Me.RadioButtonDORVANEX163.Size = New System.Drawing.Size(126, 24)
        Me.RadioButtonDORVANEX163.TabIndex = 481
        Me.RadioButtonDORVANEX163.TabStop = True
        Me.RadioButtonDORVANEX163.Tag = "4"
        Me.RadioButtonDORVANEX163.Text = "1 GONDOLA"
        Me.RadioButtonDORVANEX163.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX164
        '
        Me.RadioButtonDORVANEX164.AutoSize = True
        Me.RadioButtonDORVANEX164.BCGfield = "GONDOLA_SIZE_FRESH_MEAT"
        Me.RadioButtonDORVANEX164.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX164.Location = New System.Drawing.Point(5, 103)
        Me.RadioButtonDORVANEX164.Name = "RadioButtonDORVANEX164"
        Me.RadioButtonDORVANEX164.Size = New System.Drawing.Size(119, 24)
        Me.RadioButtonDORVANEX164.TabIndex = 480
        Me.RadioButtonDORVANEX164.TabStop = True
        Me.RadioButtonDORVANEX164.Tag = "3"
        Me.RadioButtonDORVANEX164.Text = "3 SHELVES"
        Me.RadioButtonDORVANEX164.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX165
        '
        Me.RadioButtonDORVANEX165.AutoSize = True
        Me.RadioButtonDORVANEX165.BCGfield = "GONDOLA_SIZE_FRESH_MEAT"
        Me.RadioButtonDORVANEX165.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX165.Location = New System.Drawing.Point(5, 73)
        Me.RadioButtonDORVANEX165.Name = "RadioButtonDORVANEX165"
        Me.RadioButtonDORVANEX165.Size = New System.Drawing.Size(197, 24)
        Me.RadioButtonDORVANEX165.TabIndex = 479
        Me.RadioButtonDORVANEX165.TabStop = True
        Me.RadioButtonDORVANEX165.Tag = "2"
        Me.RadioButtonDORVANEX165.Text = "1 OR LESS SHELVES"
        Me.RadioButtonDORVANEX165.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX166
        '
        Me.RadioButtonDORVANEX166.AutoSize = True
        Me.RadioButtonDORVANEX166.BCGfield = "GONDOLA_SIZE_FRESH_MEAT"
        Me.RadioButtonDORVANEX166.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX166.Location = New System.Drawing.Point(5, 43)
        Me.RadioButtonDORVANEX166.Name = "RadioButtonDORVANEX166"
        Me.RadioButtonDORVANEX166.Size = New System.Drawing.Size(147, 24)
        Me.RadioButtonDORVANEX166.TabIndex = 478
        Me.RadioButtonDORVANEX166.TabStop = True
        Me.RadioButtonDORVANEX166.Tag = "1"
    End Sub

End Class
