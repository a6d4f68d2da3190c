Partial Class frmRO_JP


    ''' <summary>
    ''' Creates the form's controls. Tags, BCGfield and LookUp name the columns the form's code reads
    ''' and writes; they are those of the same-named controls of the Japan survey layout (frmTabletJP).
    ''' The store box txtStore holds OUTL_ID (the column the template save leaves out). Input controls
    ''' for which no column is named there take no part in load and save and stay off the tab pages, as
    ''' does the second REGION_CODE combo (ComboDORVANEX4): a new tactic's insert names each column once.
    ''' </summary>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.RectangleShape4 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape3 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.Save = New System.Windows.Forms.ToolStripButton()
        Me.ErrorCheck = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.RectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape2 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape8 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape9 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape10 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape11 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape12 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape13 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape5 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape6 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape7 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape14 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.LineShape1 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Picture = New System.Windows.Forms.ToolStripButton()
        Me.CENTERMAP = New System.Windows.Forms.ToolStripButton()
        Me.CreateTactic = New System.Windows.Forms.ToolStripButton()
        Me.Tipo_Tactica = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.cbo_Templates = New System.Windows.Forms.ToolStripComboBox()
        Me.TSB_TEMPLATE = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.ComboDORVANEX1 = New DRANENIX.ComboDORVANEX()
        Me.ComboDORVANEX15 = New DRANENIX.ComboDORVANEX()
        Me.ComboDORVANEX14 = New DRANENIX.ComboDORVANEX()
        Me.CheckBox6 = New System.Windows.Forms.CheckBox()
        Me.cboEX_KANJI_BRAND = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ComboBox2 = New DRANENIX.ComboDORVANEX()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.ComboBox6 = New DRANENIX.ComboDORVANEX()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.ComboBox5 = New DRANENIX.ComboDORVANEX()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cboCVSBrand = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.txtStore = New System.Windows.Forms.TextBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.ComboBox10 = New DRANENIX.ComboDORVANEX()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.ComboBox9 = New DRANENIX.ComboDORVANEX()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.ComboBox8 = New DRANENIX.ComboDORVANEX()
        Me.Label118 = New System.Windows.Forms.Label()
        Me.ComboBox7 = New DRANENIX.ComboDORVANEX()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.ComboBox4 = New DRANENIX.ComboDORVANEX()
        Me.ComboBox3 = New DRANENIX.ComboDORVANEX()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.ComboBox15 = New DRANENIX.ComboDORVANEX()
        Me.ComboBox11 = New DRANENIX.ComboDORVANEX()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.TextBox30 = New System.Windows.Forms.TextBox()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.GroupBox15 = New System.Windows.Forms.GroupBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.ComboDORVANEX2 = New DRANENIX.ComboDORVANEX()
        Me.TextBox43 = New System.Windows.Forms.TextBox()
        Me.ComboBox13 = New DRANENIX.ComboDORVANEX()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.TextBox42 = New System.Windows.Forms.TextBox()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.TextBox73 = New System.Windows.Forms.TextBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.ComboDORVANEX5 = New DRANENIX.ComboDORVANEX()
        Me.TextBox15 = New System.Windows.Forms.TextBox()
        Me.TextBox14 = New System.Windows.Forms.TextBox()
        Me.TextBox13 = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.TextBox17 = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.TextBox18 = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.TextBox29 = New System.Windows.Forms.TextBox()
        Me.TextBox31 = New System.Windows.Forms.TextBox()
        Me.TextBox32 = New System.Windows.Forms.TextBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.CheckBox33 = New System.Windows.Forms.CheckBox()
        Me.CheckBox32 = New System.Windows.Forms.CheckBox()
        Me.CheckBox31 = New System.Windows.Forms.CheckBox()
        Me.CheckBox30 = New System.Windows.Forms.CheckBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.CheckBox36 = New System.Windows.Forms.CheckBox()
        Me.CheckBox35 = New System.Windows.Forms.CheckBox()
        Me.chbLicenseRice = New System.Windows.Forms.CheckBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.lblLicenseRice = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.TextBox40 = New System.Windows.Forms.TextBox()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.TextBox36 = New System.Windows.Forms.TextBox()
        Me.TextBox37 = New System.Windows.Forms.TextBox()
        Me.TextBox38 = New System.Windows.Forms.TextBox()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.Label132 = New System.Windows.Forms.Label()
        Me.TextBox16 = New System.Windows.Forms.TextBox()
        Me.Label134 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.CheckBox28 = New System.Windows.Forms.CheckBox()
        Me.CheckBox27 = New System.Windows.Forms.CheckBox()
        Me.CheckBox26 = New System.Windows.Forms.CheckBox()
        Me.CheckBox25 = New System.Windows.Forms.CheckBox()
        Me.CheckBox24 = New System.Windows.Forms.CheckBox()
        Me.CheckBox23 = New System.Windows.Forms.CheckBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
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
        Me.Label96 = New System.Windows.Forms.Label()
        Me.GroupBox17 = New System.Windows.Forms.GroupBox()
        Me.CheckBox22 = New System.Windows.Forms.CheckBox()
        Me.CheckBox21 = New System.Windows.Forms.CheckBox()
        Me.CheckBox20 = New System.Windows.Forms.CheckBox()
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
        Me.ComboDORVANEX16 = New DRANENIX.ComboDORVANEX()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.ComboDORVANEX13 = New DRANENIX.ComboDORVANEX()
        Me.ComboDORVANEX12 = New DRANENIX.ComboDORVANEX()
        Me.ComboDORVANEX11 = New DRANENIX.ComboDORVANEX()
        Me.ComboDORVANEX10 = New DRANENIX.ComboDORVANEX()
        Me.ComboDORVANEX9 = New DRANENIX.ComboDORVANEX()
        Me.ComboDORVANEX8 = New DRANENIX.ComboDORVANEX()
        Me.ComboDORVANEX7 = New DRANENIX.ComboDORVANEX()
        Me.ComboDORVANEX6 = New DRANENIX.ComboDORVANEX()
        Me.Label99 = New System.Windows.Forms.Label()
        Me.Label100 = New System.Windows.Forms.Label()
        Me.Label101 = New System.Windows.Forms.Label()
        Me.Label102 = New System.Windows.Forms.Label()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.Label95 = New System.Windows.Forms.Label()
        Me.Label97 = New System.Windows.Forms.Label()
        Me.Label98 = New System.Windows.Forms.Label()
        Me.CheckBox37 = New System.Windows.Forms.CheckBox()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.CheckBox12 = New System.Windows.Forms.CheckBox()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.CheckBox11 = New System.Windows.Forms.CheckBox()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.CheckBox9 = New System.Windows.Forms.CheckBox()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.CheckBox8 = New System.Windows.Forms.CheckBox()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.CheckBox7 = New System.Windows.Forms.CheckBox()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.CheckBox17 = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ComboDORVANEX17 = New DRANENIX.ComboDORVANEX()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.ComboDORVANEX18 = New DRANENIX.ComboDORVANEX()
        Me.CheckBox34 = New System.Windows.Forms.CheckBox()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.CheckBox13 = New System.Windows.Forms.CheckBox()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.ComboDORVANEX20 = New DRANENIX.ComboDORVANEX()
        Me.Label131 = New System.Windows.Forms.Label()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.Label135 = New System.Windows.Forms.Label()
        Me.CheckBox29 = New System.Windows.Forms.CheckBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label113 = New System.Windows.Forms.Label()
        Me.ComboDORVANEX19 = New DRANENIX.ComboDORVANEX()
        Me.ComboDORVANEX21 = New DRANENIX.ComboDORVANEX()
        Me.Label136 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.Save.Text = "Guardar"
        Me.Save.Name = "Save"
        Me.ErrorCheck.Text = "ToolStripButton3"
        Me.ErrorCheck.Name = "ErrorCheck"
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.Picture.Name = "Picture"
        Me.CENTERMAP.Name = "CENTERMAP"
        Me.CreateTactic.Name = "CreateTactic"
        Me.Tipo_Tactica.Name = "Tipo_Tactica"
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.cbo_Templates.Name = "cbo_Templates"
        Me.TSB_TEMPLATE.Name = "TSB_TEMPLATE"
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.TabControl1.Name = "TabControl1"
        Me.TabPage1.Text = "Location-Traffic"
        Me.TabPage1.Name = "TabPage1"
        Me.GroupBox1.Name = "GroupBox1"
        Me.Label20.Text = "35001-45000"
        Me.Label20.Name = "Label20"
        Me.TextBox1.Tag = "NEW_ADDRESS_3"
        Me.TextBox1.Name = "TextBox1"
        Me.ComboDORVANEX1.LookUp = "SHUKEI_NAME"
        Me.ComboDORVANEX1.Tag = "SHUKEI_CODE"
        Me.ComboDORVANEX1.Name = "ComboDORVANEX1"
        Me.ComboDORVANEX15.Name = "ComboDORVANEX15"
        Me.ComboDORVANEX14.LookUp = "REGION_CODE"
        Me.ComboDORVANEX14.Tag = "REGION_CODE"
        Me.ComboDORVANEX14.Name = "ComboDORVANEX14"
        Me.CheckBox6.Text = "CheckBox6"
        Me.CheckBox6.Name = "CheckBox6"
        Me.cboEX_KANJI_BRAND.Tag = "EX_KANJI_BRAND"
        Me.cboEX_KANJI_BRAND.Name = "cboEX_KANJI_BRAND"
        Me.Label10.Text = "< 10 M"
        Me.Label10.Name = "Label10"
        Me.ComboBox2.Name = "ComboBox2"
        Me.Label46.Text = "26-30M"
        Me.Label46.Name = "Label46"
        Me.ComboBox6.Name = "ComboBox6"
        Me.Label21.Text = "Region"
        Me.Label21.Name = "Label21"
        Me.Label15.Text = "Shukei Name"
        Me.Label15.Name = "Label15"
        Me.Label41.Text = "7. Location"
        Me.Label41.Name = "Label41"
        Me.ComboBox5.Name = "ComboBox5"
        Me.Label14.Text = "Japanese Brand"
        Me.Label14.Name = "Label14"
        Me.TextBox6.Name = "TextBox6"
        Me.Label13.Text = "101-150M"
        Me.Label13.Name = "Label13"
        Me.cboCVSBrand.Name = "cboCVSBrand"
        Me.Label9.Text = "Suburb"
        Me.Label9.Name = "Label9"
        Me.TextBox3.Tag = "NEW_ADDRESS_KANA_3"
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox5.Tag = "#STORE_ID"
        Me.TextBox5.Name = "TextBox5"
        Me.Label1.Text = "CVS Brand"
        Me.Label1.Name = "Label1"
        Me.TextBox7.Name = "TextBox7"
        Me.Label2.Text = "Depth"
        Me.Label2.Name = "Label2"
        Me.Label8.Text = "Store Name"
        Me.Label8.Name = "Label8"
        Me.Label6.Text = "6. Lot Size"
        Me.Label6.Name = "Label6"
        Me.Label4.Name = "Label4"
        Me.TextBox4.Tag = "NEW_ADDRESS_KANA_2"
        Me.TextBox4.Name = "TextBox4"
        Me.txtStore.Name = "txtStore"
        Me.txtStore.Tag = "#OUTL_ID"
        Me.txtStore.Location = New System.Drawing.Point(6, 504)
        Me.txtStore.Size = New System.Drawing.Size(130, 22)
        Me.GroupBox6.Name = "GroupBox6"
        Me.ComboBox10.Name = "ComboBox10"
        Me.Label24.Text = "25001-35000"
        Me.Label24.Name = "Label24"
        Me.Label22.Text = "> 45000"
        Me.Label22.Name = "Label22"
        Me.Label19.Text = ">150M"
        Me.Label19.Name = "Label19"
        Me.ComboBox9.Name = "ComboBox9"
        Me.GroupBox2.Name = "GroupBox2"
        Me.Label12.Text = "76-100M"
        Me.Label12.Name = "Label12"
        Me.Label11.Text = "Sunday"
        Me.Label11.Name = "Label11"
        Me.Label17.Text = "16-20M"
        Me.Label17.Name = "Label17"
        Me.ComboBox8.Name = "ComboBox8"
        Me.Label118.Text = "Sweets"
        Me.Label118.Name = "Label118"
        Me.ComboBox7.Name = "ComboBox7"
        Me.Label18.Text = "21-25M"
        Me.Label18.Name = "Label18"
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox3.Name = "ComboBox3"
        Me.Label23.Text = "Front"
        Me.Label23.Name = "Label23"
        Me.GroupBox5.Name = "GroupBox5"
        Me.CheckBox5.Tag = "LOCATION_RESIDENTIAL"
        Me.CheckBox5.Text = "Residential"
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox4.Tag = "LOCATION_SHOPPING"
        Me.CheckBox4.Text = "Shopping"
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox3.Tag = "LOCATION_CORNER"
        Me.CheckBox3.Text = "Corner"
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox2.Tag = "LOCATION_T_INT"
        Me.CheckBox2.Text = "T-Intersection"
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox1.Tag = "LOCATION_INSIDE_OTHER"
        Me.CheckBox1.Text = "Inside/Other"
        Me.CheckBox1.Name = "CheckBox1"
        Me.Label7.Text = "51-75M"
        Me.Label7.Name = "Label7"
        Me.GroupBox3.Name = "GroupBox3"
        Me.Label70.Text = "Access Side"
        Me.Label70.Name = "Label70"
        Me.Label66.Text = "Mailbox"
        Me.Label66.Name = "Label66"
        Me.Label63.Text = "No. of Freezer Doors"
        Me.Label63.Name = "Label63"
        Me.ComboBox15.Name = "ComboBox15"
        Me.ComboBox11.Name = "ComboBox11"
        Me.GroupBox11.Name = "GroupBox11"
        Me.TextBox30.Tag = "#SALES_AREA_SIZE"
        Me.TextBox30.Name = "TextBox30"
        Me.Label50.Text = "Entrance"
        Me.Label50.Name = "Label50"
        Me.GroupBox15.Name = "GroupBox15"
        Me.Label16.Text = "11-15M"
        Me.Label16.Name = "Label16"
        Me.Label5.Text = "Side"
        Me.Label5.Name = "Label5"
        Me.Label65.Text = "16. Special Fixtures "
        Me.Label65.Name = "Label65"
        Me.ComboDORVANEX2.LookUp = "CITY_NAME"
        Me.ComboDORVANEX2.Tag = "CITY_CODE"
        Me.ComboDORVANEX2.Name = "ComboDORVANEX2"
        Me.TextBox43.Tag = "#PARKING_ENTRANCES_CNT"
        Me.TextBox43.Name = "TextBox43"
        Me.ComboBox13.Name = "ComboBox13"
        Me.Label68.Text = "5. Number of Lanes"
        Me.Label68.Name = "Label68"
        Me.TextBox42.Tag = "#DEDICATED_PARKING_CNT"
        Me.TextBox42.Name = "TextBox42"
        Me.Label64.Text = "2 LANES"
        Me.Label64.Name = "Label64"
        Me.TextBox73.Name = "TextBox73"
        Me.TabPage2.Text = "Hours-Facilities-Price-Parking"
        Me.TabPage2.Name = "TabPage2"
        Me.GroupBox7.Name = "GroupBox7"
        Me.ComboDORVANEX5.Name = "ComboDORVANEX5"
        Me.TextBox15.Tag = "#SUN_HOURS"
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox14.Tag = "#SAT_HOURS"
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox13.Tag = "#MON_FRI_HOURS"
        Me.TextBox13.Name = "TextBox13"
        Me.Label29.Text = "15001-20000"
        Me.Label29.Name = "Label29"
        Me.Label28.Text = "Primary"
        Me.Label28.Name = "Label28"
        Me.Label25.Text = "Saturday"
        Me.Label25.Name = "Label25"
        Me.Label26.Text = "20001-25000"
        Me.Label26.Name = "Label26"
        Me.Label27.Text = "Secondary"
        Me.Label27.Name = "Label27"
        Me.GroupBox8.Name = "GroupBox8"
        Me.TextBox17.Tag = "#EXPRESS_REGISTER_CNT"
        Me.TextBox17.Name = "TextBox17"
        Me.Label31.Text = "10001-15000"
        Me.Label31.Name = "Label31"
        Me.TextBox18.Tag = "#REGULAR_REGISTER_CNT"
        Me.TextBox18.Name = "TextBox18"
        Me.Label32.Text = "< 2500"
        Me.Label32.Name = "Label32"
        Me.Label34.Text = "14. Hours Open"
        Me.Label34.Name = "Label34"
        Me.GroupBox12.Name = "GroupBox12"
        Me.TextBox29.Tag = "#OPEN_CASE_WIDTH"
        Me.TextBox29.Name = "TextBox29"
        Me.TextBox31.Tag = "#REFRIGERATOR_DOOR_CNT"
        Me.TextBox31.Name = "TextBox31"
        Me.TextBox32.Tag = "#FREEZER_DOOR_CNT"
        Me.TextBox32.Name = "TextBox32"
        Me.Label48.Text = "Access Front"
        Me.Label48.Name = "Label48"
        Me.Label49.Text = "11. Sales Area (sq m)"
        Me.Label49.Name = "Label49"
        Me.Label51.Text = "Express"
        Me.Label51.Name = "Label51"
        Me.Label53.Text = "15.No. of Registers"
        Me.Label53.Name = "Label53"
        Me.GroupBox9.Name = "GroupBox9"
        Me.CheckBox33.Tag = "MAILBOX_OFFR"
        Me.CheckBox33.Name = "CheckBox33"
        Me.CheckBox32.Tag = "ATM_OFFR"
        Me.CheckBox32.Name = "CheckBox32"
        Me.CheckBox31.Tag = "UTILITY_PMT_OFFR"
        Me.CheckBox31.Name = "CheckBox31"
        Me.CheckBox30.Tag = "MULTIMEDIA_STATION_OFFR"
        Me.CheckBox30.Name = "CheckBox30"
        Me.Label36.Text = "2501-5000"
        Me.Label36.Name = "Label36"
        Me.Label30.Text = "NONE"
        Me.Label30.Name = "Label30"
        Me.Label33.Text = "Mon - Fri"
        Me.Label33.Name = "Label33"
        Me.Label35.Text = "7001-10000"
        Me.Label35.Name = "Label35"
        Me.Label37.Text = "5001-7000"
        Me.Label37.Name = "Label37"
        Me.GroupBox13.Name = "GroupBox13"
        Me.CheckBox36.Tag = "LICENSE_LIQUOR"
        Me.CheckBox36.Name = "CheckBox36"
        Me.CheckBox35.Tag = "LICENSE_TOBACCO"
        Me.CheckBox35.Name = "CheckBox35"
        Me.chbLicenseRice.Tag = "LICENSE_RICE"
        Me.chbLicenseRice.Name = "chbLicenseRice"
        Me.Label52.Text = "Regular"
        Me.Label52.Name = "Label52"
        Me.Label54.Text = "10. No of Parking"
        Me.Label54.Name = "Label54"
        Me.lblLicenseRice.Text = "Rice"
        Me.lblLicenseRice.Name = "lblLicenseRice"
        Me.Label57.Text = "4 LANES"
        Me.Label57.Name = "Label57"
        Me.GroupBox14.Name = "GroupBox14"
        Me.TextBox40.Tag = "#PRICE_RICE"
        Me.TextBox40.Name = "TextBox40"
        Me.Label62.Text = "1 LANE"
        Me.Label62.Name = "Label62"
        Me.TextBox36.Tag = "#PRICE_BREAD"
        Me.TextBox36.Name = "TextBox36"
        Me.TextBox37.Tag = "#PRICE_MILK"
        Me.TextBox37.Name = "TextBox37"
        Me.TextBox38.Tag = "#PRICE_EGG"
        Me.TextBox38.Name = "TextBox38"
        Me.Label56.Text = "41-50M"
        Me.Label56.Name = "Label56"
        Me.Label58.Text = "NO MIDDLE LINE"
        Me.Label58.Name = "Label58"
        Me.Label59.Text = "Open Case Width"
        Me.Label59.Name = "Label59"
        Me.Label60.Text = "No. of Cooler Doors"
        Me.Label60.Name = "Label60"
        Me.GroupBox10.Name = "GroupBox10"
        Me.Label132.Text = "23. Hot Chef - Seicomart Only"
        Me.Label132.Name = "Label132"
        Me.TextBox16.Tag = "#HOTCHEF_SALES"
        Me.TextBox16.Name = "TextBox16"
        Me.Label134.Text = "Sales"
        Me.Label134.Name = "Label134"
        Me.GroupBox4.Name = "GroupBox4"
        Me.CheckBox28.Tag = "FF_OTHER"
        Me.CheckBox28.Name = "CheckBox28"
        Me.CheckBox27.Tag = "FF_NOODLES"
        Me.CheckBox27.Name = "CheckBox27"
        Me.CheckBox26.Tag = "FF_FRIED_CHICKEN"
        Me.CheckBox26.Name = "CheckBox26"
        Me.CheckBox25.Tag = "FF_HAMBURGER"
        Me.CheckBox25.Name = "CheckBox25"
        Me.CheckBox24.Tag = "FF_ODEN"
        Me.CheckBox24.Name = "CheckBox24"
        Me.CheckBox23.Tag = "FF_MUSHI_MANJU"
        Me.CheckBox23.Name = "CheckBox23"
        Me.Label43.Text = "28. Daily Traffic Count"
        Me.Label43.Name = "Label43"
        Me.Label45.Text = "Brand Code"
        Me.Label45.Name = "Label45"
        Me.Label42.Text = "Type"
        Me.Label42.Name = "Label42"
        Me.Label44.Text = "8. Entrance to Lot"
        Me.Label44.Name = "Label44"
        Me.Label40.Text = "Eat-In"
        Me.Label40.Name = "Label40"
        Me.Label38.Text = "Width"
        Me.Label38.Name = "Label38"
        Me.Label39.Text = "12. Parking Convenience"
        Me.Label39.Name = "Label39"
        Me.GroupBox16.Name = "GroupBox16"
        Me.Label72.Text = "Multimedia Station"
        Me.Label72.Name = "Label72"
        Me.ComboBox18.Name = "ComboBox18"
        Me.ComboBox19.Name = "ComboBox19"
        Me.Label75.Text = "Front"
        Me.Label75.Name = "Label75"
        Me.Label71.Text = "Utility Payment"
        Me.Label71.Name = "Label71"
        Me.Label74.Text = "Liquor"
        Me.Label74.Name = "Label74"
        Me.ComboBox16.Name = "ComboBox16"
        Me.ComboBox17.Name = "ComboBox17"
        Me.Label73.Text = "19.Special Services"
        Me.Label73.Name = "Label73"
        Me.TabPage3.Text = "Display Size"
        Me.TabPage3.Name = "TabPage3"
        Me.GroupBox20.Name = "GroupBox20"
        Me.ComboBox37.Name = "ComboBox37"
        Me.ComboBox38.Name = "ComboBox38"
        Me.Label112.Text = "Rice Ball"
        Me.Label112.Name = "Label112"
        Me.Label114.Text = "Miscellaneous"
        Me.Label114.Name = "Label114"
        Me.ComboBox35.Name = "ComboBox35"
        Me.ComboBox36.Name = "ComboBox36"
        Me.Label110.Text = "Store ID"
        Me.Label110.Name = "Label110"
        Me.Label111.Text = "Kei goods"
        Me.Label111.Name = "Label111"
        Me.ComboBox33.Name = "ComboBox33"
        Me.ComboBox34.Name = "ComboBox34"
        Me.Label107.Text = "Fresh Brewed Coffee"
        Me.Label107.Name = "Label107"
        Me.Label109.Text = "Address Kanji"
        Me.Label109.Name = "Label109"
        Me.ComboBox31.Name = "ComboBox31"
        Me.ComboBox32.Name = "ComboBox32"
        Me.Label105.Text = "101-300M"
        Me.Label105.Name = "Label105"
        Me.Label106.Text = "Service Ticket Sales"
        Me.Label106.Name = "Label106"
        Me.ComboBox30.Name = "ComboBox30"
        Me.ComboBox29.Name = "ComboBox29"
        Me.Label103.Text = "1-50 M"
        Me.Label103.Name = "Label103"
        Me.Label104.Text = "51-100 M"
        Me.Label104.Name = "Label104"
        Me.Label108.Text = "Fresh Baked Bread"
        Me.Label108.Name = "Label108"
        Me.GroupBox19.Name = "GroupBox19"
        Me.Label130.Text = "Decay curve"
        Me.Label130.Name = "Label130"
        Me.ComboDORVANEX3.LookUp = "CI_CURVE"
        Me.ComboDORVANEX3.Tag = "CI_CURVE"
        Me.ComboDORVANEX3.Name = "ComboDORVANEX3"
        Me.ComboDORVANEX4.LookUp = "REGION_CODE"
        Me.ComboDORVANEX4.Tag = "REGION_CODE"
        Me.ComboDORVANEX4.Name = "ComboDORVANEX4"
        Me.TextBox71.Tag = "SRVY_DATE"
        Me.TextBox71.Name = "TextBox71"
        Me.Label133.Text = "Survey Date"
        Me.Label133.Name = "Label133"
        Me.TextBox57.Tag = "DATE_CLOSED"
        Me.TextBox57.Name = "TextBox57"
        Me.TextBox61.Tag = "DATE_REHAB"
        Me.TextBox61.Name = "TextBox61"
        Me.TextBox62.Tag = "DATE_OPENED"
        Me.TextBox62.Name = "TextBox62"
        Me.Label115.Text = "Luxury Goods"
        Me.Label115.Name = "Label115"
        Me.Label116.Text = "Seaweeds"
        Me.Label116.Name = "Label116"
        Me.Label117.Text = "Lon"
        Me.Label117.Name = "Label117"
        Me.Label119.Text = "Spices"
        Me.Label119.Name = "Label119"
        Me.Label129.Text = "Two Years Ago"
        Me.Label129.Name = "Label129"
        Me.TextBox26.Name = "TextBox26"
        Me.Label123.Text = "Raw Noodles"
        Me.Label123.Name = "Label123"
        Me.Label125.Text = "Date Closed"
        Me.Label125.Name = "Label125"
        Me.TextBox68.Name = "TextBox68"
        Me.Label126.Text = "Date Rehab"
        Me.Label126.Name = "Label126"
        Me.TextBox69.Name = "TextBox69"
        Me.Label127.Text = "Date Opened"
        Me.Label127.Name = "Label127"
        Me.TextBox70.Name = "TextBox70"
        Me.Label128.Text = "25. Newbuild / Alter / Close"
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
        Me.Label120.Text = "Beverages, Water"
        Me.Label120.Name = "Label120"
        Me.Label121.Text = "Ice Cream"
        Me.Label121.Name = "Label121"
        Me.Label122.Text = "Frozen Food"
        Me.Label122.Name = "Label122"
        Me.Label124.Text = "22. Products Offered"
        Me.Label124.Name = "Label124"
        Me.GroupBox18.Name = "GroupBox18"
        Me.Label96.Text = "Major Parking Facility "
        Me.Label96.Name = "Label96"
        Me.GroupBox17.Name = "GroupBox17"
        Me.CheckBox22.Tag = "MISC_GOODS_OFFR"
        Me.CheckBox22.Name = "CheckBox22"
        Me.CheckBox21.Tag = "LUXURY_GOODS_OFFR"
        Me.CheckBox21.Name = "CheckBox21"
        Me.CheckBox20.Tag = "SEAWEEDS_OFFR"
        Me.CheckBox20.Name = "CheckBox20"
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
        Me.Label92.Text = "Oden"
        Me.Label92.Name = "Label92"
        Me.Label93.Text = "Lat"
        Me.Label93.Name = "Label93"
        Me.Label94.Text = "Fried Chicken, Fries"
        Me.Label94.Name = "Label94"
        Me.Label90.Text = "Mushi-Manju"
        Me.Label90.Name = "Label90"
        Me.Label84.Text = "Egg"
        Me.Label84.Name = "Label84"
        Me.Label86.Text = "17. Product Lowest Prices"
        Me.Label86.Name = "Label86"
        Me.Label87.Text = "18. Fast Food ( CVS Only)"
        Me.Label87.Name = "Label87"
        Me.Label88.Text = "Other"
        Me.Label88.Name = "Label88"
        Me.Label78.Text = "13. On-Street Parking"
        Me.Label78.Name = "Label78"
        Me.Label83.Text = "Milk"
        Me.Label83.Name = "Label83"
        Me.ComboDORVANEX16.Name = "ComboDORVANEX16"
        Me.Label67.Text = "ATM"
        Me.Label67.Name = "Label67"
        Me.ComboDORVANEX13.Name = "ComboDORVANEX13"
        Me.ComboDORVANEX12.Name = "ComboDORVANEX12"
        Me.ComboDORVANEX11.Name = "ComboDORVANEX11"
        Me.ComboDORVANEX10.Name = "ComboDORVANEX10"
        Me.ComboDORVANEX9.Name = "ComboDORVANEX9"
        Me.ComboDORVANEX8.Name = "ComboDORVANEX8"
        Me.ComboDORVANEX7.Name = "ComboDORVANEX7"
        Me.ComboDORVANEX6.Name = "ComboDORVANEX6"
        Me.Label99.Text = "Subway / Jr / Private Rail"
        Me.Label99.Name = "Label99"
        Me.Label100.Text = "School ( not Elem / Mid)"
        Me.Label100.Name = "Label100"
        Me.Label101.Text = "Hospital"
        Me.Label101.Name = "Label101"
        Me.Label102.Text = "None"
        Me.Label102.Name = "Label102"
        Me.Label91.Text = "Cooked Noodles"
        Me.Label91.Name = "Label91"
        Me.Label95.Text = "Hamburgers/HotDogs"
        Me.Label95.Name = "Label95"
        Me.Label97.Text = "Other"
        Me.Label97.Name = "Label97"
        Me.Label98.Text = "21. Outlet Proximity To: "
        Me.Label98.Name = "Label98"
        Me.CheckBox37.Tag = "service_ticket_sales"
        Me.CheckBox37.Name = "CheckBox37"
        Me.Label80.Text = "Rice"
        Me.Label80.Name = "Label80"
        Me.CheckBox12.Tag = "fresh_brewed_coffee_OFFR"
        Me.CheckBox12.Name = "CheckBox12"
        Me.Label79.Text = "20. License for Required Items"
        Me.Label79.Name = "Label79"
        Me.CheckBox11.Tag = "fresh_baked_bread_OFFR"
        Me.CheckBox11.Name = "CheckBox11"
        Me.Label77.Text = "Tobacco"
        Me.Label77.Name = "Label77"
        Me.CheckBox9.Tag = "Kei_goods_OFFR"
        Me.CheckBox9.Name = "CheckBox9"
        Me.Label69.Text = "Parking Information"
        Me.Label69.Name = "Label69"
        Me.CheckBox8.Tag = "fresh_rice_ball_OFFR"
        Me.CheckBox8.Name = "CheckBox8"
        Me.Label76.Text = "9. No. Entrances"
        Me.Label76.Name = "Label76"
        Me.CheckBox7.Tag = "fresh_Lunch_box_OFFR"
        Me.CheckBox7.Name = "CheckBox7"
        Me.Label81.Text = "Bread"
        Me.Label81.Name = "Label81"
        Me.TextBox8.Tag = "EX_BRAND_CODE"
        Me.TextBox8.Name = "TextBox8"
        Me.Label82.Text = "Surveyor"
        Me.Label82.Name = "Label82"
        Me.CheckBox17.Tag = "HOTCHEF_DOOR"
        Me.CheckBox17.Name = "CheckBox17"
        Me.Label3.Text = "Company ID"
        Me.Label3.Name = "Label3"
        Me.ComboDORVANEX17.Name = "ComboDORVANEX17"
        Me.Label55.Text = "NO SIDESTREET"
        Me.Label55.Name = "Label55"
        Me.Label61.Text = "3 LANES"
        Me.Label61.Name = "Label61"
        Me.ComboDORVANEX18.Name = "ComboDORVANEX18"
        Me.CheckBox34.Tag = "HOTCHEF_FRESH_COFFEE"
        Me.CheckBox34.Name = "CheckBox34"
        Me.Label89.Text = "Fresh coffee"
        Me.Label89.Name = "Label89"
        Me.CheckBox13.Tag = "HOTCHEF_BAKERY"
        Me.CheckBox13.Name = "CheckBox13"
        Me.Label85.Text = "Bakery"
        Me.Label85.Name = "Label85"
        Me.ComboDORVANEX20.Name = "ComboDORVANEX20"
        Me.Label131.Text = "Last Year"
        Me.Label131.Name = "Label131"
        Me.TextBox9.Tag = "#HOTCHEF_WIDTH"
        Me.TextBox9.Name = "TextBox9"
        Me.Label135.Text = "to Parking"
        Me.Label135.Name = "Label135"
        Me.CheckBox29.Tag = "HOTCHEF_EAT_IN"
        Me.CheckBox29.Name = "CheckBox29"
        Me.Label47.Text = "31-40M"
        Me.Label47.Name = "Label47"
        Me.Label113.Text = "Lunch box"
        Me.Label113.Name = "Label113"
        Me.ComboDORVANEX19.Name = "ComboDORVANEX19"
        Me.ComboDORVANEX21.Name = "ComboDORVANEX21"
        Me.Label136.Text = "Spaces"
        Me.Label136.Name = "Label136"
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Controls.Add(Me.TextBox1)
        Me.GroupBox1.Controls.Add(Me.ComboDORVANEX1)
        Me.GroupBox1.Controls.Add(Me.ComboDORVANEX14)
        Me.GroupBox1.Controls.Add(Me.cboEX_KANJI_BRAND)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label46)
        Me.GroupBox1.Controls.Add(Me.Label21)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.Label41)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.TextBox3)
        Me.GroupBox1.Controls.Add(Me.TextBox5)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.TextBox4)
        Me.Label20.Location = New System.Drawing.Point(6, 18)
        Me.Label20.Size = New System.Drawing.Size(150, 22)
        Me.TextBox1.Location = New System.Drawing.Point(160, 18)
        Me.TextBox1.Size = New System.Drawing.Size(130, 22)
        Me.ComboDORVANEX1.Location = New System.Drawing.Point(6, 44)
        Me.ComboDORVANEX1.Size = New System.Drawing.Size(130, 22)
        Me.ComboDORVANEX14.Location = New System.Drawing.Point(6, 70)
        Me.ComboDORVANEX14.Size = New System.Drawing.Size(130, 22)
        Me.cboEX_KANJI_BRAND.Location = New System.Drawing.Point(6, 96)
        Me.cboEX_KANJI_BRAND.Size = New System.Drawing.Size(130, 22)
        Me.Label10.Location = New System.Drawing.Point(6, 122)
        Me.Label10.Size = New System.Drawing.Size(150, 22)
        Me.Label46.Location = New System.Drawing.Point(6, 148)
        Me.Label46.Size = New System.Drawing.Size(150, 22)
        Me.Label21.Location = New System.Drawing.Point(6, 174)
        Me.Label21.Size = New System.Drawing.Size(150, 22)
        Me.Label15.Location = New System.Drawing.Point(6, 200)
        Me.Label15.Size = New System.Drawing.Size(150, 22)
        Me.Label41.Location = New System.Drawing.Point(6, 226)
        Me.Label41.Size = New System.Drawing.Size(150, 22)
        Me.Label14.Location = New System.Drawing.Point(6, 252)
        Me.Label14.Size = New System.Drawing.Size(150, 22)
        Me.Label13.Location = New System.Drawing.Point(6, 278)
        Me.Label13.Size = New System.Drawing.Size(150, 22)
        Me.Label9.Location = New System.Drawing.Point(6, 304)
        Me.Label9.Size = New System.Drawing.Size(150, 22)
        Me.TextBox3.Location = New System.Drawing.Point(160, 304)
        Me.TextBox3.Size = New System.Drawing.Size(130, 22)
        Me.TextBox5.Location = New System.Drawing.Point(6, 330)
        Me.TextBox5.Size = New System.Drawing.Size(130, 22)
        Me.Label1.Location = New System.Drawing.Point(6, 356)
        Me.Label1.Size = New System.Drawing.Size(150, 22)
        Me.Label2.Location = New System.Drawing.Point(6, 382)
        Me.Label2.Size = New System.Drawing.Size(150, 22)
        Me.Label8.Location = New System.Drawing.Point(6, 408)
        Me.Label8.Size = New System.Drawing.Size(150, 22)
        Me.Label6.Location = New System.Drawing.Point(6, 434)
        Me.Label6.Size = New System.Drawing.Size(150, 22)
        Me.Label4.Location = New System.Drawing.Point(6, 460)
        Me.Label4.Size = New System.Drawing.Size(150, 22)
        Me.TextBox4.Location = New System.Drawing.Point(160, 460)
        Me.TextBox4.Size = New System.Drawing.Size(130, 22)
        Me.GroupBox1.Size = New System.Drawing.Size(300, 492)
        Me.GroupBox6.Controls.Add(Me.Label24)
        Me.GroupBox6.Controls.Add(Me.Label22)
        Me.GroupBox6.Controls.Add(Me.Label19)
        Me.Label24.Location = New System.Drawing.Point(6, 18)
        Me.Label24.Size = New System.Drawing.Size(150, 22)
        Me.Label22.Location = New System.Drawing.Point(6, 44)
        Me.Label22.Size = New System.Drawing.Size(150, 22)
        Me.Label19.Location = New System.Drawing.Point(6, 70)
        Me.Label19.Size = New System.Drawing.Size(150, 22)
        Me.GroupBox6.Size = New System.Drawing.Size(300, 102)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.Label118)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.Label23)
        Me.Label12.Location = New System.Drawing.Point(6, 18)
        Me.Label12.Size = New System.Drawing.Size(150, 22)
        Me.Label11.Location = New System.Drawing.Point(6, 44)
        Me.Label11.Size = New System.Drawing.Size(150, 22)
        Me.Label17.Location = New System.Drawing.Point(6, 70)
        Me.Label17.Size = New System.Drawing.Size(150, 22)
        Me.Label118.Location = New System.Drawing.Point(6, 96)
        Me.Label118.Size = New System.Drawing.Size(150, 22)
        Me.Label18.Location = New System.Drawing.Point(6, 122)
        Me.Label18.Size = New System.Drawing.Size(150, 22)
        Me.Label23.Location = New System.Drawing.Point(6, 148)
        Me.Label23.Size = New System.Drawing.Size(150, 22)
        Me.GroupBox2.Size = New System.Drawing.Size(300, 180)
        Me.GroupBox5.Controls.Add(Me.CheckBox5)
        Me.GroupBox5.Controls.Add(Me.CheckBox4)
        Me.GroupBox5.Controls.Add(Me.CheckBox3)
        Me.GroupBox5.Controls.Add(Me.CheckBox2)
        Me.GroupBox5.Controls.Add(Me.CheckBox1)
        Me.GroupBox5.Controls.Add(Me.Label7)
        Me.CheckBox5.Location = New System.Drawing.Point(6, 18)
        Me.CheckBox5.Size = New System.Drawing.Size(130, 22)
        Me.CheckBox4.Location = New System.Drawing.Point(6, 44)
        Me.CheckBox4.Size = New System.Drawing.Size(130, 22)
        Me.CheckBox3.Location = New System.Drawing.Point(6, 70)
        Me.CheckBox3.Size = New System.Drawing.Size(130, 22)
        Me.CheckBox2.Location = New System.Drawing.Point(6, 96)
        Me.CheckBox2.Size = New System.Drawing.Size(130, 22)
        Me.CheckBox1.Location = New System.Drawing.Point(6, 122)
        Me.CheckBox1.Size = New System.Drawing.Size(130, 22)
        Me.Label7.Location = New System.Drawing.Point(6, 148)
        Me.Label7.Size = New System.Drawing.Size(150, 22)
        Me.GroupBox5.Size = New System.Drawing.Size(300, 180)
        Me.GroupBox3.Controls.Add(Me.Label70)
        Me.GroupBox3.Controls.Add(Me.Label66)
        Me.GroupBox3.Controls.Add(Me.Label63)
        Me.Label70.Location = New System.Drawing.Point(6, 18)
        Me.Label70.Size = New System.Drawing.Size(150, 22)
        Me.Label66.Location = New System.Drawing.Point(6, 44)
        Me.Label66.Size = New System.Drawing.Size(150, 22)
        Me.Label63.Location = New System.Drawing.Point(6, 70)
        Me.Label63.Size = New System.Drawing.Size(150, 22)
        Me.GroupBox3.Size = New System.Drawing.Size(300, 102)
        Me.GroupBox11.Controls.Add(Me.TextBox30)
        Me.GroupBox11.Controls.Add(Me.Label50)
        Me.TextBox30.Location = New System.Drawing.Point(6, 18)
        Me.TextBox30.Size = New System.Drawing.Size(130, 22)
        Me.Label50.Location = New System.Drawing.Point(6, 44)
        Me.Label50.Size = New System.Drawing.Size(150, 22)
        Me.GroupBox11.Size = New System.Drawing.Size(300, 76)
        Me.GroupBox15.Controls.Add(Me.Label16)
        Me.GroupBox15.Controls.Add(Me.Label5)
        Me.GroupBox15.Controls.Add(Me.Label65)
        Me.GroupBox15.Controls.Add(Me.ComboDORVANEX2)
        Me.GroupBox15.Controls.Add(Me.TextBox43)
        Me.GroupBox15.Controls.Add(Me.Label68)
        Me.GroupBox15.Controls.Add(Me.TextBox42)
        Me.GroupBox15.Controls.Add(Me.Label64)
        Me.Label16.Location = New System.Drawing.Point(6, 18)
        Me.Label16.Size = New System.Drawing.Size(150, 22)
        Me.Label5.Location = New System.Drawing.Point(6, 44)
        Me.Label5.Size = New System.Drawing.Size(150, 22)
        Me.Label65.Location = New System.Drawing.Point(6, 70)
        Me.Label65.Size = New System.Drawing.Size(150, 22)
        Me.ComboDORVANEX2.Location = New System.Drawing.Point(160, 70)
        Me.ComboDORVANEX2.Size = New System.Drawing.Size(130, 22)
        Me.TextBox43.Location = New System.Drawing.Point(6, 96)
        Me.TextBox43.Size = New System.Drawing.Size(130, 22)
        Me.Label68.Location = New System.Drawing.Point(6, 122)
        Me.Label68.Size = New System.Drawing.Size(150, 22)
        Me.TextBox42.Location = New System.Drawing.Point(160, 122)
        Me.TextBox42.Size = New System.Drawing.Size(130, 22)
        Me.Label64.Location = New System.Drawing.Point(6, 148)
        Me.Label64.Size = New System.Drawing.Size(150, 22)
        Me.GroupBox15.Size = New System.Drawing.Size(300, 180)
        Me.GroupBox7.Controls.Add(Me.TextBox15)
        Me.GroupBox7.Controls.Add(Me.TextBox14)
        Me.GroupBox7.Controls.Add(Me.TextBox13)
        Me.GroupBox7.Controls.Add(Me.Label29)
        Me.GroupBox7.Controls.Add(Me.Label28)
        Me.GroupBox7.Controls.Add(Me.Label25)
        Me.GroupBox7.Controls.Add(Me.Label26)
        Me.GroupBox7.Controls.Add(Me.Label27)
        Me.TextBox15.Location = New System.Drawing.Point(6, 18)
        Me.TextBox15.Size = New System.Drawing.Size(130, 22)
        Me.TextBox14.Location = New System.Drawing.Point(6, 44)
        Me.TextBox14.Size = New System.Drawing.Size(130, 22)
        Me.TextBox13.Location = New System.Drawing.Point(6, 70)
        Me.TextBox13.Size = New System.Drawing.Size(130, 22)
        Me.Label29.Location = New System.Drawing.Point(6, 96)
        Me.Label29.Size = New System.Drawing.Size(150, 22)
        Me.Label28.Location = New System.Drawing.Point(6, 122)
        Me.Label28.Size = New System.Drawing.Size(150, 22)
        Me.Label25.Location = New System.Drawing.Point(6, 148)
        Me.Label25.Size = New System.Drawing.Size(150, 22)
        Me.Label26.Location = New System.Drawing.Point(6, 174)
        Me.Label26.Size = New System.Drawing.Size(150, 22)
        Me.Label27.Location = New System.Drawing.Point(6, 200)
        Me.Label27.Size = New System.Drawing.Size(150, 22)
        Me.GroupBox7.Size = New System.Drawing.Size(300, 232)
        Me.GroupBox8.Controls.Add(Me.TextBox17)
        Me.GroupBox8.Controls.Add(Me.Label31)
        Me.GroupBox8.Controls.Add(Me.TextBox18)
        Me.GroupBox8.Controls.Add(Me.Label32)
        Me.GroupBox8.Controls.Add(Me.Label34)
        Me.TextBox17.Location = New System.Drawing.Point(6, 18)
        Me.TextBox17.Size = New System.Drawing.Size(130, 22)
        Me.Label31.Location = New System.Drawing.Point(6, 44)
        Me.Label31.Size = New System.Drawing.Size(150, 22)
        Me.TextBox18.Location = New System.Drawing.Point(160, 44)
        Me.TextBox18.Size = New System.Drawing.Size(130, 22)
        Me.Label32.Location = New System.Drawing.Point(6, 70)
        Me.Label32.Size = New System.Drawing.Size(150, 22)
        Me.Label34.Location = New System.Drawing.Point(6, 96)
        Me.Label34.Size = New System.Drawing.Size(150, 22)
        Me.GroupBox8.Size = New System.Drawing.Size(300, 128)
        Me.GroupBox12.Controls.Add(Me.TextBox29)
        Me.GroupBox12.Controls.Add(Me.TextBox31)
        Me.GroupBox12.Controls.Add(Me.TextBox32)
        Me.GroupBox12.Controls.Add(Me.Label48)
        Me.GroupBox12.Controls.Add(Me.Label49)
        Me.GroupBox12.Controls.Add(Me.Label51)
        Me.GroupBox12.Controls.Add(Me.Label53)
        Me.TextBox29.Location = New System.Drawing.Point(6, 18)
        Me.TextBox29.Size = New System.Drawing.Size(130, 22)
        Me.TextBox31.Location = New System.Drawing.Point(6, 44)
        Me.TextBox31.Size = New System.Drawing.Size(130, 22)
        Me.TextBox32.Location = New System.Drawing.Point(6, 70)
        Me.TextBox32.Size = New System.Drawing.Size(130, 22)
        Me.Label48.Location = New System.Drawing.Point(6, 96)
        Me.Label48.Size = New System.Drawing.Size(150, 22)
        Me.Label49.Location = New System.Drawing.Point(6, 122)
        Me.Label49.Size = New System.Drawing.Size(150, 22)
        Me.Label51.Location = New System.Drawing.Point(6, 148)
        Me.Label51.Size = New System.Drawing.Size(150, 22)
        Me.Label53.Location = New System.Drawing.Point(6, 174)
        Me.Label53.Size = New System.Drawing.Size(150, 22)
        Me.GroupBox12.Size = New System.Drawing.Size(300, 206)
        Me.GroupBox9.Controls.Add(Me.CheckBox33)
        Me.GroupBox9.Controls.Add(Me.CheckBox32)
        Me.GroupBox9.Controls.Add(Me.CheckBox31)
        Me.GroupBox9.Controls.Add(Me.CheckBox30)
        Me.GroupBox9.Controls.Add(Me.Label36)
        Me.GroupBox9.Controls.Add(Me.Label30)
        Me.GroupBox9.Controls.Add(Me.Label33)
        Me.GroupBox9.Controls.Add(Me.Label35)
        Me.GroupBox9.Controls.Add(Me.Label37)
        Me.CheckBox33.Location = New System.Drawing.Point(6, 18)
        Me.CheckBox33.Size = New System.Drawing.Size(130, 22)
        Me.CheckBox32.Location = New System.Drawing.Point(6, 44)
        Me.CheckBox32.Size = New System.Drawing.Size(130, 22)
        Me.CheckBox31.Location = New System.Drawing.Point(6, 70)
        Me.CheckBox31.Size = New System.Drawing.Size(130, 22)
        Me.CheckBox30.Location = New System.Drawing.Point(6, 96)
        Me.CheckBox30.Size = New System.Drawing.Size(130, 22)
        Me.Label36.Location = New System.Drawing.Point(6, 122)
        Me.Label36.Size = New System.Drawing.Size(150, 22)
        Me.Label30.Location = New System.Drawing.Point(6, 148)
        Me.Label30.Size = New System.Drawing.Size(150, 22)
        Me.Label33.Location = New System.Drawing.Point(6, 174)
        Me.Label33.Size = New System.Drawing.Size(150, 22)
        Me.Label35.Location = New System.Drawing.Point(6, 200)
        Me.Label35.Size = New System.Drawing.Size(150, 22)
        Me.Label37.Location = New System.Drawing.Point(6, 226)
        Me.Label37.Size = New System.Drawing.Size(150, 22)
        Me.GroupBox9.Size = New System.Drawing.Size(300, 258)
        Me.GroupBox13.Controls.Add(Me.CheckBox36)
        Me.GroupBox13.Controls.Add(Me.CheckBox35)
        Me.GroupBox13.Controls.Add(Me.Label52)
        Me.GroupBox13.Controls.Add(Me.Label54)
        Me.GroupBox13.Controls.Add(Me.Label57)
        Me.CheckBox36.Location = New System.Drawing.Point(6, 18)
        Me.CheckBox36.Size = New System.Drawing.Size(130, 22)
        Me.CheckBox35.Location = New System.Drawing.Point(6, 44)
        Me.CheckBox35.Size = New System.Drawing.Size(130, 22)
        Me.Label52.Location = New System.Drawing.Point(6, 70)
        Me.Label52.Size = New System.Drawing.Size(150, 22)
        Me.Label54.Location = New System.Drawing.Point(6, 96)
        Me.Label54.Size = New System.Drawing.Size(150, 22)
        Me.Label57.Location = New System.Drawing.Point(6, 122)
        Me.Label57.Size = New System.Drawing.Size(150, 22)
        Me.GroupBox13.Size = New System.Drawing.Size(300, 154)
        Me.GroupBox14.Controls.Add(Me.TextBox40)
        Me.GroupBox14.Controls.Add(Me.Label62)
        Me.GroupBox14.Controls.Add(Me.TextBox36)
        Me.GroupBox14.Controls.Add(Me.TextBox37)
        Me.GroupBox14.Controls.Add(Me.TextBox38)
        Me.GroupBox14.Controls.Add(Me.Label56)
        Me.GroupBox14.Controls.Add(Me.Label58)
        Me.GroupBox14.Controls.Add(Me.Label59)
        Me.GroupBox14.Controls.Add(Me.Label60)
        Me.TextBox40.Location = New System.Drawing.Point(6, 18)
        Me.TextBox40.Size = New System.Drawing.Size(130, 22)
        Me.Label62.Location = New System.Drawing.Point(6, 44)
        Me.Label62.Size = New System.Drawing.Size(150, 22)
        Me.TextBox36.Location = New System.Drawing.Point(160, 44)
        Me.TextBox36.Size = New System.Drawing.Size(130, 22)
        Me.TextBox37.Location = New System.Drawing.Point(6, 70)
        Me.TextBox37.Size = New System.Drawing.Size(130, 22)
        Me.TextBox38.Location = New System.Drawing.Point(6, 96)
        Me.TextBox38.Size = New System.Drawing.Size(130, 22)
        Me.Label56.Location = New System.Drawing.Point(6, 122)
        Me.Label56.Size = New System.Drawing.Size(150, 22)
        Me.Label58.Location = New System.Drawing.Point(6, 148)
        Me.Label58.Size = New System.Drawing.Size(150, 22)
        Me.Label59.Location = New System.Drawing.Point(6, 174)
        Me.Label59.Size = New System.Drawing.Size(150, 22)
        Me.Label60.Location = New System.Drawing.Point(6, 200)
        Me.Label60.Size = New System.Drawing.Size(150, 22)
        Me.GroupBox14.Size = New System.Drawing.Size(300, 232)
        Me.GroupBox10.Controls.Add(Me.Label132)
        Me.GroupBox10.Controls.Add(Me.TextBox16)
        Me.GroupBox10.Controls.Add(Me.Label134)
        Me.Label132.Location = New System.Drawing.Point(6, 18)
        Me.Label132.Size = New System.Drawing.Size(150, 22)
        Me.TextBox16.Location = New System.Drawing.Point(160, 18)
        Me.TextBox16.Size = New System.Drawing.Size(130, 22)
        Me.Label134.Location = New System.Drawing.Point(6, 44)
        Me.Label134.Size = New System.Drawing.Size(150, 22)
        Me.GroupBox10.Size = New System.Drawing.Size(300, 76)
        Me.GroupBox4.Controls.Add(Me.CheckBox28)
        Me.GroupBox4.Controls.Add(Me.CheckBox27)
        Me.GroupBox4.Controls.Add(Me.CheckBox26)
        Me.GroupBox4.Controls.Add(Me.CheckBox25)
        Me.GroupBox4.Controls.Add(Me.CheckBox24)
        Me.GroupBox4.Controls.Add(Me.CheckBox23)
        Me.GroupBox4.Controls.Add(Me.Label43)
        Me.GroupBox4.Controls.Add(Me.Label45)
        Me.GroupBox4.Controls.Add(Me.Label42)
        Me.GroupBox4.Controls.Add(Me.Label44)
        Me.GroupBox4.Controls.Add(Me.Label40)
        Me.GroupBox4.Controls.Add(Me.Label38)
        Me.GroupBox4.Controls.Add(Me.Label39)
        Me.CheckBox28.Location = New System.Drawing.Point(6, 18)
        Me.CheckBox28.Size = New System.Drawing.Size(130, 22)
        Me.CheckBox27.Location = New System.Drawing.Point(6, 44)
        Me.CheckBox27.Size = New System.Drawing.Size(130, 22)
        Me.CheckBox26.Location = New System.Drawing.Point(6, 70)
        Me.CheckBox26.Size = New System.Drawing.Size(130, 22)
        Me.CheckBox25.Location = New System.Drawing.Point(6, 96)
        Me.CheckBox25.Size = New System.Drawing.Size(130, 22)
        Me.CheckBox24.Location = New System.Drawing.Point(6, 122)
        Me.CheckBox24.Size = New System.Drawing.Size(130, 22)
        Me.CheckBox23.Location = New System.Drawing.Point(6, 148)
        Me.CheckBox23.Size = New System.Drawing.Size(130, 22)
        Me.Label43.Location = New System.Drawing.Point(6, 174)
        Me.Label43.Size = New System.Drawing.Size(150, 22)
        Me.Label45.Location = New System.Drawing.Point(6, 200)
        Me.Label45.Size = New System.Drawing.Size(150, 22)
        Me.Label42.Location = New System.Drawing.Point(6, 226)
        Me.Label42.Size = New System.Drawing.Size(150, 22)
        Me.Label44.Location = New System.Drawing.Point(6, 252)
        Me.Label44.Size = New System.Drawing.Size(150, 22)
        Me.Label40.Location = New System.Drawing.Point(6, 278)
        Me.Label40.Size = New System.Drawing.Size(150, 22)
        Me.Label38.Location = New System.Drawing.Point(6, 304)
        Me.Label38.Size = New System.Drawing.Size(150, 22)
        Me.Label39.Location = New System.Drawing.Point(6, 330)
        Me.Label39.Size = New System.Drawing.Size(150, 22)
        Me.GroupBox4.Size = New System.Drawing.Size(300, 362)
        Me.GroupBox16.Controls.Add(Me.Label72)
        Me.GroupBox16.Controls.Add(Me.Label75)
        Me.GroupBox16.Controls.Add(Me.Label71)
        Me.GroupBox16.Controls.Add(Me.Label74)
        Me.GroupBox16.Controls.Add(Me.Label73)
        Me.Label72.Location = New System.Drawing.Point(6, 18)
        Me.Label72.Size = New System.Drawing.Size(150, 22)
        Me.Label75.Location = New System.Drawing.Point(6, 44)
        Me.Label75.Size = New System.Drawing.Size(150, 22)
        Me.Label71.Location = New System.Drawing.Point(6, 70)
        Me.Label71.Size = New System.Drawing.Size(150, 22)
        Me.Label74.Location = New System.Drawing.Point(6, 96)
        Me.Label74.Size = New System.Drawing.Size(150, 22)
        Me.Label73.Location = New System.Drawing.Point(6, 122)
        Me.Label73.Size = New System.Drawing.Size(150, 22)
        Me.GroupBox16.Size = New System.Drawing.Size(300, 154)
        Me.GroupBox20.Controls.Add(Me.Label112)
        Me.GroupBox20.Controls.Add(Me.Label114)
        Me.GroupBox20.Controls.Add(Me.Label110)
        Me.GroupBox20.Controls.Add(Me.Label111)
        Me.GroupBox20.Controls.Add(Me.Label107)
        Me.GroupBox20.Controls.Add(Me.Label109)
        Me.GroupBox20.Controls.Add(Me.Label105)
        Me.GroupBox20.Controls.Add(Me.Label106)
        Me.GroupBox20.Controls.Add(Me.Label103)
        Me.GroupBox20.Controls.Add(Me.Label104)
        Me.GroupBox20.Controls.Add(Me.Label108)
        Me.Label112.Location = New System.Drawing.Point(6, 18)
        Me.Label112.Size = New System.Drawing.Size(150, 22)
        Me.Label114.Location = New System.Drawing.Point(6, 44)
        Me.Label114.Size = New System.Drawing.Size(150, 22)
        Me.Label110.Location = New System.Drawing.Point(6, 70)
        Me.Label110.Size = New System.Drawing.Size(150, 22)
        Me.Label111.Location = New System.Drawing.Point(6, 96)
        Me.Label111.Size = New System.Drawing.Size(150, 22)
        Me.Label107.Location = New System.Drawing.Point(6, 122)
        Me.Label107.Size = New System.Drawing.Size(150, 22)
        Me.Label109.Location = New System.Drawing.Point(6, 148)
        Me.Label109.Size = New System.Drawing.Size(150, 22)
        Me.Label105.Location = New System.Drawing.Point(6, 174)
        Me.Label105.Size = New System.Drawing.Size(150, 22)
        Me.Label106.Location = New System.Drawing.Point(6, 200)
        Me.Label106.Size = New System.Drawing.Size(150, 22)
        Me.Label103.Location = New System.Drawing.Point(6, 226)
        Me.Label103.Size = New System.Drawing.Size(150, 22)
        Me.Label104.Location = New System.Drawing.Point(6, 252)
        Me.Label104.Size = New System.Drawing.Size(150, 22)
        Me.Label108.Location = New System.Drawing.Point(6, 278)
        Me.Label108.Size = New System.Drawing.Size(150, 22)
        Me.GroupBox20.Size = New System.Drawing.Size(300, 310)
        Me.GroupBox19.Controls.Add(Me.Label130)
        Me.GroupBox19.Controls.Add(Me.ComboDORVANEX3)
        Me.GroupBox19.Controls.Add(Me.TextBox71)
        Me.GroupBox19.Controls.Add(Me.Label133)
        Me.GroupBox19.Controls.Add(Me.TextBox57)
        Me.GroupBox19.Controls.Add(Me.TextBox61)
        Me.GroupBox19.Controls.Add(Me.TextBox62)
        Me.GroupBox19.Controls.Add(Me.Label115)
        Me.GroupBox19.Controls.Add(Me.Label116)
        Me.GroupBox19.Controls.Add(Me.Label117)
        Me.GroupBox19.Controls.Add(Me.Label119)
        Me.GroupBox19.Controls.Add(Me.Label129)
        Me.GroupBox19.Controls.Add(Me.Label123)
        Me.GroupBox19.Controls.Add(Me.Label125)
        Me.GroupBox19.Controls.Add(Me.Label126)
        Me.GroupBox19.Controls.Add(Me.Label127)
        Me.GroupBox19.Controls.Add(Me.Label128)
        Me.GroupBox19.Controls.Add(Me.TextBox63)
        Me.GroupBox19.Controls.Add(Me.TextBox64)
        Me.GroupBox19.Controls.Add(Me.txtVol)
        Me.GroupBox19.Controls.Add(Me.Label120)
        Me.GroupBox19.Controls.Add(Me.Label121)
        Me.GroupBox19.Controls.Add(Me.Label122)
        Me.GroupBox19.Controls.Add(Me.Label124)
        Me.Label130.Location = New System.Drawing.Point(6, 18)
        Me.Label130.Size = New System.Drawing.Size(150, 22)
        Me.ComboDORVANEX3.Location = New System.Drawing.Point(160, 18)
        Me.ComboDORVANEX3.Size = New System.Drawing.Size(130, 22)
        Me.ComboDORVANEX4.Location = New System.Drawing.Point(6, 44)
        Me.ComboDORVANEX4.Size = New System.Drawing.Size(130, 22)
        Me.TextBox71.Location = New System.Drawing.Point(6, 70)
        Me.TextBox71.Size = New System.Drawing.Size(130, 22)
        Me.Label133.Location = New System.Drawing.Point(6, 96)
        Me.Label133.Size = New System.Drawing.Size(150, 22)
        Me.TextBox57.Location = New System.Drawing.Point(160, 96)
        Me.TextBox57.Size = New System.Drawing.Size(130, 22)
        Me.TextBox61.Location = New System.Drawing.Point(6, 122)
        Me.TextBox61.Size = New System.Drawing.Size(130, 22)
        Me.TextBox62.Location = New System.Drawing.Point(6, 148)
        Me.TextBox62.Size = New System.Drawing.Size(130, 22)
        Me.Label115.Location = New System.Drawing.Point(6, 174)
        Me.Label115.Size = New System.Drawing.Size(150, 22)
        Me.Label116.Location = New System.Drawing.Point(6, 200)
        Me.Label116.Size = New System.Drawing.Size(150, 22)
        Me.Label117.Location = New System.Drawing.Point(6, 226)
        Me.Label117.Size = New System.Drawing.Size(150, 22)
        Me.Label119.Location = New System.Drawing.Point(6, 252)
        Me.Label119.Size = New System.Drawing.Size(150, 22)
        Me.Label129.Location = New System.Drawing.Point(6, 278)
        Me.Label129.Size = New System.Drawing.Size(150, 22)
        Me.Label123.Location = New System.Drawing.Point(6, 304)
        Me.Label123.Size = New System.Drawing.Size(150, 22)
        Me.Label125.Location = New System.Drawing.Point(6, 330)
        Me.Label125.Size = New System.Drawing.Size(150, 22)
        Me.Label126.Location = New System.Drawing.Point(6, 356)
        Me.Label126.Size = New System.Drawing.Size(150, 22)
        Me.Label127.Location = New System.Drawing.Point(6, 382)
        Me.Label127.Size = New System.Drawing.Size(150, 22)
        Me.Label128.Location = New System.Drawing.Point(6, 408)
        Me.Label128.Size = New System.Drawing.Size(150, 22)
        Me.TextBox63.Location = New System.Drawing.Point(160, 408)
        Me.TextBox63.Size = New System.Drawing.Size(130, 22)
        Me.TextBox64.Location = New System.Drawing.Point(6, 434)
        Me.TextBox64.Size = New System.Drawing.Size(130, 22)
        Me.txtVol.Location = New System.Drawing.Point(6, 460)
        Me.txtVol.Size = New System.Drawing.Size(130, 22)
        Me.Label120.Location = New System.Drawing.Point(6, 486)
        Me.Label120.Size = New System.Drawing.Size(150, 22)
        Me.Label121.Location = New System.Drawing.Point(6, 512)
        Me.Label121.Size = New System.Drawing.Size(150, 22)
        Me.Label122.Location = New System.Drawing.Point(6, 538)
        Me.Label122.Size = New System.Drawing.Size(150, 22)
        Me.Label124.Location = New System.Drawing.Point(6, 564)
        Me.Label124.Size = New System.Drawing.Size(150, 22)
        Me.GroupBox19.Size = New System.Drawing.Size(300, 596)
        Me.GroupBox18.Controls.Add(Me.Label96)
        Me.Label96.Location = New System.Drawing.Point(6, 18)
        Me.Label96.Size = New System.Drawing.Size(150, 22)
        Me.GroupBox18.Size = New System.Drawing.Size(300, 50)
        Me.GroupBox17.Controls.Add(Me.CheckBox22)
        Me.GroupBox17.Controls.Add(Me.CheckBox21)
        Me.GroupBox17.Controls.Add(Me.CheckBox20)
        Me.GroupBox17.Controls.Add(Me.CheckBox19)
        Me.GroupBox17.Controls.Add(Me.CheckBox18)
        Me.GroupBox17.Controls.Add(Me.CheckBox16)
        Me.GroupBox17.Controls.Add(Me.CheckBox15)
        Me.GroupBox17.Controls.Add(Me.CheckBox14)
        Me.GroupBox17.Controls.Add(Me.CheckBox10)
        Me.GroupBox17.Controls.Add(Me.Label92)
        Me.GroupBox17.Controls.Add(Me.Label93)
        Me.GroupBox17.Controls.Add(Me.Label94)
        Me.GroupBox17.Controls.Add(Me.Label90)
        Me.GroupBox17.Controls.Add(Me.Label84)
        Me.GroupBox17.Controls.Add(Me.Label86)
        Me.GroupBox17.Controls.Add(Me.Label87)
        Me.GroupBox17.Controls.Add(Me.Label88)
        Me.GroupBox17.Controls.Add(Me.Label78)
        Me.GroupBox17.Controls.Add(Me.Label83)
        Me.GroupBox17.Controls.Add(Me.Label67)
        Me.GroupBox17.Controls.Add(Me.Label99)
        Me.GroupBox17.Controls.Add(Me.Label100)
        Me.GroupBox17.Controls.Add(Me.Label101)
        Me.GroupBox17.Controls.Add(Me.Label102)
        Me.GroupBox17.Controls.Add(Me.Label91)
        Me.GroupBox17.Controls.Add(Me.Label95)
        Me.GroupBox17.Controls.Add(Me.Label97)
        Me.GroupBox17.Controls.Add(Me.Label98)
        Me.GroupBox17.Controls.Add(Me.CheckBox37)
        Me.GroupBox17.Controls.Add(Me.Label80)
        Me.GroupBox17.Controls.Add(Me.CheckBox12)
        Me.GroupBox17.Controls.Add(Me.Label79)
        Me.GroupBox17.Controls.Add(Me.CheckBox11)
        Me.GroupBox17.Controls.Add(Me.Label77)
        Me.GroupBox17.Controls.Add(Me.CheckBox9)
        Me.GroupBox17.Controls.Add(Me.Label69)
        Me.GroupBox17.Controls.Add(Me.CheckBox8)
        Me.GroupBox17.Controls.Add(Me.Label76)
        Me.GroupBox17.Controls.Add(Me.CheckBox7)
        Me.GroupBox17.Controls.Add(Me.Label81)
        Me.GroupBox17.Controls.Add(Me.TextBox8)
        Me.GroupBox17.Controls.Add(Me.Label82)
        Me.GroupBox17.Controls.Add(Me.CheckBox17)
        Me.GroupBox17.Controls.Add(Me.Label3)
        Me.GroupBox17.Controls.Add(Me.Label55)
        Me.GroupBox17.Controls.Add(Me.Label61)
        Me.GroupBox17.Controls.Add(Me.CheckBox34)
        Me.GroupBox17.Controls.Add(Me.Label89)
        Me.GroupBox17.Controls.Add(Me.CheckBox13)
        Me.GroupBox17.Controls.Add(Me.Label85)
        Me.GroupBox17.Controls.Add(Me.Label131)
        Me.GroupBox17.Controls.Add(Me.TextBox9)
        Me.GroupBox17.Controls.Add(Me.Label135)
        Me.GroupBox17.Controls.Add(Me.CheckBox29)
        Me.GroupBox17.Controls.Add(Me.Label47)
        Me.GroupBox17.Controls.Add(Me.Label113)
        Me.GroupBox17.Controls.Add(Me.Label136)
        Me.CheckBox22.Location = New System.Drawing.Point(6, 18)
        Me.CheckBox22.Size = New System.Drawing.Size(130, 22)
        Me.CheckBox21.Location = New System.Drawing.Point(6, 44)
        Me.CheckBox21.Size = New System.Drawing.Size(130, 22)
        Me.CheckBox20.Location = New System.Drawing.Point(6, 70)
        Me.CheckBox20.Size = New System.Drawing.Size(130, 22)
        Me.CheckBox19.Location = New System.Drawing.Point(6, 96)
        Me.CheckBox19.Size = New System.Drawing.Size(130, 22)
        Me.CheckBox18.Location = New System.Drawing.Point(6, 122)
        Me.CheckBox18.Size = New System.Drawing.Size(130, 22)
        Me.CheckBox16.Location = New System.Drawing.Point(6, 148)
        Me.CheckBox16.Size = New System.Drawing.Size(130, 22)
        Me.CheckBox15.Location = New System.Drawing.Point(6, 174)
        Me.CheckBox15.Size = New System.Drawing.Size(130, 22)
        Me.CheckBox14.Location = New System.Drawing.Point(6, 200)
        Me.CheckBox14.Size = New System.Drawing.Size(130, 22)
        Me.CheckBox10.Location = New System.Drawing.Point(6, 226)
        Me.CheckBox10.Size = New System.Drawing.Size(130, 22)
        Me.Label92.Location = New System.Drawing.Point(6, 252)
        Me.Label92.Size = New System.Drawing.Size(150, 22)
        Me.Label93.Location = New System.Drawing.Point(6, 278)
        Me.Label93.Size = New System.Drawing.Size(150, 22)
        Me.Label94.Location = New System.Drawing.Point(6, 304)
        Me.Label94.Size = New System.Drawing.Size(150, 22)
        Me.Label90.Location = New System.Drawing.Point(6, 330)
        Me.Label90.Size = New System.Drawing.Size(150, 22)
        Me.Label84.Location = New System.Drawing.Point(6, 356)
        Me.Label84.Size = New System.Drawing.Size(150, 22)
        Me.Label86.Location = New System.Drawing.Point(6, 382)
        Me.Label86.Size = New System.Drawing.Size(150, 22)
        Me.Label87.Location = New System.Drawing.Point(6, 408)
        Me.Label87.Size = New System.Drawing.Size(150, 22)
        Me.Label88.Location = New System.Drawing.Point(6, 434)
        Me.Label88.Size = New System.Drawing.Size(150, 22)
        Me.Label78.Location = New System.Drawing.Point(6, 460)
        Me.Label78.Size = New System.Drawing.Size(150, 22)
        Me.Label83.Location = New System.Drawing.Point(6, 486)
        Me.Label83.Size = New System.Drawing.Size(150, 22)
        Me.Label67.Location = New System.Drawing.Point(6, 512)
        Me.Label67.Size = New System.Drawing.Size(150, 22)
        Me.Label99.Location = New System.Drawing.Point(6, 538)
        Me.Label99.Size = New System.Drawing.Size(150, 22)
        Me.Label100.Location = New System.Drawing.Point(6, 564)
        Me.Label100.Size = New System.Drawing.Size(150, 22)
        Me.Label101.Location = New System.Drawing.Point(6, 590)
        Me.Label101.Size = New System.Drawing.Size(150, 22)
        Me.Label102.Location = New System.Drawing.Point(6, 616)
        Me.Label102.Size = New System.Drawing.Size(150, 22)
        Me.Label91.Location = New System.Drawing.Point(6, 642)
        Me.Label91.Size = New System.Drawing.Size(150, 22)
        Me.Label95.Location = New System.Drawing.Point(6, 668)
        Me.Label95.Size = New System.Drawing.Size(150, 22)
        Me.Label97.Location = New System.Drawing.Point(6, 694)
        Me.Label97.Size = New System.Drawing.Size(150, 22)
        Me.Label98.Location = New System.Drawing.Point(6, 720)
        Me.Label98.Size = New System.Drawing.Size(150, 22)
        Me.CheckBox37.Location = New System.Drawing.Point(160, 720)
        Me.CheckBox37.Size = New System.Drawing.Size(130, 22)
        Me.Label80.Location = New System.Drawing.Point(6, 746)
        Me.Label80.Size = New System.Drawing.Size(150, 22)
        Me.CheckBox12.Location = New System.Drawing.Point(160, 746)
        Me.CheckBox12.Size = New System.Drawing.Size(130, 22)
        Me.Label79.Location = New System.Drawing.Point(6, 772)
        Me.Label79.Size = New System.Drawing.Size(150, 22)
        Me.CheckBox11.Location = New System.Drawing.Point(160, 772)
        Me.CheckBox11.Size = New System.Drawing.Size(130, 22)
        Me.Label77.Location = New System.Drawing.Point(6, 798)
        Me.Label77.Size = New System.Drawing.Size(150, 22)
        Me.CheckBox9.Location = New System.Drawing.Point(160, 798)
        Me.CheckBox9.Size = New System.Drawing.Size(130, 22)
        Me.Label69.Location = New System.Drawing.Point(6, 824)
        Me.Label69.Size = New System.Drawing.Size(150, 22)
        Me.CheckBox8.Location = New System.Drawing.Point(160, 824)
        Me.CheckBox8.Size = New System.Drawing.Size(130, 22)
        Me.Label76.Location = New System.Drawing.Point(6, 850)
        Me.Label76.Size = New System.Drawing.Size(150, 22)
        Me.CheckBox7.Location = New System.Drawing.Point(160, 850)
        Me.CheckBox7.Size = New System.Drawing.Size(130, 22)
        Me.Label81.Location = New System.Drawing.Point(6, 876)
        Me.Label81.Size = New System.Drawing.Size(150, 22)
        Me.TextBox8.Location = New System.Drawing.Point(160, 876)
        Me.TextBox8.Size = New System.Drawing.Size(130, 22)
        Me.Label82.Location = New System.Drawing.Point(6, 902)
        Me.Label82.Size = New System.Drawing.Size(150, 22)
        Me.CheckBox17.Location = New System.Drawing.Point(160, 902)
        Me.CheckBox17.Size = New System.Drawing.Size(130, 22)
        Me.Label3.Location = New System.Drawing.Point(6, 928)
        Me.Label3.Size = New System.Drawing.Size(150, 22)
        Me.Label55.Location = New System.Drawing.Point(6, 954)
        Me.Label55.Size = New System.Drawing.Size(150, 22)
        Me.Label61.Location = New System.Drawing.Point(6, 980)
        Me.Label61.Size = New System.Drawing.Size(150, 22)
        Me.CheckBox34.Location = New System.Drawing.Point(160, 980)
        Me.CheckBox34.Size = New System.Drawing.Size(130, 22)
        Me.Label89.Location = New System.Drawing.Point(6, 1006)
        Me.Label89.Size = New System.Drawing.Size(150, 22)
        Me.CheckBox13.Location = New System.Drawing.Point(160, 1006)
        Me.CheckBox13.Size = New System.Drawing.Size(130, 22)
        Me.Label85.Location = New System.Drawing.Point(6, 1032)
        Me.Label85.Size = New System.Drawing.Size(150, 22)
        Me.Label131.Location = New System.Drawing.Point(6, 1058)
        Me.Label131.Size = New System.Drawing.Size(150, 22)
        Me.TextBox9.Location = New System.Drawing.Point(160, 1058)
        Me.TextBox9.Size = New System.Drawing.Size(130, 22)
        Me.Label135.Location = New System.Drawing.Point(6, 1084)
        Me.Label135.Size = New System.Drawing.Size(150, 22)
        Me.CheckBox29.Location = New System.Drawing.Point(160, 1084)
        Me.CheckBox29.Size = New System.Drawing.Size(130, 22)
        Me.Label47.Location = New System.Drawing.Point(6, 1110)
        Me.Label47.Size = New System.Drawing.Size(150, 22)
        Me.Label113.Location = New System.Drawing.Point(6, 1136)
        Me.Label113.Size = New System.Drawing.Size(150, 22)
        Me.Label136.Location = New System.Drawing.Point(6, 1162)
        Me.Label136.Size = New System.Drawing.Size(150, 22)
        Me.GroupBox17.Size = New System.Drawing.Size(300, 1194)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.GroupBox6)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.GroupBox5)
        Me.TabPage1.Controls.Add(Me.GroupBox3)
        Me.TabPage1.Controls.Add(Me.GroupBox11)
        Me.TabPage1.Controls.Add(Me.GroupBox15)
        Me.TabPage1.Controls.Add(Me.txtStore)
        Me.TabPage1.AutoScroll = True
        Me.GroupBox1.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox6.Location = New System.Drawing.Point(312, 6)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox2.Location = New System.Drawing.Point(618, 6)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox5.Location = New System.Drawing.Point(312, 96)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox3.Location = New System.Drawing.Point(618, 174)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox11.Location = New System.Drawing.Point(312, 264)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox15.Location = New System.Drawing.Point(618, 264)
        Me.GroupBox15.PerformLayout()
        Me.TabPage2.Controls.Add(Me.GroupBox7)
        Me.TabPage2.Controls.Add(Me.GroupBox8)
        Me.TabPage2.Controls.Add(Me.GroupBox12)
        Me.TabPage2.Controls.Add(Me.GroupBox9)
        Me.TabPage2.Controls.Add(Me.GroupBox13)
        Me.TabPage2.Controls.Add(Me.GroupBox14)
        Me.TabPage2.Controls.Add(Me.GroupBox10)
        Me.TabPage2.Controls.Add(Me.GroupBox4)
        Me.TabPage2.Controls.Add(Me.GroupBox16)
        Me.TabPage2.AutoScroll = True
        Me.GroupBox7.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox8.Location = New System.Drawing.Point(312, 6)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox12.Location = New System.Drawing.Point(618, 6)
        Me.GroupBox12.PerformLayout()
        Me.GroupBox9.Location = New System.Drawing.Point(312, 148)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox13.Location = New System.Drawing.Point(618, 200)
        Me.GroupBox13.PerformLayout()
        Me.GroupBox14.Location = New System.Drawing.Point(6, 226)
        Me.GroupBox14.PerformLayout()
        Me.GroupBox10.Location = New System.Drawing.Point(618, 342)
        Me.GroupBox10.PerformLayout()
        Me.GroupBox4.Location = New System.Drawing.Point(312, 394)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox16.Location = New System.Drawing.Point(618, 432)
        Me.GroupBox16.PerformLayout()
        Me.TabPage3.Controls.Add(Me.GroupBox20)
        Me.TabPage3.Controls.Add(Me.GroupBox19)
        Me.TabPage3.Controls.Add(Me.GroupBox18)
        Me.TabPage3.Controls.Add(Me.GroupBox17)
        Me.TabPage3.AutoScroll = True
        Me.GroupBox20.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox20.PerformLayout()
        Me.GroupBox19.Location = New System.Drawing.Point(312, 6)
        Me.GroupBox19.PerformLayout()
        Me.GroupBox18.Location = New System.Drawing.Point(618, 6)
        Me.GroupBox18.PerformLayout()
        Me.GroupBox17.Location = New System.Drawing.Point(618, 58)
        Me.GroupBox17.PerformLayout()
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Dim pnlNoColumn As New System.Windows.Forms.Panel()
        pnlNoColumn.Visible = False
        pnlNoColumn.Controls.Add(Me.CheckBox6)
        pnlNoColumn.Controls.Add(Me.ComboDORVANEX4)
        pnlNoColumn.Controls.Add(Me.ComboBox10)
        pnlNoColumn.Controls.Add(Me.ComboBox11)
        pnlNoColumn.Controls.Add(Me.ComboBox13)
        pnlNoColumn.Controls.Add(Me.ComboBox15)
        pnlNoColumn.Controls.Add(Me.ComboBox16)
        pnlNoColumn.Controls.Add(Me.ComboBox17)
        pnlNoColumn.Controls.Add(Me.ComboBox18)
        pnlNoColumn.Controls.Add(Me.ComboBox19)
        pnlNoColumn.Controls.Add(Me.ComboBox2)
        pnlNoColumn.Controls.Add(Me.ComboBox29)
        pnlNoColumn.Controls.Add(Me.ComboBox3)
        pnlNoColumn.Controls.Add(Me.ComboBox30)
        pnlNoColumn.Controls.Add(Me.ComboBox31)
        pnlNoColumn.Controls.Add(Me.ComboBox32)
        pnlNoColumn.Controls.Add(Me.ComboBox33)
        pnlNoColumn.Controls.Add(Me.ComboBox34)
        pnlNoColumn.Controls.Add(Me.ComboBox35)
        pnlNoColumn.Controls.Add(Me.ComboBox36)
        pnlNoColumn.Controls.Add(Me.ComboBox37)
        pnlNoColumn.Controls.Add(Me.ComboBox38)
        pnlNoColumn.Controls.Add(Me.ComboBox4)
        pnlNoColumn.Controls.Add(Me.ComboBox5)
        pnlNoColumn.Controls.Add(Me.ComboBox6)
        pnlNoColumn.Controls.Add(Me.ComboBox7)
        pnlNoColumn.Controls.Add(Me.ComboBox8)
        pnlNoColumn.Controls.Add(Me.ComboBox9)
        pnlNoColumn.Controls.Add(Me.ComboDORVANEX10)
        pnlNoColumn.Controls.Add(Me.ComboDORVANEX11)
        pnlNoColumn.Controls.Add(Me.ComboDORVANEX12)
        pnlNoColumn.Controls.Add(Me.ComboDORVANEX13)
        pnlNoColumn.Controls.Add(Me.ComboDORVANEX15)
        pnlNoColumn.Controls.Add(Me.ComboDORVANEX16)
        pnlNoColumn.Controls.Add(Me.ComboDORVANEX17)
        pnlNoColumn.Controls.Add(Me.ComboDORVANEX18)
        pnlNoColumn.Controls.Add(Me.ComboDORVANEX19)
        pnlNoColumn.Controls.Add(Me.ComboDORVANEX20)
        pnlNoColumn.Controls.Add(Me.ComboDORVANEX21)
        pnlNoColumn.Controls.Add(Me.ComboDORVANEX5)
        pnlNoColumn.Controls.Add(Me.ComboDORVANEX6)
        pnlNoColumn.Controls.Add(Me.ComboDORVANEX7)
        pnlNoColumn.Controls.Add(Me.ComboDORVANEX8)
        pnlNoColumn.Controls.Add(Me.ComboDORVANEX9)
        pnlNoColumn.Controls.Add(Me.TextBox2)
        pnlNoColumn.Controls.Add(Me.TextBox26)
        pnlNoColumn.Controls.Add(Me.TextBox6)
        pnlNoColumn.Controls.Add(Me.TextBox68)
        pnlNoColumn.Controls.Add(Me.TextBox69)
        pnlNoColumn.Controls.Add(Me.TextBox7)
        pnlNoColumn.Controls.Add(Me.TextBox70)
        pnlNoColumn.Controls.Add(Me.TextBox73)
        pnlNoColumn.Controls.Add(Me.cboCVSBrand)
        Me.Controls.Add(pnlNoColumn)
        Me.Save.Text = "Save"
        Me.ErrorCheck.Text = "Error Check"
        Me.Picture.Text = "Picture"
        Me.CENTERMAP.Text = "Center Map"
        Me.CreateTactic.Text = "Create Tactic"
        Me.TSB_TEMPLATE.Text = "Save Template"
        Me.ToolStripButton1.Text = "New"
        Me.ToolStripButton2.Text = "Environment"
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Save, Me.ErrorCheck, Me.ToolStripSeparator1, Me.Picture, Me.CENTERMAP, Me.CreateTactic, Me.Tipo_Tactica, Me.ToolStripSeparator2, Me.cbo_Templates, Me.TSB_TEMPLATE, Me.ToolStripButton1, Me.ToolStripButton2})
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Dim ShapeContainer1 As New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.LineShape1, Me.RectangleShape1, Me.RectangleShape10, Me.RectangleShape11, Me.RectangleShape12, Me.RectangleShape13, Me.RectangleShape14, Me.RectangleShape2, Me.RectangleShape3, Me.RectangleShape4, Me.RectangleShape5, Me.RectangleShape6, Me.RectangleShape7, Me.RectangleShape8, Me.RectangleShape9})
        ShapeContainer1.Location = New System.Drawing.Point(8, 700)
        ShapeContainer1.Size = New System.Drawing.Size(10, 10)
        Me.TabControl1.Location = New System.Drawing.Point(8, 56)
        Me.TabControl1.Size = New System.Drawing.Size(940, 520)
        Me.DataGridView1.Location = New System.Drawing.Point(8, 582)
        Me.DataGridView1.Size = New System.Drawing.Size(940, 110)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(ShapeContainer1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(956, 720)
        Me.Name = "frmRO_JP"
        Me.Text = "Store Atributes"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
