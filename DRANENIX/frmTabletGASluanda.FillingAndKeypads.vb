' Loads one control at a time from the current data row `dr`, choosing the handling by control
' type and reading the column name from the control's `Tag`. A leading `#` or `%` on the tag
' changes how the value is shown. `dr` must already point at the record before `getData` runs.
' Text boxes also get a click handler that opens a modal on-screen keypad, and that keypad writes
' its result back into the box. Any error during loading is reported in a message box instead of
' being thrown.
Option Explicit On
Imports System.Data

Imports System.Windows.Forms.DataVisualization

Imports System.Collections.Generic

Partial Public Class frmTabletGASluanda
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' The type checks run in order, so the `ComboDORVANEX` and `RadioButtonDORVANEX` branches take
    ''' precedence over the plain `ComboBox` and `RadioButton` branches if those types derive from
    ''' them.
    ''' </summary>
    Public Sub getData(ByVal cntl As Control)
        Try
            If TypeOf cntl Is ComboDORVANEX Then

                combo = DirectCast(cntl, ComboDORVANEX)

                If combo.DataSource Is Nothing Then
                Else

                    combo.DataSource.Clear()


                End If
                ' Filters the lookup table down to the group named by the combo's `LookUp`; for
                ' example, `LookUp` "X" gives the filter `[LK_GRP_NAME] = 'X'`. The combo is
                ' filled only when at least one row matches.
                Dim dv As DataView = tabComboDORVANEX.DefaultView.Table.DefaultView

                dv.RowFilter = "[LK_GRP_NAME] = '" & combo.LookUp & "'"
                If dv.Count > 0 Then
                    FillComboBox(combo, dv.ToTable, False, "")

                    ' `Tag` names the column in `dr` that holds the selected value, and a DBNull
                    ' value selects 0.
                    If combo.Tag <> "" Then
                        combo.SelectedValue = IIf(IsDBNull(dr.Item(combo.Tag)), 0, dr.Item(combo.Tag))
                    End If
                End If

            ElseIf TypeOf cntl Is ComboBox Then
                'datos

                If Strings.Left(cntl.Tag, 1) = "#" Then
                    ' With a `#` prefix, the rest of the tag is both the lookup key and the
                    ' column; for example, "#COL" uses "COL". The stored value is used as a list
                    ' index, and null falls back to index 0.
                    comboBox_ = DirectCast(cntl, ComboBox)
                    comboBox_.Items.Clear()

                    comboBox_.Items.AddRange(DLookup_Array(Strings.Right(cntl.Tag, Len(cntl.Tag) - 1)))
                    comboBox_.SelectedIndex = NZ(dr.Item(Strings.Right(cntl.Tag, Len(cntl.Tag) - 1)), 0)
                ElseIf Strings.Left(cntl.Tag, 1) = "%" Then
                    ' With a `%` prefix, the column value is written straight into `Text` and no
                    ' item list is loaded.
                    comboBox_ = DirectCast(cntl, ComboBox)

                    comboBox_.Text = NZ(dr.Item(Strings.Right(cntl.Tag, Len(cntl.Tag) - 1)), "")
                Else
                    'tablas
                    comboBox_ = DirectCast(cntl, ComboBox)
                    ' Without a prefix, the whole `Tag` serves as both the lookup key and the
                    ' column name.
                    comboBox_.Items.Clear()
                    comboBox_.Items.AddRange(DLookup_Array(comboBox_.Tag))
                    comboBox_.SelectedIndex = NZ(dr.Item(comboBox_.Tag), 0)
                End If

            ElseIf TypeOf cntl Is TextBox Then
                ' Text boxes with an empty tag or a bare "#" are left untouched.
                If cntl.Tag <> "" And cntl.Tag <> "#" Then
                    If Strings.Left(cntl.Tag, 1) = "#" Then
                        ' These two columns, compared case-insensitively, keep their raw text and
                        ' use the text keypad.
                        If cntl.Tag.ToString.ToUpper = "#LATY_NUM" Or cntl.Tag.ToString.ToUpper = "#LONX_NUM" Then
                            cntl.Text = NZ(dr(Strings.Right(cntl.Tag, Len(cntl.Tag) - 1)), 0)
                            ' `cargoUnavez` keeps the handler from being attached again on later
                            ' loads, which would open the keypad several times per click.
                            If cargoUnavez = False Then AddHandler cntl.MouseClick, AddressOf txtTecladoMouseClick
                        Else
                            ' Other `#` fields are parsed as Double and shown with no decimals in
                            ' the current culture; for example, 1234.6 becomes "1,235" under
                            ' en-US.
                            Dim valor As Double = Double.Parse(NZ(dr(Strings.Right(cntl.Tag, Len(cntl.Tag) - 1)), 0))
                            cntl.Text = valor.ToString("N0", System.Globalization.CultureInfo.CurrentCulture.NumberFormat)
                            If cargoUnavez = False Then AddHandler cntl.MouseClick, AddressOf txtTecladoNumericoMouseClick
                        End If
                    Else
                        cntl.Text = NZ(dr.Item(cntl.Tag), "")
                        If cargoUnavez = False Then AddHandler cntl.MouseClick, AddressOf txtTecladoMouseClick
                    End If
                End If


            ElseIf TypeOf cntl Is CheckBox Then
                myCheckbox = DirectCast(cntl, CheckBox)

                ' The box is checked only when the stored value equals 1, so null or any other
                ' value leaves it unchecked.
                If NZ(dr.Item(myCheckbox.Tag), 0) = 1 Then
                    myCheckbox.CheckState = CheckState.Checked
                Else
                    myCheckbox.CheckState = CheckState.Unchecked
                End If

            ElseIf TypeOf cntl Is RadioButtonDORVANEX Then
                myRadioButtonbcg = DirectCast(cntl, RadioButtonDORVANEX)
                If myRadioButtonbcg.Tag <> "" Then
                    ' The field named by `BCGfield` is compared with the button's `Tag`, so each
                    ' button in a group stands for one stored value.
                    If NZ(dr.Item(myRadioButtonbcg.BCGfield), 0) = myRadioButtonbcg.Tag Then
                        myRadioButtonbcg.Checked = True
                    Else
                        myRadioButtonbcg.Checked = False
                    End If
                End If

            ElseIf TypeOf cntl Is RadioButton Then
                myRadioButton = DirectCast(cntl, RadioButton)
                If myRadioButton.Tag <> "" Then
                    ' A tag starting with "*" leaves the button unchanged and ends the method.
                    If myRadioButton.Tag.ToString.Substring(0, 1) = "*" Then
                        Exit Sub
                    End If
                    If NZ(dr.Item(myRadioButton.Tag), 0) = 1 Then
                        myRadioButton.Checked = True
                    Else
                        myRadioButton.Checked = False
                    End If
                End If
            End If
        Catch oEx As Exception
            ' The tag is appended to the message so the control that failed can be identified.
            MsgBox(oEx.Message & cntl.Tag)

        End Try
    End Sub


    Private Sub txtTecladoMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim _unTextBox As TextBox = DirectCast(sender, TextBox)
        Dim oFormTeclado As New frmTeclado()
        ' The text keypad opens with the current text, and the box changes only when the keypad
        ' returns OK.
        oFormTeclado.txtCodigo.Text = _unTextBox.Text
        If oFormTeclado.ShowDialog() = DialogResult.OK Then
            _unTextBox.Text = oFormTeclado._Observaciones
        End If
        ' A form shown with `ShowDialog` is not disposed on close, so it is disposed here.
        oFormTeclado.Dispose()
        _unTextBox.Focus()
    End Sub
    Private Sub txtTecladoNumericoMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim _unTextBox As TextBox = DirectCast(sender, TextBox)
        Dim oFormTeclado As New frmTecladoNumerico1()
        ' The numeric keypad opens empty, and cancelling keeps the existing value.
        oFormTeclado.txtCodigo.Text = ""
        If oFormTeclado.ShowDialog() = DialogResult.OK Then
            _unTextBox.Text = oFormTeclado._Observaciones
        End If
        oFormTeclado.Dispose()
        _unTextBox.Focus()
    End Sub

End Class
