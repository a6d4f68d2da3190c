Partial Class frmOnePAGER_JP1

    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents Save As System.Windows.Forms.ToolStripButton
    Friend WithEvents ErrorCheck As System.Windows.Forms.ToolStripButton
    Friend WithEvents PrintMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintPreviewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PageSetupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents butDORVANEXPrevious As System.Windows.Forms.Button
    Friend WithEvents butDORVANEXNext As System.Windows.Forms.Button
    Friend WithEvents chbLicenseRice As System.Windows.Forms.CheckBox
    Friend WithEvents lblLicenseRice As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

    ''' <summary>
    ''' Creates the form's controls. Tags, BCGfield and LookUp name the columns the form's code reads
    ''' and writes; they are those of the same-named controls of the Japan survey layout (frmTabletJP).
    ''' Each field has beside it the text frmTabletJP shows beside its control of the same column (a
    ''' check box carries that text itself), in rows grouped under frmTabletJP's section titles.
    ''' Input controls for which no column is named there take no part in load and save and stay
    ''' off the tab pages, as do the labels no field needs and the second REGION_CODE combo
    ''' (ComboDORVANEX4), which would write the column again from the second tab.
    ''' </summary>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.CheckBox19 = New System.Windows.Forms.CheckBox()
        Me.CheckBox18 = New System.Windows.Forms.CheckBox()
        Me.CheckBox16 = New System.Windows.Forms.CheckBox()
        Me.CheckBox15 = New System.Windows.Forms.CheckBox()
        Me.CheckBox14 = New System.Windows.Forms.CheckBox()
        Me.CheckBox10 = New System.Windows.Forms.CheckBox()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.Label90 = New System.Windows.Forms.Label()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.ComboBox21 = New System.Windows.Forms.ComboBox()
        Me.ComboBox22 = New System.Windows.Forms.ComboBox()
        Me.ComboDORVANEX14 = New DRANENIX.ComboDORVANEX()
        Me.ComboDORVANEX1 = New DRANENIX.ComboDORVANEX()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.CheckBox6 = New System.Windows.Forms.CheckBox()
        Me.CheckBox37 = New System.Windows.Forms.CheckBox()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.CheckBox12 = New System.Windows.Forms.CheckBox()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.CheckBox11 = New System.Windows.Forms.CheckBox()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.CheckBox9 = New System.Windows.Forms.CheckBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.CheckBox8 = New System.Windows.Forms.CheckBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.CheckBox7 = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ComboDORVANEX15 = New DRANENIX.ComboDORVANEX()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.ComboDORVANEX16 = New DRANENIX.ComboDORVANEX()
        Me.Label141 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.ComboDORVANEX17 = New DRANENIX.ComboDORVANEX()
        Me.ComboDORVANEX18 = New DRANENIX.ComboDORVANEX()
        Me.Label139 = New System.Windows.Forms.Label()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.CheckBox29 = New System.Windows.Forms.CheckBox()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.CheckBox34 = New System.Windows.Forms.CheckBox()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.CheckBox13 = New System.Windows.Forms.CheckBox()
        Me.Label134 = New System.Windows.Forms.Label()
        Me.CheckBox17 = New System.Windows.Forms.CheckBox()
        Me.Label137 = New System.Windows.Forms.Label()
        Me.TextBox16 = New System.Windows.Forms.TextBox()
        Me.Label138 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.txtOUTL_ID = New System.Windows.Forms.TextBox()
        Me.Form_Header = New System.Windows.Forms.Label()
        Me.GroupBox16 = New System.Windows.Forms.GroupBox()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.ComboBox18 = New DRANENIX.ComboDORVANEX()
        Me.ComboBox19 = New DRANENIX.ComboDORVANEX()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.ComboBox16 = New DRANENIX.ComboDORVANEX()
        Me.ComboBox17 = New DRANENIX.ComboDORVANEX()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.GroupBox20 = New System.Windows.Forms.GroupBox()
        Me.ComboBox37 = New DRANENIX.ComboDORVANEX()
        Me.ComboBox38 = New DRANENIX.ComboDORVANEX()
        Me.Label112 = New System.Windows.Forms.Label()
        Me.Label114 = New System.Windows.Forms.Label()
        Me.ComboBox35 = New DRANENIX.ComboDORVANEX()
        Me.ComboBox36 = New DRANENIX.ComboDORVANEX()
        Me.Label110 = New System.Windows.Forms.Label()
        Me.Label111 = New System.Windows.Forms.Label()
        Me.ComboBox33 = New DRANENIX.ComboDORVANEX()
        Me.ComboBox34 = New DRANENIX.ComboDORVANEX()
        Me.Label107 = New System.Windows.Forms.Label()
        Me.Label109 = New System.Windows.Forms.Label()
        Me.ComboBox31 = New DRANENIX.ComboDORVANEX()
        Me.ComboBox32 = New DRANENIX.ComboDORVANEX()
        Me.Label105 = New System.Windows.Forms.Label()
        Me.Label106 = New System.Windows.Forms.Label()
        Me.ComboBox30 = New DRANENIX.ComboDORVANEX()
        Me.ComboBox29 = New DRANENIX.ComboDORVANEX()
        Me.Label103 = New System.Windows.Forms.Label()
        Me.Label104 = New System.Windows.Forms.Label()
        Me.Label108 = New System.Windows.Forms.Label()
        Me.GroupBox19 = New System.Windows.Forms.GroupBox()
        Me.Label130 = New System.Windows.Forms.Label()
        Me.ComboDORVANEX3 = New DRANENIX.ComboDORVANEX()
        Me.ComboDORVANEX4 = New DRANENIX.ComboDORVANEX()
        Me.TextBox71 = New System.Windows.Forms.TextBox()
        Me.Label133 = New System.Windows.Forms.Label()
        Me.TextBox57 = New System.Windows.Forms.TextBox()
        Me.TextBox61 = New System.Windows.Forms.TextBox()
        Me.TextBox62 = New System.Windows.Forms.TextBox()
        Me.Label115 = New System.Windows.Forms.Label()
        Me.Label116 = New System.Windows.Forms.Label()
        Me.Label117 = New System.Windows.Forms.Label()
        Me.Label119 = New System.Windows.Forms.Label()
        Me.Label129 = New System.Windows.Forms.Label()
        Me.TextBox26 = New System.Windows.Forms.TextBox()
        Me.Label123 = New System.Windows.Forms.Label()
        Me.Label125 = New System.Windows.Forms.Label()
        Me.TextBox68 = New System.Windows.Forms.TextBox()
        Me.Label126 = New System.Windows.Forms.Label()
        Me.TextBox69 = New System.Windows.Forms.TextBox()
        Me.Label127 = New System.Windows.Forms.Label()
        Me.TextBox70 = New System.Windows.Forms.TextBox()
        Me.Label128 = New System.Windows.Forms.Label()
        Me.TextBox63 = New System.Windows.Forms.TextBox()
        Me.TextBox64 = New System.Windows.Forms.TextBox()
        Me.txtVol = New System.Windows.Forms.TextBox()
        Me.Label120 = New System.Windows.Forms.Label()
        Me.Label121 = New System.Windows.Forms.Label()
        Me.Label122 = New System.Windows.Forms.Label()
        Me.Label124 = New System.Windows.Forms.Label()
        Me.GroupBox18 = New System.Windows.Forms.GroupBox()
        Me.ComboDORVANEX13 = New DRANENIX.ComboDORVANEX()
        Me.ComboDORVANEX12 = New DRANENIX.ComboDORVANEX()
        Me.ComboDORVANEX11 = New DRANENIX.ComboDORVANEX()
        Me.ComboDORVANEX10 = New DRANENIX.ComboDORVANEX()
        Me.ComboDORVANEX9 = New DRANENIX.ComboDORVANEX()
        Me.ComboDORVANEX8 = New DRANENIX.ComboDORVANEX()
        Me.ComboDORVANEX7 = New DRANENIX.ComboDORVANEX()
        Me.ComboDORVANEX6 = New DRANENIX.ComboDORVANEX()
        Me.Label131 = New System.Windows.Forms.Label()
        Me.Label99 = New System.Windows.Forms.Label()
        Me.Label100 = New System.Windows.Forms.Label()
        Me.Label101 = New System.Windows.Forms.Label()
        Me.Label102 = New System.Windows.Forms.Label()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.Label95 = New System.Windows.Forms.Label()
        Me.Label96 = New System.Windows.Forms.Label()
        Me.Label97 = New System.Windows.Forms.Label()
        Me.Label98 = New System.Windows.Forms.Label()
        Me.GroupBox17 = New System.Windows.Forms.GroupBox()
        Me.CheckBox22 = New System.Windows.Forms.CheckBox()
        Me.CheckBox21 = New System.Windows.Forms.CheckBox()
        Me.CheckBox20 = New System.Windows.Forms.CheckBox()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.Save = New System.Windows.Forms.ToolStripButton()
        Me.ErrorCheck = New System.Windows.Forms.ToolStripButton()
        Me.PrintMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintPreviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PageSetupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.butDORVANEXPrevious = New System.Windows.Forms.Button()
        Me.butDORVANEXNext = New System.Windows.Forms.Button()
        Me.chbLicenseRice = New System.Windows.Forms.CheckBox()
        Me.lblLicenseRice = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        Me.CheckBox19.Tag = "SPICES_OFFR"
        Me.CheckBox19.Name = "CheckBox19"
        Me.CheckBox18.Tag = "SWEETS_OFFR"
        Me.CheckBox18.Name = "CheckBox18"
        Me.CheckBox16.Tag = "BEVERAGES_OFFR"
        Me.CheckBox16.Name = "CheckBox16"
        Me.CheckBox15.Tag = "ICECREAM_OFFR"
        Me.CheckBox15.Name = "CheckBox15"
        Me.CheckBox14.Tag = "FROZEN_OFFR"
        Me.CheckBox14.Name = "CheckBox14"
        Me.CheckBox10.Tag = "RAW_NOODLES_OFFR"
        Me.CheckBox10.Name = "CheckBox10"
        Me.Label92.Name = "Label92"
        Me.Label93.Name = "Label93"
        Me.Label94.Name = "Label94"
        Me.Label90.Name = "Label90"
        Me.Label84.Name = "Label84"
        Me.Label86.Name = "Label86"
        Me.Label87.Name = "Label87"
        Me.Label88.Name = "Label88"
        Me.Label78.Name = "Label78"
        Me.Label83.Name = "Label83"
        Me.Label76.Name = "Label76"
        Me.ComboBox21.Name = "ComboBox21"
        Me.ComboBox22.Name = "ComboBox22"
        Me.ComboDORVANEX14.LookUp = "REGION_CODE"
        Me.ComboDORVANEX14.Tag = "REGION_CODE"
        Me.ComboDORVANEX14.Name = "ComboDORVANEX14"
        Me.ComboDORVANEX1.LookUp = "SHUKEI_NAME"
        Me.ComboDORVANEX1.Tag = "SHUKEI_CODE"
        Me.ComboDORVANEX1.Name = "ComboDORVANEX1"
        Me.Label21.Name = "Label21"
        Me.Label15.Name = "Label15"
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox37.Tag = "service_ticket_sales"
        Me.CheckBox37.Name = "CheckBox37"
        Me.Label80.Name = "Label80"
        Me.CheckBox12.Tag = "fresh_brewed_coffee_OFFR"
        Me.CheckBox12.Name = "CheckBox12"
        Me.Label79.Name = "Label79"
        Me.CheckBox11.Tag = "fresh_baked_bread_OFFR"
        Me.CheckBox11.Name = "CheckBox11"
        Me.Label77.Name = "Label77"
        Me.CheckBox9.Tag = "Kei_goods_OFFR"
        Me.CheckBox9.Name = "CheckBox9"
        Me.Label20.Name = "Label20"
        Me.CheckBox8.Tag = "fresh_rice_ball_OFFR"
        Me.CheckBox8.Name = "CheckBox8"
        Me.Label16.Name = "Label16"
        Me.CheckBox7.Tag = "fresh_Lunch_box_OFFR"
        Me.CheckBox7.Name = "CheckBox7"
        Me.Label3.Name = "Label3"
        Me.ComboDORVANEX15.Name = "ComboDORVANEX15"
        Me.Label81.Name = "Label81"
        Me.TextBox1.Tag = "NEW_ADDRESS_3"
        Me.TextBox1.Name = "TextBox1"
        Me.Label82.Name = "Label82"
        Me.ComboDORVANEX16.Name = "ComboDORVANEX16"
        Me.Label141.Name = "Label141"
        Me.Label55.Name = "Label55"
        Me.ComboDORVANEX17.Name = "ComboDORVANEX17"
        Me.ComboDORVANEX18.Name = "ComboDORVANEX18"
        Me.Label139.Name = "Label139"
        Me.TextBox9.Tag = "#HOTCHEF_WIDTH"
        Me.TextBox9.Name = "TextBox9"
        Me.Label47.Name = "Label47"
        Me.CheckBox29.Tag = "HOTCHEF_EAT_IN"
        Me.CheckBox29.Name = "CheckBox29"
        Me.Label85.Name = "Label85"
        Me.CheckBox34.Tag = "HOTCHEF_FRESH_COFFEE"
        Me.CheckBox34.Name = "CheckBox34"
        Me.Label89.Name = "Label89"
        Me.CheckBox13.Tag = "HOTCHEF_BAKERY"
        Me.CheckBox13.Name = "CheckBox13"
        Me.Label134.Name = "Label134"
        Me.CheckBox17.Tag = "HOTCHEF_DOOR"
        Me.CheckBox17.Name = "CheckBox17"
        Me.Label137.Name = "Label137"
        Me.TextBox16.Tag = "#HOTCHEF_SALES"
        Me.TextBox16.Name = "TextBox16"
        Me.Label138.Name = "Label138"
        Me.TabControl1.Name = "TabControl1"
        Me.TabPage1.Text = "Location-Traffic"
        Me.TabPage1.Name = "TabPage1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.txtOUTL_ID.Tag = "#outl_ID"
        Me.txtOUTL_ID.Name = "txtOUTL_ID"
        Me.Form_Header.Text = "NEW STORE ATRIBUTES"
        Me.Form_Header.Name = "Form_Header"
        Me.GroupBox16.Name = "GroupBox16"
        Me.Label72.Name = "Label72"
        Me.ComboBox18.Name = "ComboBox18"
        Me.ComboBox19.Name = "ComboBox19"
        Me.Label75.Name = "Label75"
        Me.Label71.Name = "Label71"
        Me.Label74.Name = "Label74"
        Me.ComboBox16.Name = "ComboBox16"
        Me.ComboBox17.Name = "ComboBox17"
        Me.Label73.Name = "Label73"
        Me.TabPage3.Text = "Display Size"
        Me.TabPage3.Name = "TabPage3"
        Me.GroupBox20.Name = "GroupBox20"
        Me.ComboBox37.Name = "ComboBox37"
        Me.ComboBox38.Name = "ComboBox38"
        Me.Label112.Name = "Label112"
        Me.Label114.Name = "Label114"
        Me.ComboBox35.Name = "ComboBox35"
        Me.ComboBox36.Name = "ComboBox36"
        Me.Label110.Name = "Label110"
        Me.Label111.Name = "Label111"
        Me.ComboBox33.Name = "ComboBox33"
        Me.ComboBox34.Name = "ComboBox34"
        Me.Label107.Name = "Label107"
        Me.Label109.Name = "Label109"
        Me.ComboBox31.Name = "ComboBox31"
        Me.ComboBox32.Name = "ComboBox32"
        Me.Label105.Name = "Label105"
        Me.Label106.Name = "Label106"
        Me.ComboBox30.Name = "ComboBox30"
        Me.ComboBox29.Name = "ComboBox29"
        Me.Label103.Name = "Label103"
        Me.Label104.Name = "Label104"
        Me.Label108.Name = "Label108"
        Me.GroupBox19.Name = "GroupBox19"
        Me.Label130.Name = "Label130"
        Me.ComboDORVANEX3.LookUp = "CI_CURVE"
        Me.ComboDORVANEX3.Tag = "CI_CURVE"
        Me.ComboDORVANEX3.Name = "ComboDORVANEX3"
        Me.ComboDORVANEX4.LookUp = "REGION_CODE"
        Me.ComboDORVANEX4.Tag = "REGION_CODE"
        Me.ComboDORVANEX4.Name = "ComboDORVANEX4"
        Me.TextBox71.Tag = "SRVY_DATE"
        Me.TextBox71.Name = "TextBox71"
        Me.Label133.Name = "Label133"
        Me.TextBox57.Tag = "DATE_CLOSED"
        Me.TextBox57.Name = "TextBox57"
        Me.TextBox61.Tag = "DATE_REHAB"
        Me.TextBox61.Name = "TextBox61"
        Me.TextBox62.Tag = "DATE_OPENED"
        Me.TextBox62.Name = "TextBox62"
        Me.Label115.Name = "Label115"
        Me.Label116.Name = "Label116"
        Me.Label117.Name = "Label117"
        Me.Label119.Name = "Label119"
        Me.Label129.Name = "Label129"
        Me.TextBox26.Name = "TextBox26"
        Me.Label123.Name = "Label123"
        Me.Label125.Name = "Label125"
        Me.TextBox68.Name = "TextBox68"
        Me.Label126.Name = "Label126"
        Me.TextBox69.Name = "TextBox69"
        Me.Label127.Name = "Label127"
        Me.TextBox70.Name = "TextBox70"
        Me.Label128.Name = "Label128"
        Me.TextBox63.ReadOnly = True
        Me.TextBox63.Tag = "#SALES_TWO_YEARS_AGO"
        Me.TextBox63.Name = "TextBox63"
        Me.TextBox64.ReadOnly = True
        Me.TextBox64.Tag = "#SALES_LAST_YEAR"
        Me.TextBox64.Name = "TextBox64"
        Me.txtVol.ReadOnly = True
        Me.txtVol.Tag = "#P1_VOL"
        Me.txtVol.Name = "txtVol"
        Me.Label120.Name = "Label120"
        Me.Label121.Name = "Label121"
        Me.Label122.Name = "Label122"
        Me.Label124.Name = "Label124"
        Me.GroupBox18.Name = "GroupBox18"
        Me.ComboDORVANEX13.Name = "ComboDORVANEX13"
        Me.ComboDORVANEX12.Name = "ComboDORVANEX12"
        Me.ComboDORVANEX11.Name = "ComboDORVANEX11"
        Me.ComboDORVANEX10.Name = "ComboDORVANEX10"
        Me.ComboDORVANEX9.Name = "ComboDORVANEX9"
        Me.ComboDORVANEX8.Name = "ComboDORVANEX8"
        Me.ComboDORVANEX7.Name = "ComboDORVANEX7"
        Me.ComboDORVANEX6.Name = "ComboDORVANEX6"
        Me.Label131.Name = "Label131"
        Me.Label99.Name = "Label99"
        Me.Label100.Name = "Label100"
        Me.Label101.Name = "Label101"
        Me.Label102.Name = "Label102"
        Me.Label91.Name = "Label91"
        Me.Label95.Name = "Label95"
        Me.Label96.Name = "Label96"
        Me.Label97.Name = "Label97"
        Me.Label98.Name = "Label98"
        Me.GroupBox17.Name = "GroupBox17"
        Me.CheckBox22.Tag = "MISC_GOODS_OFFR"
        Me.CheckBox22.Name = "CheckBox22"
        Me.CheckBox21.Tag = "LUXURY_GOODS_OFFR"
        Me.CheckBox21.Name = "CheckBox21"
        Me.CheckBox20.Tag = "SEAWEEDS_OFFR"
        Me.CheckBox20.Name = "CheckBox20"
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.Save.Name = "Save"
        Me.ErrorCheck.Name = "ErrorCheck"
        Me.PrintMenu.Name = "PrintMenu"
        Me.PrintPreviewToolStripMenuItem.Name = "PrintPreviewToolStripMenuItem"
        Me.PrintToolStripMenuItem.Name = "PrintToolStripMenuItem"
        Me.PageSetupToolStripMenuItem.Name = "PageSetupToolStripMenuItem"
        Me.butDORVANEXPrevious.Text = "butDORVANEXPrevious"
        Me.butDORVANEXPrevious.Name = "butDORVANEXPrevious"
        Me.butDORVANEXNext.Text = "butDORVANEXNext"
        Me.butDORVANEXNext.Name = "butDORVANEXNext"
        Me.chbLicenseRice.Name = "chbLicenseRice"
        Me.lblLicenseRice.Name = "lblLicenseRice"
        Me.Label110.Text = "Store ID"
        Me.Label110.Location = New System.Drawing.Point(6, 6)
        Me.Label110.Size = New System.Drawing.Size(140, 22)
        Me.txtOUTL_ID.Location = New System.Drawing.Point(150, 6)
        Me.txtOUTL_ID.Size = New System.Drawing.Size(150, 22)
        Me.Label109.Text = "Address Kanji"
        Me.Label109.Location = New System.Drawing.Point(6, 32)
        Me.Label109.Size = New System.Drawing.Size(140, 22)
        Me.TextBox1.Location = New System.Drawing.Point(150, 32)
        Me.TextBox1.Size = New System.Drawing.Size(150, 22)
        Me.Label15.Text = "Shukei Name"
        Me.Label15.Location = New System.Drawing.Point(6, 58)
        Me.Label15.Size = New System.Drawing.Size(140, 22)
        Me.ComboDORVANEX1.Location = New System.Drawing.Point(150, 58)
        Me.ComboDORVANEX1.Size = New System.Drawing.Size(150, 22)
        Me.Label21.Text = "Region"
        Me.Label21.Location = New System.Drawing.Point(6, 84)
        Me.Label21.Size = New System.Drawing.Size(140, 22)
        Me.ComboDORVANEX14.Location = New System.Drawing.Point(150, 84)
        Me.ComboDORVANEX14.Size = New System.Drawing.Size(150, 22)
        Me.GroupBox16.Text = "23. Hot Chef - Seicomart Only"
        Me.CheckBox17.Text = "Entrance"
        Me.CheckBox17.Location = New System.Drawing.Point(6, 20)
        Me.CheckBox17.Size = New System.Drawing.Size(294, 22)
        Me.CheckBox13.Text = "Bakery"
        Me.CheckBox13.Location = New System.Drawing.Point(6, 46)
        Me.CheckBox13.Size = New System.Drawing.Size(294, 22)
        Me.CheckBox34.Text = "Fresh coffee"
        Me.CheckBox34.Location = New System.Drawing.Point(6, 72)
        Me.CheckBox34.Size = New System.Drawing.Size(294, 22)
        Me.CheckBox29.Text = "Eat-In"
        Me.CheckBox29.Location = New System.Drawing.Point(6, 98)
        Me.CheckBox29.Size = New System.Drawing.Size(294, 22)
        Me.Label3.Text = "Width"
        Me.Label3.Location = New System.Drawing.Point(6, 124)
        Me.Label3.Size = New System.Drawing.Size(140, 22)
        Me.TextBox9.Location = New System.Drawing.Point(150, 124)
        Me.TextBox9.Size = New System.Drawing.Size(150, 22)
        Me.Label134.Text = "Sales"
        Me.Label134.Location = New System.Drawing.Point(6, 150)
        Me.Label134.Size = New System.Drawing.Size(140, 22)
        Me.TextBox16.Location = New System.Drawing.Point(150, 150)
        Me.TextBox16.Size = New System.Drawing.Size(150, 22)
        Me.GroupBox16.Controls.AddRange(New System.Windows.Forms.Control() {Me.CheckBox17, Me.CheckBox13, Me.CheckBox34, Me.CheckBox29, Me.Label3, Me.TextBox9, Me.Label134, Me.TextBox16})
        Me.GroupBox16.Location = New System.Drawing.Point(314, 6)
        Me.GroupBox16.Size = New System.Drawing.Size(306, 178)
        Me.GroupBox18.Text = "20. License for Required Items"
        Me.chbLicenseRice.Text = "Rice"
        Me.chbLicenseRice.Location = New System.Drawing.Point(6, 20)
        Me.chbLicenseRice.Size = New System.Drawing.Size(294, 22)
        Me.GroupBox18.Controls.AddRange(New System.Windows.Forms.Control() {Me.chbLicenseRice})
        Me.GroupBox18.Location = New System.Drawing.Point(314, 190)
        Me.GroupBox18.Size = New System.Drawing.Size(306, 48)
        Me.TabPage1.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label110, Me.txtOUTL_ID, Me.Label109, Me.TextBox1, Me.Label15, Me.ComboDORVANEX1, Me.Label21, Me.ComboDORVANEX14,
            Me.GroupBox16, Me.GroupBox18})
        Me.TabPage1.AutoScroll = True
        Me.GroupBox17.Text = "22. Products Offered"
        Me.CheckBox10.Text = "Raw Noodles"
        Me.CheckBox10.Location = New System.Drawing.Point(6, 20)
        Me.CheckBox10.Size = New System.Drawing.Size(294, 22)
        Me.CheckBox14.Text = "Frozen Food"
        Me.CheckBox14.Location = New System.Drawing.Point(6, 46)
        Me.CheckBox14.Size = New System.Drawing.Size(294, 22)
        Me.CheckBox15.Text = "Ice Cream"
        Me.CheckBox15.Location = New System.Drawing.Point(6, 72)
        Me.CheckBox15.Size = New System.Drawing.Size(294, 22)
        Me.CheckBox16.Text = "Beverages, Water"
        Me.CheckBox16.Location = New System.Drawing.Point(6, 98)
        Me.CheckBox16.Size = New System.Drawing.Size(294, 22)
        Me.CheckBox18.Text = "Sweets"
        Me.CheckBox18.Location = New System.Drawing.Point(6, 124)
        Me.CheckBox18.Size = New System.Drawing.Size(294, 22)
        Me.CheckBox19.Text = "Spices"
        Me.CheckBox19.Location = New System.Drawing.Point(6, 150)
        Me.CheckBox19.Size = New System.Drawing.Size(294, 22)
        Me.CheckBox20.Text = "Seaweeds"
        Me.CheckBox20.Location = New System.Drawing.Point(6, 176)
        Me.CheckBox20.Size = New System.Drawing.Size(294, 22)
        Me.CheckBox21.Text = "Luxury Goods"
        Me.CheckBox21.Location = New System.Drawing.Point(6, 202)
        Me.CheckBox21.Size = New System.Drawing.Size(294, 22)
        Me.CheckBox22.Text = "Miscellaneous"
        Me.CheckBox22.Location = New System.Drawing.Point(6, 228)
        Me.CheckBox22.Size = New System.Drawing.Size(294, 22)
        Me.CheckBox7.Text = "Lunch box"
        Me.CheckBox7.Location = New System.Drawing.Point(6, 254)
        Me.CheckBox7.Size = New System.Drawing.Size(294, 22)
        Me.CheckBox8.Text = "Rice Ball"
        Me.CheckBox8.Location = New System.Drawing.Point(6, 280)
        Me.CheckBox8.Size = New System.Drawing.Size(294, 22)
        Me.CheckBox9.Text = "Kei goods"
        Me.CheckBox9.Location = New System.Drawing.Point(6, 306)
        Me.CheckBox9.Size = New System.Drawing.Size(294, 22)
        Me.CheckBox11.Text = "Fresh Baked Bread"
        Me.CheckBox11.Location = New System.Drawing.Point(6, 332)
        Me.CheckBox11.Size = New System.Drawing.Size(294, 22)
        Me.CheckBox12.Text = "Fresh Brewed Coffee"
        Me.CheckBox12.Location = New System.Drawing.Point(6, 358)
        Me.CheckBox12.Size = New System.Drawing.Size(294, 22)
        Me.CheckBox37.Text = "Service Ticket Sales"
        Me.CheckBox37.Location = New System.Drawing.Point(6, 384)
        Me.CheckBox37.Size = New System.Drawing.Size(294, 22)
        Me.GroupBox17.Controls.AddRange(New System.Windows.Forms.Control() {Me.CheckBox10, Me.CheckBox14, Me.CheckBox15, Me.CheckBox16, Me.CheckBox18, Me.CheckBox19, Me.CheckBox20, Me.CheckBox21,
            Me.CheckBox22, Me.CheckBox7, Me.CheckBox8, Me.CheckBox9, Me.CheckBox11, Me.CheckBox12, Me.CheckBox37})
        Me.GroupBox17.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox17.Size = New System.Drawing.Size(306, 412)
        Me.GroupBox19.Text = "24. Annual Sales Estimate ( 1000 Yens)"
        Me.Label137.Text = "Annual CVS ( 000 )"
        Me.Label137.Location = New System.Drawing.Point(6, 20)
        Me.Label137.Size = New System.Drawing.Size(140, 22)
        Me.txtVol.Location = New System.Drawing.Point(150, 20)
        Me.txtVol.Size = New System.Drawing.Size(150, 22)
        Me.Label131.Text = "Last Year"
        Me.Label131.Location = New System.Drawing.Point(6, 46)
        Me.Label131.Size = New System.Drawing.Size(140, 22)
        Me.TextBox64.Location = New System.Drawing.Point(150, 46)
        Me.TextBox64.Size = New System.Drawing.Size(150, 22)
        Me.Label129.Text = "Two Years Ago"
        Me.Label129.Location = New System.Drawing.Point(6, 72)
        Me.Label129.Size = New System.Drawing.Size(140, 22)
        Me.TextBox63.Location = New System.Drawing.Point(150, 72)
        Me.TextBox63.Size = New System.Drawing.Size(150, 22)
        Me.GroupBox19.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label137, Me.txtVol, Me.Label131, Me.TextBox64, Me.Label129, Me.TextBox63})
        Me.GroupBox19.Location = New System.Drawing.Point(314, 6)
        Me.GroupBox19.Size = New System.Drawing.Size(306, 100)
        Me.GroupBox20.Text = "25. Newbuild / Alter / Close"
        Me.Label127.Text = "Date Opened"
        Me.Label127.Location = New System.Drawing.Point(6, 20)
        Me.Label127.Size = New System.Drawing.Size(140, 22)
        Me.TextBox62.Location = New System.Drawing.Point(150, 20)
        Me.TextBox62.Size = New System.Drawing.Size(150, 22)
        Me.Label126.Text = "Date Rehab"
        Me.Label126.Location = New System.Drawing.Point(6, 46)
        Me.Label126.Size = New System.Drawing.Size(140, 22)
        Me.TextBox61.Location = New System.Drawing.Point(150, 46)
        Me.TextBox61.Size = New System.Drawing.Size(150, 22)
        Me.Label125.Text = "Date Closed"
        Me.Label125.Location = New System.Drawing.Point(6, 72)
        Me.Label125.Size = New System.Drawing.Size(140, 22)
        Me.TextBox57.Location = New System.Drawing.Point(150, 72)
        Me.TextBox57.Size = New System.Drawing.Size(150, 22)
        Me.Label133.Text = "Survey Date"
        Me.Label133.Location = New System.Drawing.Point(6, 98)
        Me.Label133.Size = New System.Drawing.Size(140, 22)
        Me.TextBox71.Location = New System.Drawing.Point(150, 98)
        Me.TextBox71.Size = New System.Drawing.Size(150, 22)
        Me.Label130.Text = "Decay curve"
        Me.Label130.Location = New System.Drawing.Point(6, 124)
        Me.Label130.Size = New System.Drawing.Size(140, 22)
        Me.ComboDORVANEX3.Location = New System.Drawing.Point(150, 124)
        Me.ComboDORVANEX3.Size = New System.Drawing.Size(150, 22)
        Me.GroupBox20.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label127, Me.TextBox62, Me.Label126, Me.TextBox61, Me.Label125, Me.TextBox57, Me.Label133, Me.TextBox71,
            Me.Label130, Me.ComboDORVANEX3})
        Me.GroupBox20.Location = New System.Drawing.Point(314, 112)
        Me.GroupBox20.Size = New System.Drawing.Size(306, 152)
        Me.TabPage3.Controls.AddRange(New System.Windows.Forms.Control() {Me.GroupBox17, Me.GroupBox19, Me.GroupBox20})
        Me.TabPage3.AutoScroll = True
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Dim pnlNoColumn As New System.Windows.Forms.Panel()
        pnlNoColumn.Visible = False
        pnlNoColumn.Controls.AddRange(New System.Windows.Forms.Control() {Me.CheckBox6, Me.ComboBox21, Me.ComboBox22, Me.ComboBox16, Me.ComboBox17, Me.ComboBox18, Me.ComboBox19, Me.ComboBox29,
            Me.ComboBox30, Me.ComboBox31, Me.ComboBox32, Me.ComboBox33, Me.ComboBox34, Me.ComboBox35, Me.ComboBox36, Me.ComboBox37,
            Me.ComboBox38, Me.ComboDORVANEX10, Me.ComboDORVANEX11, Me.ComboDORVANEX12, Me.ComboDORVANEX13, Me.ComboDORVANEX15, Me.ComboDORVANEX16, Me.ComboDORVANEX17,
            Me.ComboDORVANEX18, Me.ComboDORVANEX4, Me.ComboDORVANEX6, Me.ComboDORVANEX7, Me.ComboDORVANEX8, Me.ComboDORVANEX9, Me.Label100, Me.Label101,
            Me.Label102, Me.Label103, Me.Label104, Me.Label105, Me.Label106, Me.Label107, Me.Label108, Me.Label111,
            Me.Label112, Me.Label114, Me.Label115, Me.Label116, Me.Label117, Me.Label119, Me.Label120, Me.Label121,
            Me.Label122, Me.Label123, Me.Label124, Me.Label128, Me.Label138, Me.Label139, Me.Label141, Me.Label16,
            Me.Label20, Me.Label47, Me.Label55, Me.Label71, Me.Label72, Me.Label73, Me.Label74, Me.Label75,
            Me.Label76, Me.Label77, Me.Label78, Me.Label79, Me.Label80, Me.Label81, Me.Label82, Me.Label83,
            Me.Label84, Me.Label85, Me.Label86, Me.Label87, Me.Label88, Me.Label89, Me.Label90, Me.Label91,
            Me.Label92, Me.Label93, Me.Label94, Me.Label95, Me.Label96, Me.Label97, Me.Label98, Me.Label99,
            Me.lblLicenseRice, Me.TextBox26, Me.TextBox68, Me.TextBox69, Me.TextBox70})
        Me.Controls.Add(pnlNoColumn)
        Me.Save.Text = "Save"
        Me.ErrorCheck.Text = "Error Check"
        Me.PrintMenu.Text = "Print"
        Me.PrintPreviewToolStripMenuItem.Text = "Print Preview"
        Me.PrintToolStripMenuItem.Text = "Print"
        Me.PageSetupToolStripMenuItem.Text = "Page Setup"
        Me.PrintMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PrintPreviewToolStripMenuItem, Me.PrintToolStripMenuItem, Me.PageSetupToolStripMenuItem})
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Save, Me.ErrorCheck, Me.PrintMenu})
        Me.Form_Header.Location = New System.Drawing.Point(8, 28)
        Me.Form_Header.Size = New System.Drawing.Size(500, 22)
        Me.chbLicenseRice.Tag = "LICENSE_RICE"
        Me.butDORVANEXPrevious.Location = New System.Drawing.Point(700, 26)
        Me.butDORVANEXPrevious.Size = New System.Drawing.Size(40, 24)
        Me.butDORVANEXPrevious.Text = "<"
        Me.butDORVANEXNext.Location = New System.Drawing.Point(744, 26)
        Me.butDORVANEXNext.Size = New System.Drawing.Size(40, 24)
        Me.butDORVANEXNext.Text = ">"
        Me.TabControl1.Location = New System.Drawing.Point(8, 56)
        Me.TabControl1.Size = New System.Drawing.Size(940, 520)
        Me.DataGridView1.Location = New System.Drawing.Point(8, 582)
        Me.DataGridView1.Size = New System.Drawing.Size(940, 110)
        Me.PrintPreviewDialog1.Document = Me.PrintDocument1
        Me.PrintDialog1.Document = Me.PrintDocument1
        Me.PageSetupDialog1.Document = Me.PrintDocument1
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.Form_Header)
        Me.Controls.Add(Me.butDORVANEXPrevious)
        Me.Controls.Add(Me.butDORVANEXNext)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(956, 700)
        Me.Name = "frmOnePAGER_JP1"
        Me.Text = "Store Atributes"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
