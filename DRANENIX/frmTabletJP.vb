' Declares the controls of a Windows Forms form together with a set of private working fields.
' Each control is a Friend WithEvents field. Any handler in this class that names one of them in a
' Handles clause therefore follows whatever object the field holds. The working fields hold one
' control of each kind (general control, custom combo, check box, combo box, radio button, custom
' radio button), a DataRow, two Single values and a DataTable. No methods appear here, and every
' field starts as Nothing or zero until something assigns it.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmTabletJP
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Because these fields are WithEvents, assigning a new object detaches any Handles-clause
    ''' handlers from the old object and attaches them to the new one. Assigning Nothing leaves the
    ''' handlers attached to nothing, so those events stop firing without any error.
    ''' </summary>
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label75 As System.Windows.Forms.Label
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Fields typed to the custom RadioButtonDORVANEX class accept only that class or types derived
    ''' from it, so swapping one for a plain RadioButton would not compile without a cast.
    ''' </summary>
    Friend WithEvents RadioButtonDORVANEX42 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX36 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX37 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX38 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX39 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX40 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX41 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonDORVANEX43 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX27 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX28 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX29 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX33 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX34 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX35 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    ''' <summary>
    ''' The order in which fields are declared has no effect on how the form looks or behaves.
    ''' Position, tab order and grouping come from control properties and parent containers, not
    ''' from field order or from the numbers in the names.
    ''' </summary>
    Friend WithEvents RadioButtonDORVANEX110 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX108 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX107 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX106 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX109 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX105 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX104 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX103 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonDORVANEX8 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX44 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX45 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX46 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX47 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX48 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonDORVANEX50 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX135 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX136 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX137 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX138 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX139 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Unlike radio buttons, each CheckBox keeps its own Checked state, so checking one never
    ''' clears another.
    ''' </summary>
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents RadioButtonDORVANEX7 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents RadioButtonDORVANEX9 As DRANENIX.RadioButtonDORVANEX
    Friend WithEvents GroupBox22 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' TextBox text is always read and written as a String, so any number entered here has to be
    ''' parsed before it is used as a value.
    ''' </summary>
    Friend WithEvents TextBox30 As System.Windows.Forms.TextBox
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label136 As System.Windows.Forms.Label
    Friend WithEvents Label135 As System.Windows.Forms.Label
    Friend WithEvents TextBox42 As System.Windows.Forms.TextBox
    Friend WithEvents Label82 As System.Windows.Forms.Label
    Friend WithEvents Label168 As System.Windows.Forms.Label

    ''' <summary>
    ''' A plain Dim at class level makes a private field. cntl is typed as Control, so it can hold
    ''' any of the controls above, but only members of Control are reachable through it without a
    ''' cast.
    ''' </summary>
    Dim cntl As Control
    ''' <summary>
    ''' combo, myRadioButtonbcg and radioDORVANEX are typed to the DRANENIX classes. A plain ComboBox or
    ''' RadioButton can't be assigned to them without a cast that succeeds at run time, and a
    ''' failing DirectCast or CType throws InvalidCastException.
    ''' </summary>
    Dim combo As ComboDORVANEX
    ''' <summary>
    ''' myCheckbox, comboBox_ and myRadioButton use the base Windows Forms types. That lets them
    ''' take either a plain control or a subclass of that control, at the cost of losing any members
    ''' that only the subclass has.
    ''' </summary>
    Dim myCheckbox As CheckBox
    Dim comboBox_ As ComboBox
    Dim myRadioButton As RadioButton
    Dim myRadioButtonbcg As RadioButtonDORVANEX

    ''' <summary>
    ''' dr starts as Nothing, and reading a column through it before it is assigned throws
    ''' NullReferenceException.
    ''' </summary>
    Dim dr As DataRow
    ''' <summary>
    ''' A Single keeps about 7 significant digits. At a magnitude near 100, adjacent representable
    ''' values are about 0.0000076 apart (2^-17), so any finer digits are rounded away on
    ''' assignment.
    ''' </summary>
    Dim newLatitud As Single
    ''' <summary>
    ''' Like newLatitud, this field defaults to 0 rather than Nothing, so an unset value cannot be
    ''' told apart from a real zero.
    ''' </summary>
    Dim newLongitud As Single
    ''' <summary>
    ''' tabComboDORVANEX starts as Nothing, like dt. It must be assigned before any lookup against it,
    ''' and it is held for the whole life of the form instance.
    ''' </summary>
    Dim tabComboDORVANEX As DataTable
    ''' <summary>
    ''' radioDORVANEX has the same type as myRadioButtonbcg above. They are separate fields, so assigning
    ''' one never changes the other.
    ''' </summary>
    Dim radioDORVANEX As RadioButtonDORVANEX

End Class
