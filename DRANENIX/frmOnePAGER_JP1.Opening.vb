' Partial form class for viewing or creating a store record: the caller sets the mode and the
' store ID through INI and iniID before the form is shown, and the Load handler reads them. Load
' sets which controls are visible, the print page setup and the lookup table. It then either
' clears the form for a new record or loads the OUTL row for an existing one. Next it translates
' the captions, gives tagged text boxes a digits-only key filter, and only then wires change
' tracking so that the filled values start out clean.
Imports MySql.Data.MySqlClient
Partial Public Class frmOnePAGER_JP1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Controls declared WithEvents so that Handles clauses can bind to them; the text boxes,
    ''' combos and check boxes among them get change tracking once they sit in the form's control
    ''' tree.
    ''' </summary>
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
    Friend WithEvents Label76 As System.Windows.Forms.Label
    Friend WithEvents ComboBox21 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox22 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboDORVANEX14 As DRANENIX.ComboDORVANEX
    Friend WithEvents ComboDORVANEX1 As DRANENIX.ComboDORVANEX
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox37 As System.Windows.Forms.CheckBox
    Friend WithEvents Label80 As System.Windows.Forms.Label
    Friend WithEvents CheckBox12 As System.Windows.Forms.CheckBox
    Friend WithEvents Label79 As System.Windows.Forms.Label
    Friend WithEvents CheckBox11 As System.Windows.Forms.CheckBox
    Friend WithEvents Label77 As System.Windows.Forms.Label
    Friend WithEvents CheckBox9 As System.Windows.Forms.CheckBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents CheckBox8 As System.Windows.Forms.CheckBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents CheckBox7 As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ComboDORVANEX15 As DRANENIX.ComboDORVANEX
    Friend WithEvents Label81 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label82 As System.Windows.Forms.Label
    Friend WithEvents ComboDORVANEX16 As DRANENIX.ComboDORVANEX
    Friend WithEvents Label141 As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents ComboDORVANEX17 As DRANENIX.ComboDORVANEX
    Friend WithEvents ComboDORVANEX18 As DRANENIX.ComboDORVANEX
    Friend WithEvents Label139 As System.Windows.Forms.Label
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents CheckBox29 As System.Windows.Forms.CheckBox
    Friend WithEvents Label85 As System.Windows.Forms.Label
    Friend WithEvents CheckBox34 As System.Windows.Forms.CheckBox
    Friend WithEvents Label89 As System.Windows.Forms.Label
    Friend WithEvents CheckBox13 As System.Windows.Forms.CheckBox
    Friend WithEvents Label134 As System.Windows.Forms.Label
    Friend WithEvents CheckBox17 As System.Windows.Forms.CheckBox
    Friend WithEvents Label137 As System.Windows.Forms.Label
    Friend WithEvents TextBox16 As System.Windows.Forms.TextBox
    Friend WithEvents Label138 As System.Windows.Forms.Label

    ''' <summary>
    ''' Must run before the form loads, because ROForm_Load picks its branch from NEW_RECORD; the
    ''' coordinates are only stored in fields here.
    ''' </summary>
    Sub INI(ByVal newR As Boolean, ByVal lat As Single, ByVal lon As Single)
        NEW_RECORD = newR
        newLatitud = lat
        newLongitud = lon
    End Sub
    ''' <summary>
    ''' For an existing record, myOutlID must be set before loading, because the Load handler puts
    ''' it straight into the OUTL query.
    ''' </summary>
    Public Sub iniID(ByVal Id As Double, ByVal mymap As GMap.NET.WindowsForms.GMapControl)
        myOutlID = Id
        myDORVANEXMap = mymap
    End Sub
    'Set all dirty events
    Private Sub AddDirtyEvent(ByVal ctrl As Control)
        ' Walks the direct children of ctrl and attaches SetIsDirty to the change event that fits
        ' each editable control type.
        For Each ctrl1 As Control In ctrl.Controls
            If TypeOf ctrl1 Is TextBox Then
                Dim txt As TextBox = DirectCast(ctrl1, TextBox)
                AddHandler txt.TextChanged, AddressOf SetIsDirty
            End If
            If TypeOf ctrl1 Is ComboBox Then
                Dim cmb As ComboBox = DirectCast(ctrl1, ComboBox)
                AddHandler cmb.SelectedIndexChanged, AddressOf SetIsDirty
            End If
            If TypeOf ctrl1 Is ComboDORVANEX Then
                Dim cmb As ComboDORVANEX = DirectCast(ctrl1, ComboDORVANEX)
                AddHandler cmb.SelectedIndexChanged, AddressOf SetIsDirty
            End If
            If TypeOf ctrl1 Is CheckBox Then
                Dim chk As CheckBox = DirectCast(ctrl1, CheckBox)
                AddHandler chk.CheckedChanged, AddressOf SetIsDirty
            End If
            If TypeOf ctrl1 Is RadioButton Then
                Dim rdo As RadioButton = DirectCast(ctrl1, RadioButton)
                AddHandler rdo.CheckedChanged, AddressOf SetIsDirty
            End If

            ' Recursion reaches controls nested at any depth, such as those inside tab pages and
            ' group boxes.
            If ctrl1.Controls.Count > 0 Then
                AddDirtyEvent(ctrl1)
            End If
        Next
    End Sub
    'Set dirty variable. called by dirty events
    Private Sub SetIsDirty(ByVal sender As Object, ByVal e As EventArgs)
        ' Set by any wired TextBox, ComboBox, ComboDORVANEX, CheckBox or RadioButton change.
        Me.is_Dirty = True
    End Sub
    Private Sub ROForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' When Utilities.Version1 is above 6, the rice license check box and its label are hidden;
        ' at 6 or below they keep their designer visibility.
        If Utilities.Version1 > 6 Then
            chbLicenseRice.Visible = False
            lblLicenseRice.Visible = False
        Else
        End If

        ' The record navigation buttons are shown only for the DORVANEX and TALDEFEN company users.
        If Utilities.ApplicationEmpresaUser = "DORVANEX" Or Utilities.ApplicationEmpresaUser = "TALDEFEN" Then
            butDORVANEXNext.Visible = True
            butDORVANEXPrevious.Visible = True
        Else
            butDORVANEXNext.Visible = False
            butDORVANEXPrevious.Visible = False
        End If

        ' Margins are in hundredths of an inch, so each side gets one tenth of an inch on a
        ' portrait page.
        Dim m As Drawing.Printing.Margins
        m = New Drawing.Printing.Margins(10, 10, 10, 10)
        PrintDocument1.DefaultPageSettings.Margins = m
        PrintDocument1.DefaultPageSettings.Landscape = False

        ' The language setting is used as a column name; where that column holds an empty string,
        ' CODE_NAME is shown instead, so each row gives BASE_CODE, a display name and LK_GRP_NAME.
        tabComboDORVANEX = BraviVel.BD.QueryView("select BASE_CODE, if(" & Utilities.Language & " = '',CODE_NAME," & Utilities.Language & "),LK_GRP_NAME from LK order by BASE_CODE")
        ToolTip1.RemoveAll()
        ToolTip1.Active = True

        ' New record: the form is cleared and the ID box is made editable so the user can type the
        ' new key.
        If NEW_RECORD = True Then
            Me.Form_Header.Text = "New Store Atributes"
            Me.Clear_Form()
            Me.Text = "New Store Atributes"
            Me.NEW_RECORD = True
            Me.txtOUTL_ID.Text = ""
            Me.txtOUTL_ID.ReadOnly = False
        Else
            ' Existing record: if no OUTL row matches myOutlID, Rows(0) raises an exception and
            ' the rest of the load does not run.
            Me.Form_Header.Text = "Store Atributes - " & myOutlID.ToString
            dt = BraviVel.BD.QueryView("SELECT * from OUTL Where OUTL_ID= " & myOutlID & ";")
            dr = dt.Rows(0)
            Me.Fill_Form()
            Me.Set_Error_Mesages()

        End If

        ' Translation and the numeric filter go only one level into a GroupBox. TypeName matches
        ' exact runtime type names, so subclasses such as ComboDORVANEX, and controls nested
        ' deeper, are skipped.
        For i = 0 To TabControl1.TabPages.Count - 1
            For Each ctrl As Control In TabControl1.TabPages(i).Controls
                If TypeName(ctrl) = "GroupBox" Then
                    For Each ctrlGB As Control In ctrl.Controls
                        If TypeName(ctrlGB) = "Label" Or TypeName(ctrlGB) = "Button" Or TypeName(ctrlGB) = "CheckBox" Then
                            Try
                                ctrlGB.Text = Utilities.Translated_Str(ctrlGB.Text)
                            Catch ex As Exception
                                ' A failed translation is reported, and the loop moves on to the
                                ' next control.
                                MsgBox(ex.Message)
                            End Try
                        ElseIf TypeName(ctrlGB) = "TextBox" Then
                            'Numeric TextBoxes
                            If ctrlGB.Tag.StartsWith("#") Then
                                ' Each TextBox handled here needs a Tag, because StartsWith is
                                ' called on it without a check for Nothing; a Tag starting with
                                ' "#" marks the box as digits-only.
                                AddHandler ctrlGB.KeyPress, AddressOf EventKeyPress
                            End If
                        End If
                    Next
                ElseIf TypeName(ctrl) = "Label" Or TypeName(ctrl) = "Button" Or TypeName(ctrl) = "CheckBox" Then
                    Try
                        ctrl.Text = Utilities.Translated_Str(ctrl.Text)
                    Catch ex As Exception
                        MsgBox(ex.Message)
                    End Try
                ElseIf TypeName(ctrl) = "TextBox" Then
                    'Numeric TextBoxes
                    If ctrl.Tag.StartsWith("#") Then
                        AddHandler ctrl.KeyPress, AddressOf EventKeyPress
                    End If
                End If

            Next
        Next

        'Set document dirty events
        Call AddDirtyEvent(Me)
        ' The change handlers are attached only after Clear_Form or Fill_Form has run, so filling
        ' the controls never set the flag; clearing it here makes the form start unmodified.
        Me.is_Dirty = False
        ' The caption is translated last, after either branch has set it.
        Me.Text = Utilities.Translated_Str(Me.Text)

    End Sub
    ''' <summary>
    ''' Rejects every character outside codes 48 to 57 ("0" to "9"). For example, "." (46) and "-"
    ''' (45) are blocked, so decimals and negative numbers cannot be typed.
    ''' </summary>
    Private Sub EventKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
            e.Handled = True
        End If

        ' Backspace (code 8) fails the digit test above, so it is allowed again here so users can
        ' still delete.
        If Asc(e.KeyChar) = 8 Then
            e.Handled = False
        End If
    End Sub

End Class
