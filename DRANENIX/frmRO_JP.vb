Imports MySql.Data.MySqlClient
Imports GMap.NET.WindowsForms
Imports GMap.NET
Imports GMap.NET.WindowsForms.Markers
Imports System.Data.OleDb
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmRO_JP
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Every control field here is Friend WithEvents. Code anywhere in the same assembly can read
    ''' or replace it. Each field is also a property, not a plain variable, so assigning a new
    ''' control moves any Handles-bound handlers of this class from the old instance to the new one.
    ''' </summary>
    Friend WithEvents Label17 As System.Windows.Forms.Label
    ''' <summary>
    ''' A ComboDORVANEX field can be copied into the combo field further down without a conversion,
    ''' because both have exactly this type.
    ''' </summary>
    Friend WithEvents ComboBox8 As DRANENIX.ComboDORVANEX
    Friend WithEvents Label118 As System.Windows.Forms.Label
    Friend WithEvents ComboBox7 As DRANENIX.ComboDORVANEX
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents ComboBox4 As DRANENIX.ComboDORVANEX
    Friend WithEvents ComboBox3 As DRANENIX.ComboDORVANEX
    Friend WithEvents Label23 As System.Windows.Forms.Label
    ''' <summary>
    ''' A GroupBox field only holds a reference. Which controls sit inside the group is set by the
    ''' group's Controls collection, not by the order of these declarations.
    ''' </summary>
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents ComboBox15 As DRANENIX.ComboDORVANEX
    Friend WithEvents ComboBox11 As DRANENIX.ComboDORVANEX
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox30 As System.Windows.Forms.TextBox
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents GroupBox15 As System.Windows.Forms.GroupBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label65 As System.Windows.Forms.Label
    ''' <summary>
    ''' Fields named ComboDORVANEX and fields named ComboBox have the same declared type. The prefix
    ''' of the name does not separate them into two kinds of control.
    ''' </summary>
    Friend WithEvents ComboDORVANEX2 As DRANENIX.ComboDORVANEX
    Friend WithEvents TextBox43 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox13 As DRANENIX.ComboDORVANEX
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents TextBox42 As System.Windows.Forms.TextBox
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents TextBox73 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' A TabPage field also holds only a reference. The order of these declarations does not set
    ''' the order of the tabs.
    ''' </summary>
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents ComboDORVANEX5 As DRANENIX.ComboDORVANEX
    Friend WithEvents TextBox15 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox14 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox13 As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox17 As System.Windows.Forms.TextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents TextBox18 As System.Windows.Forms.TextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox29 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox31 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox32 As System.Windows.Forms.TextBox
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox33 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox32 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox31 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox30 As System.Windows.Forms.CheckBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox36 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox35 As System.Windows.Forms.CheckBox
    Friend WithEvents chbLicenseRice As System.Windows.Forms.CheckBox
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents lblLicenseRice As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents GroupBox14 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox40 As System.Windows.Forms.TextBox
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents TextBox36 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox37 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox38 As System.Windows.Forms.TextBox
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents Label132 As System.Windows.Forms.Label
    Friend WithEvents TextBox16 As System.Windows.Forms.TextBox
    Friend WithEvents Label134 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox28 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox27 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox26 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox25 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox24 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox23 As System.Windows.Forms.CheckBox
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents GroupBox16 As System.Windows.Forms.GroupBox
    Friend WithEvents Label72 As System.Windows.Forms.Label
    Friend WithEvents ComboBox18 As DRANENIX.ComboDORVANEX
    Friend WithEvents ComboBox19 As DRANENIX.ComboDORVANEX
    Friend WithEvents Label75 As System.Windows.Forms.Label
    Friend WithEvents Label71 As System.Windows.Forms.Label
    Friend WithEvents Label74 As System.Windows.Forms.Label
    Friend WithEvents ComboBox16 As DRANENIX.ComboDORVANEX
    Friend WithEvents ComboBox17 As DRANENIX.ComboDORVANEX
    Friend WithEvents Label73 As System.Windows.Forms.Label
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox20 As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox37 As DRANENIX.ComboDORVANEX
    Friend WithEvents ComboBox38 As DRANENIX.ComboDORVANEX
    Friend WithEvents Label112 As System.Windows.Forms.Label
    Friend WithEvents Label114 As System.Windows.Forms.Label
    Friend WithEvents ComboBox35 As DRANENIX.ComboDORVANEX
    Friend WithEvents ComboBox36 As DRANENIX.ComboDORVANEX
    Friend WithEvents Label110 As System.Windows.Forms.Label
    Friend WithEvents Label111 As System.Windows.Forms.Label
    Friend WithEvents ComboBox33 As DRANENIX.ComboDORVANEX
    Friend WithEvents ComboBox34 As DRANENIX.ComboDORVANEX
    Friend WithEvents Label107 As System.Windows.Forms.Label
    Friend WithEvents Label109 As System.Windows.Forms.Label
    Friend WithEvents ComboBox31 As DRANENIX.ComboDORVANEX
    Friend WithEvents ComboBox32 As DRANENIX.ComboDORVANEX
    Friend WithEvents Label105 As System.Windows.Forms.Label
    Friend WithEvents Label106 As System.Windows.Forms.Label
    Friend WithEvents ComboBox30 As DRANENIX.ComboDORVANEX
    Friend WithEvents ComboBox29 As DRANENIX.ComboDORVANEX
    Friend WithEvents Label103 As System.Windows.Forms.Label
    Friend WithEvents Label104 As System.Windows.Forms.Label
    Friend WithEvents Label108 As System.Windows.Forms.Label
    Friend WithEvents GroupBox19 As System.Windows.Forms.GroupBox
    Friend WithEvents Label130 As System.Windows.Forms.Label
    Friend WithEvents ComboDORVANEX3 As DRANENIX.ComboDORVANEX
    Friend WithEvents ComboDORVANEX4 As DRANENIX.ComboDORVANEX
    Friend WithEvents TextBox71 As System.Windows.Forms.TextBox
    Friend WithEvents Label133 As System.Windows.Forms.Label
    Friend WithEvents TextBox57 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox61 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox62 As System.Windows.Forms.TextBox
    Friend WithEvents Label115 As System.Windows.Forms.Label
    Friend WithEvents Label116 As System.Windows.Forms.Label
    Friend WithEvents Label117 As System.Windows.Forms.Label
    Friend WithEvents Label119 As System.Windows.Forms.Label
    Friend WithEvents Label129 As System.Windows.Forms.Label
    Friend WithEvents TextBox26 As System.Windows.Forms.TextBox
    Friend WithEvents Label123 As System.Windows.Forms.Label
    Friend WithEvents Label125 As System.Windows.Forms.Label
    Friend WithEvents TextBox68 As System.Windows.Forms.TextBox
    Friend WithEvents Label126 As System.Windows.Forms.Label
    Friend WithEvents TextBox69 As System.Windows.Forms.TextBox
    Friend WithEvents Label127 As System.Windows.Forms.Label
    Friend WithEvents TextBox70 As System.Windows.Forms.TextBox
    Friend WithEvents Label128 As System.Windows.Forms.Label
    Friend WithEvents TextBox63 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox64 As System.Windows.Forms.TextBox
    Friend WithEvents txtVol As System.Windows.Forms.TextBox
    Friend WithEvents Label120 As System.Windows.Forms.Label
    Friend WithEvents Label121 As System.Windows.Forms.Label
    Friend WithEvents Label122 As System.Windows.Forms.Label
    Friend WithEvents Label124 As System.Windows.Forms.Label
    Friend WithEvents GroupBox18 As System.Windows.Forms.GroupBox
    Friend WithEvents Label96 As System.Windows.Forms.Label
    Friend WithEvents GroupBox17 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox22 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox21 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox20 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox19 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox18 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox16 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox15 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox14 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox10 As System.Windows.Forms.CheckBox
    Friend WithEvents Label92 As System.Windows.Forms.Label
    Friend WithEvents Label93 As System.Windows.Forms.Label
    Friend WithEvents Label94 As System.Windows.Forms.Label
    Friend WithEvents Label90 As System.Windows.Forms.Label
    Friend WithEvents Label84 As System.Windows.Forms.Label
    Friend WithEvents Label86 As System.Windows.Forms.Label
    Friend WithEvents Label87 As System.Windows.Forms.Label
    Friend WithEvents Label88 As System.Windows.Forms.Label
    Friend WithEvents Label78 As System.Windows.Forms.Label
    Friend WithEvents Label83 As System.Windows.Forms.Label
    Friend WithEvents ComboDORVANEX16 As DRANENIX.ComboDORVANEX
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents ComboDORVANEX13 As DRANENIX.ComboDORVANEX
    Friend WithEvents ComboDORVANEX12 As DRANENIX.ComboDORVANEX
    Friend WithEvents ComboDORVANEX11 As DRANENIX.ComboDORVANEX
    Friend WithEvents ComboDORVANEX10 As DRANENIX.ComboDORVANEX
    Friend WithEvents ComboDORVANEX9 As DRANENIX.ComboDORVANEX
    Friend WithEvents ComboDORVANEX8 As DRANENIX.ComboDORVANEX
    Friend WithEvents ComboDORVANEX7 As DRANENIX.ComboDORVANEX
    Friend WithEvents ComboDORVANEX6 As DRANENIX.ComboDORVANEX
    Friend WithEvents Label99 As System.Windows.Forms.Label
    Friend WithEvents Label100 As System.Windows.Forms.Label
    Friend WithEvents Label101 As System.Windows.Forms.Label
    Friend WithEvents Label102 As System.Windows.Forms.Label
    Friend WithEvents Label91 As System.Windows.Forms.Label
    Friend WithEvents Label95 As System.Windows.Forms.Label
    Friend WithEvents Label97 As System.Windows.Forms.Label
    Friend WithEvents Label98 As System.Windows.Forms.Label
    Friend WithEvents CheckBox37 As System.Windows.Forms.CheckBox
    Friend WithEvents Label80 As System.Windows.Forms.Label
    Friend WithEvents CheckBox12 As System.Windows.Forms.CheckBox
    Friend WithEvents Label79 As System.Windows.Forms.Label
    Friend WithEvents CheckBox11 As System.Windows.Forms.CheckBox
    Friend WithEvents Label77 As System.Windows.Forms.Label
    Friend WithEvents CheckBox9 As System.Windows.Forms.CheckBox
    Friend WithEvents Label69 As System.Windows.Forms.Label
    Friend WithEvents CheckBox8 As System.Windows.Forms.CheckBox
    Friend WithEvents Label76 As System.Windows.Forms.Label
    Friend WithEvents CheckBox7 As System.Windows.Forms.CheckBox
    Friend WithEvents Label81 As System.Windows.Forms.Label
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents Label82 As System.Windows.Forms.Label
    Friend WithEvents CheckBox17 As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ComboDORVANEX17 As DRANENIX.ComboDORVANEX
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents ComboDORVANEX18 As DRANENIX.ComboDORVANEX
    Friend WithEvents CheckBox34 As System.Windows.Forms.CheckBox
    Friend WithEvents Label89 As System.Windows.Forms.Label
    Friend WithEvents CheckBox13 As System.Windows.Forms.CheckBox
    Friend WithEvents Label85 As System.Windows.Forms.Label
    Friend WithEvents ComboDORVANEX20 As DRANENIX.ComboDORVANEX
    Friend WithEvents Label131 As System.Windows.Forms.Label
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents Label135 As System.Windows.Forms.Label
    Friend WithEvents CheckBox29 As System.Windows.Forms.CheckBox
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label113 As System.Windows.Forms.Label
    Friend WithEvents ComboDORVANEX19 As DRANENIX.ComboDORVANEX
    Friend WithEvents ComboDORVANEX21 As DRANENIX.ComboDORVANEX
    Friend WithEvents Label136 As System.Windows.Forms.Label

#Region "Variable Declaration"
    ''' <summary>
    ''' Declared without WithEvents, so a Handles clause cannot bind to this map control's events.
    ''' Any handler for it has to be attached with AddHandler and detached with RemoveHandler.
    ''' </summary>
    Dim _myBCGmap As GMapControl
    ''' <summary>
    ''' Without WithEvents, this class cannot use Handles clauses for events of this form. Any such
    ''' handler has to go through AddHandler.
    ''' </summary>
    Dim _mymainForm As frm_DORVANEXMain
    ''' <summary>
    ''' These working variables live at form level rather than inside a method. Any method that
    ''' assigns one replaces whatever another method left there, including a method further up the
    ''' same call chain.
    ''' </summary>
    Dim cntl As Control
    ''' <summary>
    ''' Typed as ComboDORVANEX, while RegCombo is a plain ComboBox. Assigning a control that is not
    ''' a ComboDORVANEX to this field fails at run time when Option Strict is off, and does not
    ''' compile when it is on.
    ''' </summary>
    Dim combo As ComboDORVANEX
    ''' <summary>
    ''' As a ComboBox field, this accepts any object typed ComboBox, and the declaration does no
    ''' check on the subclass.
    ''' </summary>
    Dim RegCombo As ComboBox
    ''' <summary>
    ''' Typed as CheckBox, and myRadioButton as RadioButton. A control of the other kind cannot be
    ''' stored in either one without a conversion error.
    ''' </summary>
    Dim myCheckbox As CheckBox
    Dim myRadioButton As RadioButton
    ''' <summary>
    ''' Starts at 0 until assigned, which is also the first valid index of a zero-based row
    ''' collection.
    ''' </summary>
    Dim Current_Row As Integer
    ''' <summary>
    ''' A Boolean field cannot be Nothing. It starts False, and a later False cannot be told apart
    ''' from that starting value.
    ''' </summary>
    Dim entro As Boolean
    ''' <summary>
    ''' Starts at 0 until assigned. A zero here does not by itself show whether an id was ever set.
    ''' The same holds for myOutlID.
    ''' </summary>
    Dim myTacticID As Integer
    ''' <summary>
    ''' Stays Nothing until assigned. The same holds for ds and the other reference-typed fields in
    ''' this region.
    ''' </summary>
    Dim tabComboDORVANEX As DataTable

    ''' <summary>
    ''' This is separate from RegCombo even though both are ComboBox fields. Assigning one leaves
    ''' the other unchanged.
    ''' </summary>
    Private comboBox_ As ComboBox

#End Region

End Class
