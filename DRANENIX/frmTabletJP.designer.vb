Partial Class frmTabletJP
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTabletJP))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
        Me.Form_Header = New System.Windows.Forms.Label
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.Save = New System.Windows.Forms.ToolStripButton
        Me.ErrorCheck = New System.Windows.Forms.ToolStripButton
        Me.tsbPhoto = New System.Windows.Forms.ToolStripButton
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ComboDORVANEX3 = New DRANENIX.ComboDORVANEX
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.butDORVANEXPrevious = New System.Windows.Forms.Button
        Me.butDORVANEXNext = New System.Windows.Forms.Button
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.GroupBox20 = New System.Windows.Forms.GroupBox
        Me.CheckBox28 = New System.Windows.Forms.CheckBox
        Me.CheckBox27 = New System.Windows.Forms.CheckBox
        Me.CheckBox26 = New System.Windows.Forms.CheckBox
        Me.CheckBox25 = New System.Windows.Forms.CheckBox
        Me.CheckBox24 = New System.Windows.Forms.CheckBox
        Me.CheckBox23 = New System.Windows.Forms.CheckBox
        Me.Label87 = New System.Windows.Forms.Label
        Me.Label88 = New System.Windows.Forms.Label
        Me.Label90 = New System.Windows.Forms.Label
        Me.Label91 = New System.Windows.Forms.Label
        Me.Label92 = New System.Windows.Forms.Label
        Me.Label94 = New System.Windows.Forms.Label
        Me.Label95 = New System.Windows.Forms.Label
        Me.GroupBox58 = New System.Windows.Forms.GroupBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.GroupBox11 = New System.Windows.Forms.GroupBox
        Me.RadioButtonDORVANEX54 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX23 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX24 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX25 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX49 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX51 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX52 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX53 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.TextBox13 = New System.Windows.Forms.TextBox
        Me.TextBox14 = New System.Windows.Forms.TextBox
        Me.TextBox15 = New System.Windows.Forms.TextBox
        Me.GroupBox57 = New System.Windows.Forms.GroupBox
        Me.Label98 = New System.Windows.Forms.Label
        Me.Label100 = New System.Windows.Forms.Label
        Me.GroupBox30 = New System.Windows.Forms.GroupBox
        Me.RadioButtonDORVANEX75 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX81 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX82 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX83 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.Label99 = New System.Windows.Forms.Label
        Me.Label97 = New System.Windows.Forms.Label
        Me.GroupBox29 = New System.Windows.Forms.GroupBox
        Me.RadioButtonDORVANEX70 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX71 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX73 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX74 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.Label96 = New System.Windows.Forms.Label
        Me.Label101 = New System.Windows.Forms.Label
        Me.GroupBox28 = New System.Windows.Forms.GroupBox
        Me.RadioButtonDORVANEX66 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX67 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX68 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX69 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.Label102 = New System.Windows.Forms.Label
        Me.Label103 = New System.Windows.Forms.Label
        Me.GroupBox27 = New System.Windows.Forms.GroupBox
        Me.RadioButtonDORVANEX62 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX63 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX64 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX65 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.Label104 = New System.Windows.Forms.Label
        Me.GroupBox26 = New System.Windows.Forms.GroupBox
        Me.RadioButtonDORVANEX61 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX58 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX59 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX60 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.Label105 = New System.Windows.Forms.Label
        Me.GroupBox32 = New System.Windows.Forms.GroupBox
        Me.Label82 = New System.Windows.Forms.Label
        Me.Label130 = New System.Windows.Forms.Label
        Me.TextBox71 = New System.Windows.Forms.TextBox
        Me.TXTpERSONA = New System.Windows.Forms.TextBox
        Me.Label133 = New System.Windows.Forms.Label
        Me.TextBox57 = New System.Windows.Forms.TextBox
        Me.TextBox61 = New System.Windows.Forms.TextBox
        Me.TextBox62 = New System.Windows.Forms.TextBox
        Me.Label125 = New System.Windows.Forms.Label
        Me.Label126 = New System.Windows.Forms.Label
        Me.Label127 = New System.Windows.Forms.Label
        Me.Label128 = New System.Windows.Forms.Label
        Me.TextBox63 = New System.Windows.Forms.TextBox
        Me.TextBox64 = New System.Windows.Forms.TextBox
        Me.txtVol = New System.Windows.Forms.TextBox
        Me.Label129 = New System.Windows.Forms.Label
        Me.Label131 = New System.Windows.Forms.Label
        Me.Label137 = New System.Windows.Forms.Label
        Me.Label138 = New System.Windows.Forms.Label
        Me.GroupBox31 = New System.Windows.Forms.GroupBox
        Me.CheckBox37 = New System.Windows.Forms.CheckBox
        Me.Label106 = New System.Windows.Forms.Label
        Me.CheckBox12 = New System.Windows.Forms.CheckBox
        Me.Label107 = New System.Windows.Forms.Label
        Me.CheckBox11 = New System.Windows.Forms.CheckBox
        Me.Label108 = New System.Windows.Forms.Label
        Me.CheckBox9 = New System.Windows.Forms.CheckBox
        Me.Label111 = New System.Windows.Forms.Label
        Me.CheckBox8 = New System.Windows.Forms.CheckBox
        Me.Label112 = New System.Windows.Forms.Label
        Me.CheckBox7 = New System.Windows.Forms.CheckBox
        Me.Label113 = New System.Windows.Forms.Label
        Me.CheckBox22 = New System.Windows.Forms.CheckBox
        Me.CheckBox21 = New System.Windows.Forms.CheckBox
        Me.CheckBox20 = New System.Windows.Forms.CheckBox
        Me.CheckBox19 = New System.Windows.Forms.CheckBox
        Me.CheckBox18 = New System.Windows.Forms.CheckBox
        Me.CheckBox16 = New System.Windows.Forms.CheckBox
        Me.CheckBox15 = New System.Windows.Forms.CheckBox
        Me.CheckBox14 = New System.Windows.Forms.CheckBox
        Me.CheckBox10 = New System.Windows.Forms.CheckBox
        Me.Label114 = New System.Windows.Forms.Label
        Me.Label115 = New System.Windows.Forms.Label
        Me.Label116 = New System.Windows.Forms.Label
        Me.Label118 = New System.Windows.Forms.Label
        Me.Label119 = New System.Windows.Forms.Label
        Me.Label120 = New System.Windows.Forms.Label
        Me.Label121 = New System.Windows.Forms.Label
        Me.Label122 = New System.Windows.Forms.Label
        Me.Label123 = New System.Windows.Forms.Label
        Me.Label124 = New System.Windows.Forms.Label
        Me.GroupBox13 = New System.Windows.Forms.GroupBox
        Me.TextBox17 = New System.Windows.Forms.TextBox
        Me.Label51 = New System.Windows.Forms.Label
        Me.TextBox18 = New System.Windows.Forms.TextBox
        Me.Label52 = New System.Windows.Forms.Label
        Me.Label53 = New System.Windows.Forms.Label
        Me.GroupBox16 = New System.Windows.Forms.GroupBox
        Me.TextBox29 = New System.Windows.Forms.TextBox
        Me.TextBox31 = New System.Windows.Forms.TextBox
        Me.TextBox32 = New System.Windows.Forms.TextBox
        Me.Label59 = New System.Windows.Forms.Label
        Me.Label60 = New System.Windows.Forms.Label
        Me.Label63 = New System.Windows.Forms.Label
        Me.Label65 = New System.Windows.Forms.Label
        Me.GroupBox17 = New System.Windows.Forms.GroupBox
        Me.CheckBox33 = New System.Windows.Forms.CheckBox
        Me.CheckBox32 = New System.Windows.Forms.CheckBox
        Me.CheckBox31 = New System.Windows.Forms.CheckBox
        Me.CheckBox30 = New System.Windows.Forms.CheckBox
        Me.Label66 = New System.Windows.Forms.Label
        Me.Label67 = New System.Windows.Forms.Label
        Me.Label71 = New System.Windows.Forms.Label
        Me.Label72 = New System.Windows.Forms.Label
        Me.Label73 = New System.Windows.Forms.Label
        Me.GroupBox18 = New System.Windows.Forms.GroupBox
        Me.CheckBox36 = New System.Windows.Forms.CheckBox
        Me.CheckBox35 = New System.Windows.Forms.CheckBox
        Me.chbLicenseRice = New System.Windows.Forms.CheckBox
        Me.Label74 = New System.Windows.Forms.Label
        Me.Label77 = New System.Windows.Forms.Label
        Me.lblLicenseRice = New System.Windows.Forms.Label
        Me.Label79 = New System.Windows.Forms.Label
        Me.GroupBox19 = New System.Windows.Forms.GroupBox
        Me.TextBox40 = New System.Windows.Forms.TextBox
        Me.Label80 = New System.Windows.Forms.Label
        Me.TextBox36 = New System.Windows.Forms.TextBox
        Me.TextBox37 = New System.Windows.Forms.TextBox
        Me.TextBox38 = New System.Windows.Forms.TextBox
        Me.Label81 = New System.Windows.Forms.Label
        Me.Label83 = New System.Windows.Forms.Label
        Me.Label84 = New System.Windows.Forms.Label
        Me.Label86 = New System.Windows.Forms.Label
        Me.GroupBox12 = New System.Windows.Forms.GroupBox
        Me.RadioButtonDORVANEX234 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX57 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.Label42 = New System.Windows.Forms.Label
        Me.RadioButtonDORVANEX55 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX56 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.Label50 = New System.Windows.Forms.Label
        Me.Label134 = New System.Windows.Forms.Label
        Me.TextBox16 = New System.Windows.Forms.TextBox
        Me.CheckBox17 = New System.Windows.Forms.CheckBox
        Me.Label85 = New System.Windows.Forms.Label
        Me.Label132 = New System.Windows.Forms.Label
        Me.CheckBox13 = New System.Windows.Forms.CheckBox
        Me.Label89 = New System.Windows.Forms.Label
        Me.CheckBox34 = New System.Windows.Forms.CheckBox
        Me.Label40 = New System.Windows.Forms.Label
        Me.CheckBox29 = New System.Windows.Forms.CheckBox
        Me.Label38 = New System.Windows.Forms.Label
        Me.TextBox9 = New System.Windows.Forms.TextBox
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.GroupBox54 = New System.Windows.Forms.GroupBox
        Me.Label167 = New System.Windows.Forms.Label
        Me.LATY_NUM = New System.Windows.Forms.TextBox
        Me.Label93 = New System.Windows.Forms.Label
        Me.Label117 = New System.Windows.Forms.Label
        Me.LONX_NUM = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.ComboDORVANEX2 = New DRANENIX.ComboDORVANEX
        Me.ComboDORVANEX4 = New DRANENIX.ComboDORVANEX
        Me.GroupBox55 = New System.Windows.Forms.GroupBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label68 = New System.Windows.Forms.Label
        Me.Label64 = New System.Windows.Forms.Label
        Me.Label62 = New System.Windows.Forms.Label
        Me.Label61 = New System.Windows.Forms.Label
        Me.Label58 = New System.Windows.Forms.Label
        Me.Label57 = New System.Windows.Forms.Label
        Me.Label55 = New System.Windows.Forms.Label
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.RadioButtonDORVANEX50 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX135 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX136 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX137 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX138 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX139 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.RadioButtonDORVANEX8 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX44 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX45 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX46 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX47 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX48 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.GroupBox22 = New System.Windows.Forms.GroupBox
        Me.Label49 = New System.Windows.Forms.Label
        Me.TextBox30 = New System.Windows.Forms.TextBox
        Me.GroupBox56 = New System.Windows.Forms.GroupBox
        Me.Label75 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.RadioButtonDORVANEX109 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX105 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX104 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX103 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX43 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX27 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX28 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX29 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX33 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX34 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX35 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label46 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label47 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label56 = New System.Windows.Forms.Label
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.RadioButtonDORVANEX110 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX108 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX107 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX106 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX42 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX36 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX37 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX38 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX39 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX40 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX41 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.TextBox4 = New System.Windows.Forms.TextBox
        Me.Label166 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.GroupBox23 = New System.Windows.Forms.GroupBox
        Me.RadioButtonDORVANEX6 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX10 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.Label39 = New System.Windows.Forms.Label
        Me.RadioButtonDORVANEX1 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX5 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label69 = New System.Windows.Forms.Label
        Me.Label136 = New System.Windows.Forms.Label
        Me.Label135 = New System.Windows.Forms.Label
        Me.TextBox42 = New System.Windows.Forms.TextBox
        Me.TextBox43 = New System.Windows.Forms.TextBox
        Me.Label54 = New System.Windows.Forms.Label
        Me.Label76 = New System.Windows.Forms.Label
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.GroupBox25 = New System.Windows.Forms.GroupBox
        Me.CheckBox5 = New System.Windows.Forms.CheckBox
        Me.CheckBox4 = New System.Windows.Forms.CheckBox
        Me.CheckBox3 = New System.Windows.Forms.CheckBox
        Me.CheckBox2 = New System.Windows.Forms.CheckBox
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.Label41 = New System.Windows.Forms.Label
        Me.TextBox5 = New System.Windows.Forms.TextBox
        Me.cboEX_KANJI_BRAND = New System.Windows.Forms.ComboBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.ComboDORVANEX14 = New DRANENIX.ComboDORVANEX
        Me.ComboDORVANEX1 = New DRANENIX.ComboDORVANEX
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.TextBox8 = New System.Windows.Forms.TextBox
        Me.Label45 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.RadioButtonDORVANEX77 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX76 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX72 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX2 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX3 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX4 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX22 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.Label160 = New System.Windows.Forms.Label
        Me.TextBox79 = New System.Windows.Forms.TextBox
        Me.txtOUTL_ID = New System.Windows.Forms.TextBox
        Me.txtOutlName = New System.Windows.Forms.TextBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.RadioButtonDORVANEX32 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX102 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX30 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX31 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.Label164 = New System.Windows.Forms.Label
        Me.Label109 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.RadioButtonDORVANEX79 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX80 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX97 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX98 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX99 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX100 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX101 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX78 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX21 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.Label163 = New System.Windows.Forms.Label
        Me.RadioButtonDORVANEX16 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX17 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX18 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX19 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX20 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.Label110 = New System.Windows.Forms.Label
        Me.cboGASBrand = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox24 = New System.Windows.Forms.GroupBox
        Me.RadioButtonDORVANEX11 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX13 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.Label78 = New System.Windows.Forms.Label
        Me.RadioButtonDORVANEX15 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX26 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.GroupBox52 = New System.Windows.Forms.GroupBox
        Me.GroupBox53 = New System.Windows.Forms.GroupBox
        Me.Label44 = New System.Windows.Forms.Label
        Me.GroupBox21 = New System.Windows.Forms.GroupBox
        Me.RadioButtonDORVANEX14 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.Label48 = New System.Windows.Forms.Label
        Me.RadioButtonDORVANEX12 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.Label70 = New System.Windows.Forms.Label
        Me.RadioButtonDORVANEX7 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX9 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.GroupBox61 = New System.Windows.Forms.GroupBox
        Me.Label165 = New System.Windows.Forms.Label
        Me.GroupBox42 = New System.Windows.Forms.GroupBox
        Me.Label140 = New System.Windows.Forms.Label
        Me.RadioButtonDORVANEX181 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX192 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX193 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX194 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX195 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX196 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX197 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX198 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX199 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX200 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.GroupBox41 = New System.Windows.Forms.GroupBox
        Me.Label142 = New System.Windows.Forms.Label
        Me.RadioButtonDORVANEX182 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX183 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX184 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX185 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX186 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX187 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX188 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX189 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX190 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX191 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.GroupBox35 = New System.Windows.Forms.GroupBox
        Me.RadioButtonDORVANEX84 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX92 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX93 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX94 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.Label147 = New System.Windows.Forms.Label
        Me.RadioButtonDORVANEX85 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX86 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX87 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX88 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX89 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX91 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.GroupBox36 = New System.Windows.Forms.GroupBox
        Me.Label148 = New System.Windows.Forms.Label
        Me.RadioButtonDORVANEX95 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX96 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX133 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX134 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX140 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX141 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX142 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX143 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX144 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX145 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX146 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.GroupBox39 = New System.Windows.Forms.GroupBox
        Me.Label144 = New System.Windows.Forms.Label
        Me.RadioButtonDORVANEX148 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX167 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX168 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX169 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX170 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX171 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX172 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX173 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.GroupBox40 = New System.Windows.Forms.GroupBox
        Me.Label139 = New System.Windows.Forms.Label
        Me.RadioButtonDORVANEX147 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX174 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX175 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX176 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX177 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX179 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX180 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.GroupBox38 = New System.Windows.Forms.GroupBox
        Me.Label162 = New System.Windows.Forms.Label
        Me.RadioButtonDORVANEX158 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX159 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX160 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX161 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX162 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX163 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX164 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX165 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX166 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.GroupBox37 = New System.Windows.Forms.GroupBox
        Me.RadioButtonDORVANEX178 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX90 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.Label161 = New System.Windows.Forms.Label
        Me.RadioButtonDORVANEX149 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX150 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX151 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX152 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX153 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX154 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX155 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX157 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.GroupBox60 = New System.Windows.Forms.GroupBox
        Me.Label43 = New System.Windows.Forms.Label
        Me.Label37 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.GroupBox15 = New System.Windows.Forms.GroupBox
        Me.RadioButtonDORVANEX122 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX112 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX124 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX125 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX126 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX127 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX128 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX129 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX130 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX131 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX132 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.Label32 = New System.Windows.Forms.Label
        Me.GroupBox14 = New System.Windows.Forms.GroupBox
        Me.RadioButtonDORVANEX123 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX111 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX113 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX114 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX115 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX116 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX117 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX118 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX119 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX120 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX121 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.GroupBox59 = New System.Windows.Forms.GroupBox
        Me.Label156 = New System.Windows.Forms.Label
        Me.GroupBox34 = New System.Windows.Forms.GroupBox
        Me.RadioButtonDORVANEX203 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX205 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX206 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.GroupBox51 = New System.Windows.Forms.GroupBox
        Me.RadioButtonDORVANEX231 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX232 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX233 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.Label151 = New System.Windows.Forms.Label
        Me.GroupBox50 = New System.Windows.Forms.GroupBox
        Me.RadioButtonDORVANEX228 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX229 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX230 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.Label152 = New System.Windows.Forms.Label
        Me.GroupBox49 = New System.Windows.Forms.GroupBox
        Me.RadioButtonDORVANEX225 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX226 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX227 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.Label150 = New System.Windows.Forms.Label
        Me.GroupBox48 = New System.Windows.Forms.GroupBox
        Me.RadioButtonDORVANEX222 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX223 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX224 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.Label153 = New System.Windows.Forms.Label
        Me.GroupBox47 = New System.Windows.Forms.GroupBox
        Me.RadioButtonDORVANEX219 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX220 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX221 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.Label149 = New System.Windows.Forms.Label
        Me.GroupBox46 = New System.Windows.Forms.GroupBox
        Me.RadioButtonDORVANEX216 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX217 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX218 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.Label154 = New System.Windows.Forms.Label
        Me.GroupBox45 = New System.Windows.Forms.GroupBox
        Me.RadioButtonDORVANEX213 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX214 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX215 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.Label146 = New System.Windows.Forms.Label
        Me.GroupBox44 = New System.Windows.Forms.GroupBox
        Me.RadioButtonDORVANEX210 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX211 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX212 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.Label155 = New System.Windows.Forms.Label
        Me.GroupBox43 = New System.Windows.Forms.GroupBox
        Me.RadioButtonDORVANEX207 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX208 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX209 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.Label145 = New System.Windows.Forms.Label
        Me.GroupBox33 = New System.Windows.Forms.GroupBox
        Me.RadioButtonDORVANEX201 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX202 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.RadioButtonDORVANEX204 = New DRANENIX.RadioButtonDORVANEX(Me.components)
        Me.Label143 = New System.Windows.Forms.Label
        Me.Label157 = New System.Windows.Forms.Label
        Me.Label141 = New System.Windows.Forms.Label
        Me.Label158 = New System.Windows.Forms.Label
        Me.Label159 = New System.Windows.Forms.Label
        Me.txtFindOUTL = New System.Windows.Forms.TextBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.Label168 = New System.Windows.Forms.Label
        Me.MenuStrip1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox20.SuspendLayout()
        Me.GroupBox58.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox57.SuspendLayout()
        Me.GroupBox30.SuspendLayout()
        Me.GroupBox29.SuspendLayout()
        Me.GroupBox28.SuspendLayout()
        Me.GroupBox27.SuspendLayout()
        Me.GroupBox26.SuspendLayout()
        Me.GroupBox32.SuspendLayout()
        Me.GroupBox31.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.GroupBox17.SuspendLayout()
        Me.GroupBox18.SuspendLayout()
        Me.GroupBox19.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox54.SuspendLayout()
        Me.GroupBox55.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox22.SuspendLayout()
        Me.GroupBox56.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox23.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox24.SuspendLayout()
        Me.GroupBox52.SuspendLayout()
        Me.GroupBox21.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox61.SuspendLayout()
        Me.GroupBox42.SuspendLayout()
        Me.GroupBox41.SuspendLayout()
        Me.GroupBox35.SuspendLayout()
        Me.GroupBox36.SuspendLayout()
        Me.GroupBox39.SuspendLayout()
        Me.GroupBox40.SuspendLayout()
        Me.GroupBox38.SuspendLayout()
        Me.GroupBox37.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.GroupBox60.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox59.SuspendLayout()
        Me.GroupBox34.SuspendLayout()
        Me.GroupBox51.SuspendLayout()
        Me.GroupBox50.SuspendLayout()
        Me.GroupBox49.SuspendLayout()
        Me.GroupBox48.SuspendLayout()
        Me.GroupBox47.SuspendLayout()
        Me.GroupBox46.SuspendLayout()
        Me.GroupBox45.SuspendLayout()
        Me.GroupBox44.SuspendLayout()
        Me.GroupBox43.SuspendLayout()
        Me.GroupBox33.SuspendLayout()
        Me.SuspendLayout()
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Document = Me.PrintDocument1
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'Form_Header
        '
        Me.Form_Header.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Form_Header.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Form_Header.Location = New System.Drawing.Point(411, 4)
        Me.Form_Header.Name = "Form_Header"
        Me.Form_Header.Size = New System.Drawing.Size(438, 30)
        Me.Form_Header.TabIndex = 431
        Me.Form_Header.Text = "STORE ATRIBUTES"
        Me.Form_Header.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MenuStrip1.ImageScalingSize = New System.Drawing.Size(30, 30)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Save, Me.ErrorCheck, Me.tsbPhoto})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(988, 41)
        Me.MenuStrip1.TabIndex = 424
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'Save
        '
        Me.Save.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Save.Image = CType(resources.GetObject("Save.Image"), System.Drawing.Image)
        Me.Save.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Save.Name = "Save"
        Me.Save.Size = New System.Drawing.Size(34, 34)
        Me.Save.Text = "Guardar"
        Me.Save.ToolTipText = "Grabar"
        '
        'ErrorCheck
        '
        Me.ErrorCheck.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ErrorCheck.Image = CType(resources.GetObject("ErrorCheck.Image"), System.Drawing.Image)
        Me.ErrorCheck.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ErrorCheck.Name = "ErrorCheck"
        Me.ErrorCheck.Size = New System.Drawing.Size(34, 34)
        Me.ErrorCheck.Text = "ToolStripButton3"
        Me.ErrorCheck.ToolTipText = "Verficar Errores"
        '
        'tsbPhoto
        '
        Me.tsbPhoto.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbPhoto.Image = CType(resources.GetObject("tsbPhoto.Image"), System.Drawing.Image)
        Me.tsbPhoto.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPhoto.Name = "tsbPhoto"
        Me.tsbPhoto.Size = New System.Drawing.Size(34, 34)
        Me.tsbPhoto.Text = "Photo"
        Me.tsbPhoto.ToolTipText = "Photo"
        '
        'ComboDORVANEX3
        '
        Me.ComboDORVANEX3.BackColor = System.Drawing.Color.Gainsboro
        Me.ComboDORVANEX3.FormattingEnabled = True
        Me.ComboDORVANEX3.ItemHeight = 24
        Me.ComboDORVANEX3.Location = New System.Drawing.Point(110, 483)
        Me.ComboDORVANEX3.LookUp = "CI_CURVE"
        Me.ComboDORVANEX3.Name = "ComboDORVANEX3"
        Me.ComboDORVANEX3.Size = New System.Drawing.Size(101, 32)
        Me.ComboDORVANEX3.TabIndex = 134
        Me.ComboDORVANEX3.Tag = "CI_CURVE"
        Me.ToolTip1.SetToolTip(Me.ComboDORVANEX3, "Decay Curve - Tactics only")
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToOrderColumns = True
        Me.DataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridView1.Location = New System.Drawing.Point(3, 877)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridView1.Size = New System.Drawing.Size(977, 97)
        Me.DataGridView1.TabIndex = 428
        '
        'butDORVANEXPrevious
        '
        Me.butDORVANEXPrevious.Location = New System.Drawing.Point(265, 3)
        Me.butDORVANEXPrevious.Name = "butDORVANEXPrevious"
        Me.butDORVANEXPrevious.Size = New System.Drawing.Size(67, 32)
        Me.butDORVANEXPrevious.TabIndex = 439
        Me.butDORVANEXPrevious.Text = "Previous"
        Me.butDORVANEXPrevious.UseVisualStyleBackColor = True
        '
        'butDORVANEXNext
        '
        Me.butDORVANEXNext.Location = New System.Drawing.Point(338, 3)
        Me.butDORVANEXNext.Name = "butDORVANEXNext"
        Me.butDORVANEXNext.Size = New System.Drawing.Size(67, 32)
        Me.butDORVANEXNext.TabIndex = 440
        Me.butDORVANEXNext.Text = "Next"
        Me.butDORVANEXNext.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.GroupBox20)
        Me.TabPage2.Controls.Add(Me.GroupBox58)
        Me.TabPage2.Controls.Add(Me.GroupBox57)
        Me.TabPage2.Controls.Add(Me.GroupBox32)
        Me.TabPage2.Controls.Add(Me.GroupBox31)
        Me.TabPage2.Controls.Add(Me.GroupBox13)
        Me.TabPage2.Controls.Add(Me.GroupBox16)
        Me.TabPage2.Controls.Add(Me.GroupBox17)
        Me.TabPage2.Controls.Add(Me.GroupBox18)
        Me.TabPage2.Controls.Add(Me.GroupBox19)
        Me.TabPage2.Controls.Add(Me.GroupBox12)
        Me.TabPage2.Location = New System.Drawing.Point(4, 33)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(978, 790)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Hours-Facilities-Price-Parking"
        '
        'GroupBox20
        '
        Me.GroupBox20.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox20.Controls.Add(Me.CheckBox28)
        Me.GroupBox20.Controls.Add(Me.CheckBox27)
        Me.GroupBox20.Controls.Add(Me.CheckBox26)
        Me.GroupBox20.Controls.Add(Me.CheckBox25)
        Me.GroupBox20.Controls.Add(Me.CheckBox24)
        Me.GroupBox20.Controls.Add(Me.CheckBox23)
        Me.GroupBox20.Controls.Add(Me.Label87)
        Me.GroupBox20.Controls.Add(Me.Label88)
        Me.GroupBox20.Controls.Add(Me.Label90)
        Me.GroupBox20.Controls.Add(Me.Label91)
        Me.GroupBox20.Controls.Add(Me.Label92)
        Me.GroupBox20.Controls.Add(Me.Label94)
        Me.GroupBox20.Controls.Add(Me.Label95)
        Me.GroupBox20.Location = New System.Drawing.Point(722, -3)
        Me.GroupBox20.Name = "GroupBox20"
        Me.GroupBox20.Size = New System.Drawing.Size(256, 220)
        Me.GroupBox20.TabIndex = 851
        Me.GroupBox20.TabStop = False
        '
        'CheckBox28
        '
        Me.CheckBox28.AutoSize = True
        Me.CheckBox28.BackColor = System.Drawing.SystemColors.Window
        Me.CheckBox28.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox28.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CheckBox28.Location = New System.Drawing.Point(199, 193)
        Me.CheckBox28.Name = "CheckBox28"
        Me.CheckBox28.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox28.TabIndex = 82
        Me.CheckBox28.Tag = "FF_OTHER"
        Me.CheckBox28.UseVisualStyleBackColor = False
        '
        'CheckBox27
        '
        Me.CheckBox27.AutoSize = True
        Me.CheckBox27.BackColor = System.Drawing.SystemColors.Window
        Me.CheckBox27.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox27.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CheckBox27.Location = New System.Drawing.Point(199, 168)
        Me.CheckBox27.Name = "CheckBox27"
        Me.CheckBox27.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox27.TabIndex = 81
        Me.CheckBox27.Tag = "FF_NOODLES"
        Me.CheckBox27.UseVisualStyleBackColor = False
        '
        'CheckBox26
        '
        Me.CheckBox26.AutoSize = True
        Me.CheckBox26.BackColor = System.Drawing.SystemColors.Window
        Me.CheckBox26.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox26.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CheckBox26.Location = New System.Drawing.Point(199, 142)
        Me.CheckBox26.Name = "CheckBox26"
        Me.CheckBox26.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox26.TabIndex = 80
        Me.CheckBox26.Tag = "FF_FRIED_CHICKEN"
        Me.CheckBox26.UseVisualStyleBackColor = False
        '
        'CheckBox25
        '
        Me.CheckBox25.AutoSize = True
        Me.CheckBox25.BackColor = System.Drawing.SystemColors.Window
        Me.CheckBox25.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox25.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CheckBox25.Location = New System.Drawing.Point(199, 115)
        Me.CheckBox25.Name = "CheckBox25"
        Me.CheckBox25.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox25.TabIndex = 79
        Me.CheckBox25.Tag = "FF_HAMBURGER"
        Me.CheckBox25.UseVisualStyleBackColor = False
        '
        'CheckBox24
        '
        Me.CheckBox24.AutoSize = True
        Me.CheckBox24.BackColor = System.Drawing.SystemColors.Window
        Me.CheckBox24.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox24.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CheckBox24.Location = New System.Drawing.Point(199, 90)
        Me.CheckBox24.Name = "CheckBox24"
        Me.CheckBox24.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox24.TabIndex = 78
        Me.CheckBox24.Tag = "FF_ODEN"
        Me.CheckBox24.UseVisualStyleBackColor = False
        '
        'CheckBox23
        '
        Me.CheckBox23.AutoSize = True
        Me.CheckBox23.BackColor = System.Drawing.SystemColors.Window
        Me.CheckBox23.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox23.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CheckBox23.Location = New System.Drawing.Point(199, 66)
        Me.CheckBox23.Name = "CheckBox23"
        Me.CheckBox23.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox23.TabIndex = 77
        Me.CheckBox23.Tag = "FF_MUSHI_MANJU"
        Me.CheckBox23.UseVisualStyleBackColor = False
        '
        'Label87
        '
        Me.Label87.BackColor = System.Drawing.Color.LightSkyBlue
        Me.Label87.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label87.ForeColor = System.Drawing.Color.Black
        Me.Label87.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label87.Location = New System.Drawing.Point(1, 13)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(256, 40)
        Me.Label87.TabIndex = 188
        Me.Label87.Text = "18. Fast Food ( CVS Only)"
        '
        'Label88
        '
        Me.Label88.BackColor = System.Drawing.Color.Transparent
        Me.Label88.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label88.ForeColor = System.Drawing.Color.Black
        Me.Label88.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label88.Location = New System.Drawing.Point(6, 187)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(179, 26)
        Me.Label88.TabIndex = 199
        Me.Label88.Text = "Other"
        Me.Label88.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label90
        '
        Me.Label90.BackColor = System.Drawing.Color.Transparent
        Me.Label90.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label90.ForeColor = System.Drawing.Color.Black
        Me.Label90.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label90.Location = New System.Drawing.Point(6, 59)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(179, 26)
        Me.Label90.TabIndex = 195
        Me.Label90.Text = "Mushi-Manju"
        Me.Label90.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label91
        '
        Me.Label91.BackColor = System.Drawing.Color.Transparent
        Me.Label91.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label91.ForeColor = System.Drawing.Color.Black
        Me.Label91.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label91.Location = New System.Drawing.Point(6, 161)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(179, 26)
        Me.Label91.TabIndex = 199
        Me.Label91.Text = "Cooked Noodles"
        Me.Label91.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label92
        '
        Me.Label92.BackColor = System.Drawing.Color.Transparent
        Me.Label92.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label92.ForeColor = System.Drawing.Color.Black
        Me.Label92.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label92.Location = New System.Drawing.Point(6, 83)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(179, 26)
        Me.Label92.TabIndex = 196
        Me.Label92.Text = "Oden"
        Me.Label92.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label94
        '
        Me.Label94.BackColor = System.Drawing.Color.Transparent
        Me.Label94.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label94.ForeColor = System.Drawing.Color.Black
        Me.Label94.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label94.Location = New System.Drawing.Point(6, 135)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(179, 26)
        Me.Label94.TabIndex = 201
        Me.Label94.Text = "Fried Chicken, Fries"
        Me.Label94.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label95
        '
        Me.Label95.BackColor = System.Drawing.Color.Transparent
        Me.Label95.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label95.ForeColor = System.Drawing.Color.Black
        Me.Label95.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label95.Location = New System.Drawing.Point(6, 109)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(179, 26)
        Me.Label95.TabIndex = 197
        Me.Label95.Text = "Hamburgers/HotDogs"
        Me.Label95.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox58
        '
        Me.GroupBox58.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox58.Controls.Add(Me.Label34)
        Me.GroupBox58.Controls.Add(Me.GroupBox11)
        Me.GroupBox58.Controls.Add(Me.Label33)
        Me.GroupBox58.Controls.Add(Me.Label25)
        Me.GroupBox58.Controls.Add(Me.Label11)
        Me.GroupBox58.Controls.Add(Me.TextBox13)
        Me.GroupBox58.Controls.Add(Me.TextBox14)
        Me.GroupBox58.Controls.Add(Me.TextBox15)
        Me.GroupBox58.Location = New System.Drawing.Point(4, -5)
        Me.GroupBox58.Name = "GroupBox58"
        Me.GroupBox58.Size = New System.Drawing.Size(196, 438)
        Me.GroupBox58.TabIndex = 917
        Me.GroupBox58.TabStop = False
        '
        'Label34
        '
        Me.Label34.BackColor = System.Drawing.Color.LightSkyBlue
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label34.Location = New System.Drawing.Point(3, 13)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(193, 43)
        Me.Label34.TabIndex = 201
        Me.Label34.Text = "14. Hours Open"
        '
        'GroupBox11
        '
        Me.GroupBox11.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBox11.Controls.Add(Me.Label168)
        Me.GroupBox11.Controls.Add(Me.RadioButtonDORVANEX54)
        Me.GroupBox11.Controls.Add(Me.RadioButtonDORVANEX23)
        Me.GroupBox11.Controls.Add(Me.RadioButtonDORVANEX24)
        Me.GroupBox11.Controls.Add(Me.RadioButtonDORVANEX25)
        Me.GroupBox11.Controls.Add(Me.RadioButtonDORVANEX49)
        Me.GroupBox11.Controls.Add(Me.RadioButtonDORVANEX51)
        Me.GroupBox11.Controls.Add(Me.RadioButtonDORVANEX52)
        Me.GroupBox11.Controls.Add(Me.RadioButtonDORVANEX53)
        Me.GroupBox11.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox11.ForeColor = System.Drawing.Color.Black
        Me.GroupBox11.Location = New System.Drawing.Point(8, 149)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(179, 284)
        Me.GroupBox11.TabIndex = 704
        Me.GroupBox11.TabStop = False
        '
        'RadioButtonDORVANEX54
        '
        Me.RadioButtonDORVANEX54.AutoSize = True
        Me.RadioButtonDORVANEX54.BCGfield = "DAY_CLOSED_PER_WEEK"
        Me.RadioButtonDORVANEX54.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonDORVANEX54.Location = New System.Drawing.Point(15, 42)
        Me.RadioButtonDORVANEX54.Name = "RadioButtonDORVANEX54"
        Me.RadioButtonDORVANEX54.Size = New System.Drawing.Size(72, 24)
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
        InitializeComponentPart6()
        InitializeComponentPart7()
        InitializeComponentPart8()
    End Sub

End Class
