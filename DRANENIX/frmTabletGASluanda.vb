Imports System.Data.SqlClient
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient
Imports Syncfusion.Windows.Forms
Imports Microsoft.Office.Interop
Imports Syncfusion.Windows.Forms.Grid
Imports System.ComponentModel
Imports System.Globalization.DateTimeFormatInfo
Imports System.Data.OleDb.OleDbException
Imports System.Data.OleDb.OleDbConnection
Imports Catfood.Shapefile
Imports GMap.NET
Imports GMap.NET.MapProviders
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.Markers
Imports System.Globalization.CultureInfo
Imports Syncfusion.CalcEngine
Imports DRANENIX.QuabeRo

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmTabletGASluanda
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The DesignerGenerated attribute marks these declarations as Windows Forms Designer code, and
    ''' the designer rewrites them when the form is edited there. The order of declarations sets
    ''' neither tab order nor layering; those follow TabIndex and the order in which controls are
    ''' added to their parents. Friend lets any code in the same assembly reach these controls.
    ''' Renaming one breaks, at compile time, every Handles clause and every outside reference to
    ''' it.
    ''' </summary>
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    ''' <summary>
    ''' PageSetupDialog needs its Document, PageSettings or PrinterSettings set before ShowDialog,
    ''' or ShowDialog throws ArgumentException. With Document set, the chosen settings go into that
    ''' document's DefaultPageSettings, so they carry over to the next print or preview of it.
    ''' </summary>
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    ''' <summary>
    ''' PrintPreviewDialog draws its pages by running the PrintPage handlers of the PrintDocument
    ''' assigned to its Document property. The preview and the printed output therefore come from
    ''' the same drawing code.
    ''' </summary>
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    ''' <summary>
    ''' Print raises BeginPrint, then PrintPage once per page for as long as the handler sets
    ''' e.HasMorePages to True, then EndPrint. A page counter kept between PrintPage calls has to be
    ''' reset in BeginPrint; otherwise a second print or preview starts past the last page.
    ''' </summary>
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    ''' <summary>
    ''' UseMnemonic defaults to True, so an ampersand in Text marks the next letter as an access key
    ''' and is not drawn. A header such as "A &amp; B" has to be written "A &amp;&amp; B" for the
    ''' ampersand to show.
    ''' </summary>
    Friend WithEvents Form_Header As System.Windows.Forms.Label
    ''' <summary>
    ''' One ToolTip component serves any number of controls. SetToolTip stores a text for each
    ''' control inside this component, and GetToolTip reads it back. Passing Nothing or an empty
    ''' string removes the tip for that control.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' WithEvents lets Handles clauses bind to this button's events. Assigning a new control to the
    ''' field moves those handlers to the new instance and detaches them from the old one.
    ''' </summary>
    Friend WithEvents Save As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' ToolStrip buttons do not take focus when clicked. A TextBox being edited keeps focus, and
    ''' its Validating and Leave events do not run before this button's Click. Any value read in the
    ''' handler is the box's current Text, whether it has been validated or not.
    ''' </summary>
    Friend WithEvents ErrorCheck As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' While AllowUserToAddRows is True, Rows.Count includes the blank new row at the bottom, so
    ''' two data rows give a Count of 3. An edit in the current cell reaches the bound source only
    ''' after the cell is left or EndEdit is called.
    ''' </summary>
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' A Button takes focus when clicked, so the focused control's Validating event runs first when
    ''' its CausesValidation is True. If that handler sets e.Cancel, focus stays where it was and
    ''' this button's Click is not raised.
    ''' </summary>
    Friend WithEvents butDORVANEXPrevious As System.Windows.Forms.Button
    Friend WithEvents butDORVANEXNext As System.Windows.Forms.Button
    ''' <summary>
    ''' The focus rule for ErrorCheck holds here too: an edit in progress is not validated before
    ''' this Click runs.
    ''' </summary>
    Friend WithEvents tsbPhoto As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' Controls placed on a tab page are children of that TabPage, not of TabControl1, so a walk
    ''' over TabControl1.Controls finds only the pages. The fields on a page are reached through
    ''' TabPages(i).Controls. Handles for controls on a page not yet shown are created when the page
    ''' is first displayed.
    ''' </summary>
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    ''' <summary>
    ''' Checked is True for both the Checked and the Indeterminate state. Only CheckState tells the
    ''' two apart when ThreeState is on.
    ''' </summary>
    Friend WithEvents CheckBox12 As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' With ThreeState on, a change between Checked and Indeterminate raises CheckStateChanged but
    ''' not CheckedChanged, because Checked is True in both states. A handler that must see every
    ''' change belongs on CheckStateChanged.
    ''' </summary>
    Friend WithEvents CheckBox51 As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' With nothing chosen, SelectedIndex is -1 and SelectedItem is Nothing. In a DropDown-style
    ''' box, Text can hold typed words that match no item in the list.
    ''' </summary>
    Friend WithEvents cboCVSBrand As System.Windows.Forms.ComboBox
    Friend WithEvents Label51 As System.Windows.Forms.Label
    ''' <summary>
    ''' TextBox.Text returns an empty string, never Nothing, even after Nothing is assigned.
    ''' Assigning a different text from code raises TextChanged just as typing does, so TextChanged
    ''' handlers also run while values are loaded into the form.
    ''' </summary>
    Friend WithEvents TextBox55 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox86 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox27 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox34 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox56 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox67 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox73 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox70 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox62 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox69 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox68 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox64 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox61 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox77 As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents Label92 As System.Windows.Forms.Label
    Friend WithEvents Label85 As System.Windows.Forms.Label
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents CheckBox9 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox13 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox14 As System.Windows.Forms.CheckBox
    Friend WithEvents Label71 As System.Windows.Forms.Label
    Friend WithEvents CheckBox59 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox58 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox53 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox52 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox44 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox43 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox41 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox42 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox30 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox29 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox28 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox27 As System.Windows.Forms.CheckBox
    Friend WithEvents Label79 As System.Windows.Forms.Label
    Friend WithEvents CheckBox26 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox25 As System.Windows.Forms.CheckBox
    Friend WithEvents Label77 As System.Windows.Forms.Label
    Friend WithEvents CheckBox23 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox22 As System.Windows.Forms.CheckBox
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label74 As System.Windows.Forms.Label
    Friend WithEvents CheckBox32 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox33 As System.Windows.Forms.CheckBox
    Friend WithEvents Label73 As System.Windows.Forms.Label
    Friend WithEvents CheckBox34 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox35 As System.Windows.Forms.CheckBox
    Friend WithEvents Label72 As System.Windows.Forms.Label
    Friend WithEvents CheckBox36 As System.Windows.Forms.CheckBox
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents CheckBox37 As System.Windows.Forms.CheckBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents CheckBox38 As System.Windows.Forms.CheckBox
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents CheckBox39 As System.Windows.Forms.CheckBox
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    ''' <summary>
    ''' A GroupBox's Controls collection holds only its direct children. Standard RadioButton
    ''' controls with AutoCheck on clear their siblings only within the same parent, so each
    ''' GroupBox forms its own one-choice group for them. Checking a button in GroupBox6 leaves
    ''' those in GroupBox3 untouched.
    ''' </summary>
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonDORVANEX43 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX27 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX28 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX29 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX33 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX34 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX35 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonDORVANEX16 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX17 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX18 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX19 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX20 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX21 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents Label117 As System.Windows.Forms.Label
    Friend WithEvents Label93 As System.Windows.Forms.Label
    Friend WithEvents Label110 As System.Windows.Forms.Label
    ''' <summary>
    ''' The same empty-selection rule as cboCVSBrand applies: SelectedIndex -1 and SelectedItem
    ''' Nothing until a brand is picked.
    ''' </summary>
    Friend WithEvents cboGASBrand As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Despite its name, RadioButton5, like the four fields after it, is declared as
    ''' DRANENIX.RadioButtonDORVANEX. A TypeOf test against that class matches it exactly as it
    ''' matches the fields named RadioButtonDORVANEX.
    ''' </summary>
    Friend WithEvents RadioButton5 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButton4 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButton3 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButton2 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButton1 As DRANENIX.RadioButtonDORVANEX
    ''' <summary>
    ''' TabPages is indexed from 0 to Count - 1 in display order. Removing a page from TabPages
    ''' hides it without disposing it or its controls, and it can be inserted again later with its
    ''' values intact.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    ''' <summary>
    ''' Assigning a new Image does not dispose the one it replaces. An image loaded with
    ''' Image.FromFile keeps its file locked until that Image is disposed, so the file cannot be
    ''' overwritten or deleted while the picture holds it.
    ''' </summary>
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents TextBox83 As System.Windows.Forms.TextBox
    Friend WithEvents Label84 As System.Windows.Forms.Label
    Friend WithEvents Label83 As System.Windows.Forms.Label
    Friend WithEvents Label82 As System.Windows.Forms.Label
    Friend WithEvents Label81 As System.Windows.Forms.Label
    Friend WithEvents TextBox78 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox76 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox75 As System.Windows.Forms.TextBox
    Friend WithEvents Label80 As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents CheckBox21 As System.Windows.Forms.CheckBox
    Friend WithEvents Label91 As System.Windows.Forms.Label
    Friend WithEvents Label90 As System.Windows.Forms.Label
    Friend WithEvents Label89 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents TextBox54 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox53 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox52 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonDORVANEX73 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX74 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX75 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonDORVANEX2 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX3 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX4 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX22 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonDORVANEX68 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX69 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX70 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX71 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonDORVANEX61 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX58 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX59 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX60 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents GroupBox17 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonDORVANEX55 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX56 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX57 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX62 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX63 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents GroupBox16 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonDORVANEX23 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX24 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX25 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX53 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX54 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents GroupBox18 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonDORVANEX64 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX65 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX66 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX67 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX81 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX82 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents GroupBox20 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonDORVANEX88 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX89 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX90 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX91 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX92 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents GroupBox19 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonDORVANEX83 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX84 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX85 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX86 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX87 As DRANENIX.RadioButtonDORVANEX
    ''' <summary>
    ''' MaxLength limits only what the user types or pastes, and defaults to 32767 characters. Text
    ''' assigned from code can be longer and is kept whole.
    ''' </summary>
    Friend WithEvents TextBox57 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents TextBox71 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox65 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonDORVANEX5 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX6 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX1 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label114 As System.Windows.Forms.Label
    Friend WithEvents Label112 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label107 As System.Windows.Forms.Label
    Friend WithEvents Label106 As System.Windows.Forms.Label
    Friend WithEvents Label104 As System.Windows.Forms.Label
    Friend WithEvents Label101 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label96 As System.Windows.Forms.Label
    ''' <summary>
    ''' Setting Checked or CheckState from code raises the same changed events as a click, so
    ''' handlers on a check box also run during loading and clearing. The events fire only when the
    ''' value actually changes.
    ''' </summary>
    Friend WithEvents CheckBox46 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox45 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox17 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox18 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox22 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox21 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox29 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox28 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox36 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox35 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox7 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox8 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox11 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox41 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox15 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox42 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox18 As System.Windows.Forms.CheckBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents TextBox49 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox48 As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label157 As System.Windows.Forms.Label
    Friend WithEvents Label156 As System.Windows.Forms.Label
    Friend WithEvents Label148 As System.Windows.Forms.Label
    Friend WithEvents Label105 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents TextBox37 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox38 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox39 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox40 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox30 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox31 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox32 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox33 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox23 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox24 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox25 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox26 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox16 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox13 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox15 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox14 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents RadioButtonDORVANEX93 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX96 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX95 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX94 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents GroupBox21 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonDORVANEX14 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX11 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX12 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX13 As DRANENIX.RadioButtonDORVANEX
    ''' <summary>
    ''' The same conversion rules as txtOUTL_ID apply to whatever is typed here. A search value with
    ''' surrounding spaces is a different String from the stored ID until it is trimmed.
    ''' </summary>
    Friend WithEvents txtFindOUTL As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Click is raised by a mouse click, by Space or Enter while the button has focus, and by
    ''' PerformClick, which raises it only when the button is enabled and visible.
    ''' </summary>
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Visual Basic identifiers ignore case, so txtPersona or TXTPERSONA in other code name this
    ''' same field, and the editor rewrites such references to the spelling used here.
    ''' </summary>
    Friend WithEvents TXTpERSONA As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox24 As System.Windows.Forms.CheckBox
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents GroupBox22 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonDORVANEX97 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX98 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX99 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX100 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX101 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX102 As DRANENIX.RadioButtonDORVANEX

    ''' <summary>
    ''' A Dim at class level makes a Private field, not a local. Every method in the form shares the
    ''' one copy of cntl, combo, myCheckbox, comboBox_, myRadioButton and myRadioButtonbcg. If a
    ''' method calls another that assigns the same field, the caller finds the value replaced when
    ''' the call returns.
    ''' </summary>
    Dim cntl As Control

    ''' <summary>
    ''' The declared type is ComboDORVANEX. With Option Strict Off, assigning an object of another
    ''' type compiles but throws InvalidCastException at run time. A TypeOf test before the
    ''' assignment prevents that.
    ''' </summary>
    Dim combo As ComboDORVANEX
    Dim myCheckbox As CheckBox
    ''' <summary>
    ''' Visual Basic names ignore case, so without the trailing underscore this field would share
    ''' its name with the ComboBox type, and inside the class the field would hide that type name.
    ''' </summary>
    Dim comboBox_ As ComboBox

    Dim myRadioButton As RadioButton

    Dim myRadioButtonbcg As RadioButtonDORVANEX
    ''' <summary>
    ''' dr is Nothing until a DataRow is assigned, and indexing it before then throws
    ''' NullReferenceException. dr(name) throws ArgumentException for a column the row's table
    ''' lacks, and a value that cannot convert to the column's DataType also throws. A write to an
    ''' Unchanged row sets its RowState to Modified, and nothing reaches a database until it is
    ''' saved through an adapter or command.
    ''' </summary>
    Dim dr As DataRow
    ''' <summary>
    ''' Single keeps a 24-bit mantissa, which is about seven significant digits. For coordinates
    ''' between 8 and 16 degrees, neighbouring values are 2^-20 (about 0.00000095) degrees apart.
    ''' Between 64 and 128 the gap is 2^-17 (about 0.0000076), and between 128 and 180 it is 2^-16
    ''' (about 0.000015), roughly 1.7 m along the equator. Copying the value into a Double later
    ''' does not restore the dropped digits.
    ''' </summary>
    Dim newLatitud As Single          'Aumento 1518
    ''' <summary>
    ''' The precision bands described for newLatitud apply here too. Longitudes run up to 180, so
    ''' they can reach the coarser 128 to 180 band, which latitudes never reach because they stop at
    ''' 90.
    ''' </summary>
    Dim newLongitud As Single         'Aumento 1518
    ''' <summary>
    ''' This is Nothing until a DataTable is assigned. Being a field, it outlives the method that
    ''' fills it and keeps its rows for the life of the form.
    ''' </summary>
    Dim tabComboDORVANEX As DataTable

    ''' <summary>
    ''' This is a form-wide field, like myRadioButtonbcg, so any method that assigns it overwrites
    ''' whatever another method last left there.
    ''' </summary>
    Dim radioDORVANEX As RadioButtonDORVANEX

End Class
