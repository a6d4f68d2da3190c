Imports Microsoft.Win32
Imports System.Data.OleDb
Imports System.Data.SqlClient

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmTabletGAS
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer


    ''' <summary>
    ''' Each Friend WithEvents field is backed by a property. Assigning a different control to it
    ''' detaches any Handles-clause handlers from the old instance and attaches them to the new one,
    ''' so a control swapped at run time keeps its handlers. Friend lets any code in the same
    ''' assembly read or replace these controls, not just this form. The order of these declarations
    ''' sets neither layout nor nesting. Those come from each control's Parent and its position
    ''' properties.
    ''' </summary>
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' A field typed RadioButtonDORVANEX reaches that type's own members without a cast. The
    ''' numbers in these names run out of order (43 is declared before 27), so they give no sequence
    ''' to rely on. With AutoCheck on, checking a RadioButton clears only the other radio buttons
    ''' that share its Parent. Which buttons act as one group therefore follows their container, not
    ''' which GroupBox field is declared nearest.
    ''' </summary>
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
    ''' <summary>
    ''' Label text treats a single &amp; as a mnemonic prefix while UseMnemonic is True, its
    ''' default. Text that must show a literal ampersand, such as a name read from a data row, needs
    ''' it doubled (&amp;&amp;) or UseMnemonic set to False.
    ''' </summary>
    Friend WithEvents Label117 As System.Windows.Forms.Label
    Friend WithEvents Label93 As System.Windows.Forms.Label
    Friend WithEvents Label110 As System.Windows.Forms.Label
    ''' <summary>
    ''' If this ComboBox's DropDownStyle allows typing, Text can hold a value that is not in Items,
    ''' and SelectedIndex is then -1. Code that reads the brand should check SelectedIndex or
    ''' SelectedItem rather than assume a list entry was picked. An empty list also gives
    ''' SelectedIndex -1 and SelectedItem Nothing.
    ''' </summary>
    Friend WithEvents cboGASBrand As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Despite their names, these five are RadioButtonDORVANEX, not
    ''' System.Windows.Forms.RadioButton. A type test for RadioButtonDORVANEX matches them as well
    ''' as the RadioButtonDORVANEX-named fields.
    ''' </summary>
    Friend WithEvents RadioButton5 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButton4 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButton3 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButton2 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButton1 As DRANENIX.RadioButtonDORVANEX
    ''' <summary>
    ''' Control.Visible returns False when any parent in the chain is hidden. A control on a TabPage
    ''' that is not selected therefore reports Visible = False even if its own Visible property was
    ''' set True. A Visible test on these fields cannot tell whether a control is in use, only
    ''' whether it is on screen now.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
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
    ''' <summary>
    ''' CheckBox.Checked is True for both CheckState.Checked and CheckState.Indeterminate. If
    ''' ThreeState is enabled on any of these boxes, an undecided box reads as checked through
    ''' Checked. Only CheckState separates the three cases.
    ''' </summary>
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents CheckBox21 As System.Windows.Forms.CheckBox
    Friend WithEvents Label91 As System.Windows.Forms.Label
    Friend WithEvents Label90 As System.Windows.Forms.Label
    Friend WithEvents Label89 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    ''' <summary>
    ''' A TextBox's Text is never Nothing; an empty box gives "". Converting that with CSng("") or
    ''' CInt("") throws InvalidCastException, and so does text such as "12,5x". Values meant for
    ''' numeric fields such as newLatitud need a check such as Single.TryParse first. The decimal
    ''' separator CSng expects follows the current culture, so "12.5" and "12,5" are read
    ''' differently on different machines.
    ''' </summary>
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
    ''' MaxLength on a TextBox limits only typed or pasted input. Setting Text from code is not cut
    ''' to that length, so values from a database can be longer than what a user could enter.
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
    ''' <summary>
    ''' These four RadioButtonDORVANEX fields are declared after Label24, with no GroupBox field
    ''' just before them. Their container is set where the designer builds the controls, not by this
    ''' order.
    ''' </summary>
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
    Friend WithEvents txtFindOUTL As System.Windows.Forms.TextBox
    ''' <summary>
    ''' A Button raises Click on a mouse click and also on Enter or Space while it has focus. It
    ''' also raises Click when it is the form's AcceptButton and Enter is pressed, so its handler
    ''' can run without the pointer being used.
    ''' </summary>
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents CheckBox20 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox19 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TXTpERSONA As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Every Dim at class level is Private and lives as long as the form, so one cntl is shared by
    ''' all methods. A method that loops with cntl and calls another method that also loops with it
    ''' will find cntl changed when the call returns. The same holds for combo, myCheckbox,
    ''' comboBox_, myRadioButton, myRadioButtonbcg and radioDORVANEX.
    ''' </summary>
    Dim cntl As Control
    ''' <summary>
    ''' This is a ComboDORVANEX, while comboBox_ is a plain ComboBox. cboGASBrand and cboCVSBrand
    ''' are declared as plain ComboBox, so they fit comboBox_ but are not declared as ComboDORVANEX.
    ''' </summary>
    Dim combo As ComboDORVANEX
    ''' <summary>
    ''' DirectCast or CType of a Control into this field throws InvalidCastException when the
    ''' control is not a CheckBox. TryCast returns Nothing instead, so a loop over mixed controls
    ''' can test the result for Nothing before using it. A RadioButtonDORVANEX does not fit here
    ''' unless its type derives from CheckBox.
    ''' </summary>
    Dim myCheckbox As CheckBox
    ''' <summary>
    ''' This plain ComboBox reference gives -1 for SelectedIndex and Nothing for SelectedItem when
    ''' no entry is chosen. Calling ToString on SelectedItem then throws NullReferenceException. The
    ''' Text property still returns a string, possibly "".
    ''' </summary>
    Dim comboBox_ As ComboBox
    ''' <summary>
    ''' Within a group, every button's Checked is False until one is picked. A loop that stores the
    ''' checked button here can therefore end without a match. Because the field lives at class
    ''' level, it then still holds the button from an earlier loop, or Nothing if none was ever
    ''' assigned. Clear it before such a loop if a miss must be detected.
    ''' </summary>
    Dim myRadioButton As RadioButton
    ''' <summary>
    ''' This is typed RadioButtonDORVANEX, apart from myRadioButton, which is a plain RadioButton. A
    ''' RadioButtonDORVANEX held in myRadioButton would only expose RadioButton members.
    ''' </summary>
    Dim myRadioButtonbcg As RadioButtonDORVANEX
    ''' <summary>
    ''' Reading a column of dr that holds DBNull.Value and passing it to CStr, CSng or CInt throws
    ''' InvalidCastException. dr.IsNull(column), or a comparison with DBNull.Value, must come first
    ''' for nullable columns. After the row is removed from its DataTable, the field still refers to
    ''' it, but its RowState is Detached. After Delete without AcceptChanges, reading current values
    ''' throws DeletedRowInaccessibleException.
    ''' </summary>
    Dim dr As DataRow
    ''' <summary>
    ''' Both names share the As Single clause, so both are Single. Single keeps about 7 significant
    ''' digits. Between 64 and 128 the gap between neighbouring values is 2^-17, about 0.0000076;
    ''' between 128 and 256 it doubles to about 0.0000153. Any digits past that are rounded away
    ''' when a value is stored here.
    ''' </summary>
    Dim newLatitud, newLongitud As Single
    ''' <summary>
    ''' This is Nothing until filled. It is separate from dt, so loading one table leaves the other
    ''' as it was.
    ''' </summary>
    Dim tabComboDORVANEX As DataTable
    ''' <summary>
    ''' This second RadioButtonDORVANEX reference has the same type as myRadioButtonbcg. Either can
    ''' hold the same control, and changing Checked through one is seen through the other, since
    ''' both point to one object. It stays set after the method that filled it returns, until
    ''' something assigns it again.
    ''' </summary>
    Dim radioDORVANEX As RadioButtonDORVANEX

End Class
