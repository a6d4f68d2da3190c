Partial Class frmTabletJP
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart8()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTabletJP))
        Me.GroupBox46.Size = New System.Drawing.Size(374, 39)
        Me.GroupBox46.TabIndex = 860
        Me.GroupBox46.TabStop = False
        '
        'RadioButtonDORVANEX216
        '
        Me.RadioButtonDORVANEX216.AutoSize = True
        Me.RadioButtonDORVANEX216.BCGfield = "CLERK_SERVICE_RATE"
        Me.RadioButtonDORVANEX216.Location = New System.Drawing.Point(303, 18)
        Me.RadioButtonDORVANEX216.Name = "RadioButtonDORVANEX216"
        Me.RadioButtonDORVANEX216.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX216.TabIndex = 713
        Me.RadioButtonDORVANEX216.TabStop = True
        Me.RadioButtonDORVANEX216.Tag = "3"
        Me.RadioButtonDORVANEX216.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX217
        '
        Me.RadioButtonDORVANEX217.AutoSize = True
        Me.RadioButtonDORVANEX217.BCGfield = "CLERK_SERVICE_RATE"
        Me.RadioButtonDORVANEX217.Location = New System.Drawing.Point(53, 19)
        Me.RadioButtonDORVANEX217.Name = "RadioButtonDORVANEX217"
        Me.RadioButtonDORVANEX217.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX217.TabIndex = 712
        Me.RadioButtonDORVANEX217.TabStop = True
        Me.RadioButtonDORVANEX217.Tag = "1"
        Me.RadioButtonDORVANEX217.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX218
        '
        Me.RadioButtonDORVANEX218.AutoSize = True
        Me.RadioButtonDORVANEX218.BCGfield = "CLERK_SERVICE_RATE"
        Me.RadioButtonDORVANEX218.Location = New System.Drawing.Point(176, 18)
        Me.RadioButtonDORVANEX218.Name = "RadioButtonDORVANEX218"
        Me.RadioButtonDORVANEX218.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX218.TabIndex = 479
        Me.RadioButtonDORVANEX218.TabStop = True
        Me.RadioButtonDORVANEX218.Tag = "2"
        Me.RadioButtonDORVANEX218.UseVisualStyleBackColor = True
        '
        'Label154
        '
        Me.Label154.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label154.Location = New System.Drawing.Point(6, 119)
        Me.Label154.Name = "Label154"
        Me.Label154.Size = New System.Drawing.Size(198, 23)
        Me.Label154.TabIndex = 228
        Me.Label154.Text = "Visibility"
        Me.Label154.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GroupBox45
        '
        Me.GroupBox45.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.GroupBox45.Controls.Add(Me.RadioButtonDORVANEX213)
        Me.GroupBox45.Controls.Add(Me.RadioButtonDORVANEX214)
        Me.GroupBox45.Controls.Add(Me.RadioButtonDORVANEX215)
        Me.GroupBox45.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox45.Location = New System.Drawing.Point(206, 236)
        Me.GroupBox45.Name = "GroupBox45"
        Me.GroupBox45.Size = New System.Drawing.Size(374, 39)
        Me.GroupBox45.TabIndex = 860
        Me.GroupBox45.TabStop = False
        '
        'RadioButtonDORVANEX213
        '
        Me.RadioButtonDORVANEX213.AutoSize = True
        Me.RadioButtonDORVANEX213.BCGfield = "APPARATUS_UTENSIL_RATE"
        Me.RadioButtonDORVANEX213.Location = New System.Drawing.Point(303, 18)
        Me.RadioButtonDORVANEX213.Name = "RadioButtonDORVANEX213"
        Me.RadioButtonDORVANEX213.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX213.TabIndex = 713
        Me.RadioButtonDORVANEX213.TabStop = True
        Me.RadioButtonDORVANEX213.Tag = "3"
        Me.RadioButtonDORVANEX213.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX214
        '
        Me.RadioButtonDORVANEX214.AutoSize = True
        Me.RadioButtonDORVANEX214.BCGfield = "APPARATUS_UTENSIL_RATE"
        Me.RadioButtonDORVANEX214.Location = New System.Drawing.Point(53, 19)
        Me.RadioButtonDORVANEX214.Name = "RadioButtonDORVANEX214"
        Me.RadioButtonDORVANEX214.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX214.TabIndex = 712
        Me.RadioButtonDORVANEX214.TabStop = True
        Me.RadioButtonDORVANEX214.Tag = "1"
        Me.RadioButtonDORVANEX214.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX215
        '
        Me.RadioButtonDORVANEX215.AutoSize = True
        Me.RadioButtonDORVANEX215.BCGfield = "APPARATUS_UTENSIL_RATE"
        Me.RadioButtonDORVANEX215.Location = New System.Drawing.Point(176, 18)
        Me.RadioButtonDORVANEX215.Name = "RadioButtonDORVANEX215"
        Me.RadioButtonDORVANEX215.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX215.TabIndex = 479
        Me.RadioButtonDORVANEX215.TabStop = True
        Me.RadioButtonDORVANEX215.Tag = "2"
        Me.RadioButtonDORVANEX215.UseVisualStyleBackColor = True
        '
        'Label146
        '
        Me.Label146.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label146.Location = New System.Drawing.Point(6, 246)
        Me.Label146.Name = "Label146"
        Me.Label146.Size = New System.Drawing.Size(198, 23)
        Me.Label146.TabIndex = 243
        Me.Label146.Text = "Apparatus"
        Me.Label146.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GroupBox44
        '
        Me.GroupBox44.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.GroupBox44.Controls.Add(Me.RadioButtonDORVANEX210)
        Me.GroupBox44.Controls.Add(Me.RadioButtonDORVANEX211)
        Me.GroupBox44.Controls.Add(Me.RadioButtonDORVANEX212)
        Me.GroupBox44.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox44.Location = New System.Drawing.Point(206, 192)
        Me.GroupBox44.Name = "GroupBox44"
        Me.GroupBox44.Size = New System.Drawing.Size(374, 39)
        Me.GroupBox44.TabIndex = 862
        Me.GroupBox44.TabStop = False
        '
        'RadioButtonDORVANEX210
        '
        Me.RadioButtonDORVANEX210.AutoSize = True
        Me.RadioButtonDORVANEX210.BCGfield = "CLEANNESS_RATE"
        Me.RadioButtonDORVANEX210.Location = New System.Drawing.Point(303, 18)
        Me.RadioButtonDORVANEX210.Name = "RadioButtonDORVANEX210"
        Me.RadioButtonDORVANEX210.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX210.TabIndex = 713
        Me.RadioButtonDORVANEX210.TabStop = True
        Me.RadioButtonDORVANEX210.Tag = "3"
        Me.RadioButtonDORVANEX210.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX211
        '
        Me.RadioButtonDORVANEX211.AutoSize = True
        Me.RadioButtonDORVANEX211.BCGfield = "CLEANNESS_RATE"
        Me.RadioButtonDORVANEX211.Location = New System.Drawing.Point(53, 19)
        Me.RadioButtonDORVANEX211.Name = "RadioButtonDORVANEX211"
        Me.RadioButtonDORVANEX211.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX211.TabIndex = 712
        Me.RadioButtonDORVANEX211.TabStop = True
        Me.RadioButtonDORVANEX211.Tag = "1"
        Me.RadioButtonDORVANEX211.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX212
        '
        Me.RadioButtonDORVANEX212.AutoSize = True
        Me.RadioButtonDORVANEX212.BCGfield = "CLEANNESS_RATE"
        Me.RadioButtonDORVANEX212.Location = New System.Drawing.Point(176, 18)
        Me.RadioButtonDORVANEX212.Name = "RadioButtonDORVANEX212"
        Me.RadioButtonDORVANEX212.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX212.TabIndex = 479
        Me.RadioButtonDORVANEX212.TabStop = True
        Me.RadioButtonDORVANEX212.Tag = "2"
        Me.RadioButtonDORVANEX212.UseVisualStyleBackColor = True
        '
        'Label155
        '
        Me.Label155.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label155.Location = New System.Drawing.Point(6, 76)
        Me.Label155.Name = "Label155"
        Me.Label155.Size = New System.Drawing.Size(198, 23)
        Me.Label155.TabIndex = 227
        Me.Label155.Text = "Accessibility"
        Me.Label155.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GroupBox43
        '
        Me.GroupBox43.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.GroupBox43.Controls.Add(Me.RadioButtonDORVANEX207)
        Me.GroupBox43.Controls.Add(Me.RadioButtonDORVANEX208)
        Me.GroupBox43.Controls.Add(Me.RadioButtonDORVANEX209)
        Me.GroupBox43.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox43.Location = New System.Drawing.Point(205, 148)
        Me.GroupBox43.Name = "GroupBox43"
        Me.GroupBox43.Size = New System.Drawing.Size(374, 39)
        Me.GroupBox43.TabIndex = 860
        Me.GroupBox43.TabStop = False
        '
        'RadioButtonDORVANEX207
        '
        Me.RadioButtonDORVANEX207.AutoSize = True
        Me.RadioButtonDORVANEX207.BCGfield = "BUILDING_APPEARANCE_RATE"
        Me.RadioButtonDORVANEX207.Location = New System.Drawing.Point(303, 18)
        Me.RadioButtonDORVANEX207.Name = "RadioButtonDORVANEX207"
        Me.RadioButtonDORVANEX207.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX207.TabIndex = 713
        Me.RadioButtonDORVANEX207.TabStop = True
        Me.RadioButtonDORVANEX207.Tag = "3"
        Me.RadioButtonDORVANEX207.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX208
        '
        Me.RadioButtonDORVANEX208.AutoSize = True
        Me.RadioButtonDORVANEX208.BCGfield = "BUILDING_APPEARANCE_RATE"
        Me.RadioButtonDORVANEX208.Location = New System.Drawing.Point(53, 19)
        Me.RadioButtonDORVANEX208.Name = "RadioButtonDORVANEX208"
        Me.RadioButtonDORVANEX208.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX208.TabIndex = 712
        Me.RadioButtonDORVANEX208.TabStop = True
        Me.RadioButtonDORVANEX208.Tag = "1"
        Me.RadioButtonDORVANEX208.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX209
        '
        Me.RadioButtonDORVANEX209.AutoSize = True
        Me.RadioButtonDORVANEX209.BCGfield = "BUILDING_APPEARANCE_RATE"
        Me.RadioButtonDORVANEX209.Location = New System.Drawing.Point(176, 18)
        Me.RadioButtonDORVANEX209.Name = "RadioButtonDORVANEX209"
        Me.RadioButtonDORVANEX209.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX209.TabIndex = 479
        Me.RadioButtonDORVANEX209.TabStop = True
        Me.RadioButtonDORVANEX209.Tag = "2"
        Me.RadioButtonDORVANEX209.UseVisualStyleBackColor = True
        '
        'Label145
        '
        Me.Label145.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label145.Location = New System.Drawing.Point(6, 471)
        Me.Label145.Name = "Label145"
        Me.Label145.Size = New System.Drawing.Size(198, 23)
        Me.Label145.TabIndex = 246
        Me.Label145.Text = "Inside Promotion"
        Me.Label145.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GroupBox33
        '
        Me.GroupBox33.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.GroupBox33.Controls.Add(Me.RadioButtonDORVANEX201)
        Me.GroupBox33.Controls.Add(Me.RadioButtonDORVANEX202)
        Me.GroupBox33.Controls.Add(Me.RadioButtonDORVANEX204)
        Me.GroupBox33.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox33.Location = New System.Drawing.Point(206, 60)
        Me.GroupBox33.Name = "GroupBox33"
        Me.GroupBox33.Size = New System.Drawing.Size(374, 39)
        Me.GroupBox33.TabIndex = 858
        Me.GroupBox33.TabStop = False
        '
        'RadioButtonDORVANEX201
        '
        Me.RadioButtonDORVANEX201.AutoSize = True
        Me.RadioButtonDORVANEX201.BCGfield = "ACC_RATE"
        Me.RadioButtonDORVANEX201.Location = New System.Drawing.Point(303, 18)
        Me.RadioButtonDORVANEX201.Name = "RadioButtonDORVANEX201"
        Me.RadioButtonDORVANEX201.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX201.TabIndex = 713
        Me.RadioButtonDORVANEX201.TabStop = True
        Me.RadioButtonDORVANEX201.Tag = "3"
        Me.RadioButtonDORVANEX201.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX202
        '
        Me.RadioButtonDORVANEX202.AutoSize = True
        Me.RadioButtonDORVANEX202.BCGfield = "ACC_RATE"
        Me.RadioButtonDORVANEX202.Location = New System.Drawing.Point(53, 19)
        Me.RadioButtonDORVANEX202.Name = "RadioButtonDORVANEX202"
        Me.RadioButtonDORVANEX202.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX202.TabIndex = 712
        Me.RadioButtonDORVANEX202.TabStop = True
        Me.RadioButtonDORVANEX202.Tag = "1"
        Me.RadioButtonDORVANEX202.UseVisualStyleBackColor = True
        '
        'RadioButtonDORVANEX204
        '
        Me.RadioButtonDORVANEX204.AutoSize = True
        Me.RadioButtonDORVANEX204.BCGfield = "ACC_RATE"
        Me.RadioButtonDORVANEX204.Location = New System.Drawing.Point(176, 18)
        Me.RadioButtonDORVANEX204.Name = "RadioButtonDORVANEX204"
        Me.RadioButtonDORVANEX204.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonDORVANEX204.TabIndex = 479
        Me.RadioButtonDORVANEX204.TabStop = True
        Me.RadioButtonDORVANEX204.Tag = "2"
        Me.RadioButtonDORVANEX204.UseVisualStyleBackColor = True
        '
        'Label143
        '
        Me.Label143.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label143.Location = New System.Drawing.Point(6, 425)
        Me.Label143.Name = "Label143"
        Me.Label143.Size = New System.Drawing.Size(198, 23)
        Me.Label143.TabIndex = 245
        Me.Label143.Text = "Out of Stock"
        Me.Label143.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label157
        '
        Me.Label157.BackColor = System.Drawing.Color.Transparent
        Me.Label157.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label157.ForeColor = System.Drawing.Color.Black
        Me.Label157.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label157.Location = New System.Drawing.Point(464, 43)
        Me.Label157.Name = "Label157"
        Me.Label157.Size = New System.Drawing.Size(111, 26)
        Me.Label157.TabIndex = 861
        Me.Label157.Text = "ABOVE AVG"
        Me.Label157.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label141
        '
        Me.Label141.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label141.Location = New System.Drawing.Point(6, 512)
        Me.Label141.Name = "Label141"
        Me.Label141.Size = New System.Drawing.Size(198, 23)
        Me.Label141.TabIndex = 248
        Me.Label141.Text = "Bread"
        Me.Label141.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label158
        '
        Me.Label158.BackColor = System.Drawing.Color.Transparent
        Me.Label158.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label158.ForeColor = System.Drawing.Color.Black
        Me.Label158.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label158.Location = New System.Drawing.Point(350, 43)
        Me.Label158.Name = "Label158"
        Me.Label158.Size = New System.Drawing.Size(89, 26)
        Me.Label158.TabIndex = 860
        Me.Label158.Text = "AVERAGE"
        Me.Label158.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label159
        '
        Me.Label159.BackColor = System.Drawing.Color.Transparent
        Me.Label159.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label159.ForeColor = System.Drawing.Color.Black
        Me.Label159.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label159.Location = New System.Drawing.Point(209, 43)
        Me.Label159.Name = "Label159"
        Me.Label159.Size = New System.Drawing.Size(138, 26)
        Me.Label159.TabIndex = 859
        Me.Label159.Text = "BELOW AVG"
        Me.Label159.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtFindOUTL
        '
        Me.txtFindOUTL.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFindOUTL.Location = New System.Drawing.Point(131, 4)
        Me.txtFindOUTL.Name = "txtFindOUTL"
        Me.txtFindOUTL.Size = New System.Drawing.Size(50, 26)
        Me.txtFindOUTL.TabIndex = 642
        Me.txtFindOUTL.Tag = ""
        Me.txtFindOUTL.Visible = False
        '
        'Button1
        '
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1.Location = New System.Drawing.Point(188, 2)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(40, 32)
        Me.Button1.TabIndex = 643
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'Label168
        '
        Me.Label168.BackColor = System.Drawing.Color.LightSkyBlue
        Me.Label168.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label168.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label168.Location = New System.Drawing.Point(7, 15)
        Me.Label168.Name = "Label168"
        Me.Label168.Size = New System.Drawing.Size(108, 26)
        Me.Label168.TabIndex = 705
        Me.Label168.Text = "Day Closed"
        '
        'frmTabletJP
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1005, 562)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.txtFindOUTL)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.butDORVANEXNext)
        Me.Controls.Add(Me.butDORVANEXPrevious)
        Me.Controls.Add(Me.Form_Header)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmTabletJP"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ROForm"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox20.ResumeLayout(False)
        Me.GroupBox20.PerformLayout()
        Me.GroupBox58.ResumeLayout(False)
        Me.GroupBox58.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox57.ResumeLayout(False)
        Me.GroupBox30.ResumeLayout(False)
        Me.GroupBox30.PerformLayout()
        Me.GroupBox29.ResumeLayout(False)
        Me.GroupBox29.PerformLayout()
        Me.GroupBox28.ResumeLayout(False)
        Me.GroupBox28.PerformLayout()
        Me.GroupBox27.ResumeLayout(False)
        Me.GroupBox27.PerformLayout()
        Me.GroupBox26.ResumeLayout(False)
        Me.GroupBox26.PerformLayout()
        Me.GroupBox32.ResumeLayout(False)
        Me.GroupBox32.PerformLayout()
        Me.GroupBox31.ResumeLayout(False)
        Me.GroupBox31.PerformLayout()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox16.PerformLayout()
        Me.GroupBox17.ResumeLayout(False)
        Me.GroupBox17.PerformLayout()
        Me.GroupBox18.ResumeLayout(False)
        Me.GroupBox18.PerformLayout()
        Me.GroupBox19.ResumeLayout(False)
        Me.GroupBox19.PerformLayout()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.GroupBox54.ResumeLayout(False)
        Me.GroupBox54.PerformLayout()
        Me.GroupBox55.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox22.ResumeLayout(False)
        Me.GroupBox22.PerformLayout()
        Me.GroupBox56.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox23.ResumeLayout(False)
        Me.GroupBox23.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox24.ResumeLayout(False)
        Me.GroupBox24.PerformLayout()
        Me.GroupBox52.ResumeLayout(False)
        Me.GroupBox21.ResumeLayout(False)
        Me.GroupBox21.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.GroupBox61.ResumeLayout(False)
        Me.GroupBox42.ResumeLayout(False)
        Me.GroupBox42.PerformLayout()
        Me.GroupBox41.ResumeLayout(False)
        Me.GroupBox41.PerformLayout()
        Me.GroupBox35.ResumeLayout(False)
        Me.GroupBox35.PerformLayout()
        Me.GroupBox36.ResumeLayout(False)
        Me.GroupBox36.PerformLayout()
        Me.GroupBox39.ResumeLayout(False)
        Me.GroupBox39.PerformLayout()
        Me.GroupBox40.ResumeLayout(False)
        Me.GroupBox40.PerformLayout()
        Me.GroupBox38.ResumeLayout(False)
        Me.GroupBox38.PerformLayout()
        Me.GroupBox37.ResumeLayout(False)
        Me.GroupBox37.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.GroupBox60.ResumeLayout(False)
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        Me.GroupBox59.ResumeLayout(False)
        Me.GroupBox34.ResumeLayout(False)
        Me.GroupBox34.PerformLayout()
        Me.GroupBox51.ResumeLayout(False)
        Me.GroupBox51.PerformLayout()
        Me.GroupBox50.ResumeLayout(False)
        Me.GroupBox50.PerformLayout()
        Me.GroupBox49.ResumeLayout(False)
        Me.GroupBox49.PerformLayout()
        Me.GroupBox48.ResumeLayout(False)
        Me.GroupBox48.PerformLayout()
        Me.GroupBox47.ResumeLayout(False)
        Me.GroupBox47.PerformLayout()
        Me.GroupBox46.ResumeLayout(False)
        Me.GroupBox46.PerformLayout()
        Me.GroupBox45.ResumeLayout(False)
        Me.GroupBox45.PerformLayout()
        Me.GroupBox44.ResumeLayout(False)
        Me.GroupBox44.PerformLayout()
        Me.GroupBox43.ResumeLayout(False)
        Me.GroupBox43.PerformLayout()
        Me.GroupBox33.ResumeLayout(False)
        Me.GroupBox33.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub


End Class
