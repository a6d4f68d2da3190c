' Loads one control from the current row `dr`, choosing a branch by the control's type and by the
' first character of its Tag, and attaches on-screen keypads to text boxes. getData handles a
' single control per call: combos take their items either from a lookup-group view or from
' DLookup_Array, and every other control reads the `dr` column named by its Tag. The two click
' handlers open a modal keypad and write its result back into the clicked text box. Handlers are
' added only while cargoUnavez is False, so each call made while it stays False adds another
' handler to the same text box.
Imports MySql.Data.MySqlClient

Imports Syncfusion.Windows.Forms.Tools
Imports DRANENIX.Utilities
Imports System
Imports System.Collections.Generic
Imports System.Data
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports DRANENIX.ValuesCaptured
Imports DRANENIX.clsRandam_Newfim
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.Markers
Imports QuabeRo.Items
Imports QuabeRo.FileSys
Imports QuabeRo.Bd.DbFuncs
Imports QuabeRo.Bd.Bd_Extensions

Imports System.Windows.Forms.Control
Imports System.Windows.Forms.Application
Imports System.IO.Path
Imports System.IO.File
Imports QuabeRo.StringUtilities
Imports QuabeRo.Controls
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Runtime.InteropServices.Marshal
Imports System.Web
Imports System.DateTime


Partial Public Class frmTabletGAS
    Inherits System.Windows.Forms.Form

    Public Sub getData(cntl As Control)

        ' Any exception is shown in a message box with the control's Tag appended, and getData
        ' then returns normally.
        Try

            ' ComboDORVANEX is tested before plain ComboBox so it always gets the lookup-group
            ' branch below.
            If TypeOf cntl Is ComboDORVANEX Then

                combo = DirectCast(cntl, ComboDORVANEX)

                ' A combo with no data source skips the clear and is simply filled.
                If combo.DataSource Is Nothing Then
                Else
                    combo.DataSource.Clear()
                End If

                Dim dv As DataView = tabComboDORVANEX.DefaultView.Table.DefaultView
                ' Keeps only the lookup rows whose LK_GRP_NAME equals this combo's LookUp value;
                ' when no rows match, the combo is left empty and no value is selected.
                dv.RowFilter = "[LK_GRP_NAME] = '" & combo.LookUp & "'"

                If dv.Count > 0 Then
                    FillComboBox(combo, dv.ToTable, False, "")
                    ' The Tag names the `dr` column that holds the selected value, and a DBNull
                    ' value selects 0.
                    If combo.Tag <> "" Then
                        combo.SelectedValue = IIf(IsDBNull(dr(combo.Tag)), 0, dr(combo.Tag))
                    End If
                End If

            ElseIf TypeOf cntl Is ComboBox Then

                ' With the "#" prefix, the rest of the Tag is both the lookup key and the column
                ' that stores the selected index. For example, Tag "#ESTADO" loads
                ' DLookup_Array("ESTADO") and selects index dr("ESTADO"), or index 0 when that
                ' column is null.
                If Strings.Left(cntl.Tag, 1) = "#" Then

                    comboBox_ = DirectCast(cntl, ComboBox)
                    comboBox_.Items.Clear()
                    comboBox_.Items.AddRange(DLookup_Array(Strings.Right(cntl.Tag, Len(cntl.Tag) - 1)))

                    comboBox_.SelectedIndex = NZ(dr(Strings.Right(cntl.Tag, Len(cntl.Tag) - 1)), 0)


                ElseIf Strings.Left(cntl.Tag, 1) = "%" Then

                    ' With the "%" prefix, only Text is set from the column, and the item list is
                    ' left as it is.
                    comboBox_ = DirectCast(cntl, ComboBox)

                    comboBox_.Text = NZ(dr(Strings.Right(cntl.Tag, Len(cntl.Tag) - 1)), "")

                Else

                    ' With no prefix, the whole Tag serves as both the lookup key and the column.
                    comboBox_ = DirectCast(cntl, ComboBox)
                    comboBox_.Items.Clear()
                    comboBox_.Items.AddRange(DLookup_Array(comboBox_.Tag))
                    comboBox_.SelectedIndex = NZ(dr(comboBox_.Tag), 0)

                End If

            ElseIf TypeOf cntl Is TextBox Then
                ' An empty Tag or a bare "#" is skipped, because stripping the "#" would leave no
                ' column name to read.
                If (cntl.Tag <> "" And cntl.Tag <> "#") Then
                    If Strings.Left(cntl.Tag, 1) = "#" Then
                        ' Coordinate columns keep their raw value and use the text keypad instead
                        ' of the numeric one.
                        If cntl.Tag.ToString.ToUpper = "#LATY_NUM" Or cntl.Tag.ToString.ToUpper = "#LONX_NUM" Then
                            cntl.Text = NZ(dr(Strings.Right(cntl.Tag, Len(cntl.Tag) - 1)), 0)
                            If Not cargoUnavez Then
                                AddHandler cntl.MouseClick, AddressOf Me.txtTecladoMouseClick
                            End If
                        Else
                            ' Other "#" columns are parsed as Double and shown rounded with group
                            ' separators. For example, 12345.6 displays as "12,346" under an en-US
                            ' culture.
                            Dim d As Double = Double.Parse(NZ(dr(Strings.Right(cntl.Tag, Len(cntl.Tag) - 1)), 0))
                            cntl.Text = d.ToString("N0", Globalization.CultureInfo.CurrentCulture.NumberFormat)
                            If Not cargoUnavez Then
                                AddHandler cntl.MouseClick, AddressOf Me.txtTecladoNumericoMouseClick
                            End If
                        End If
                    Else
                        cntl.Text = NZ(dr(cntl.Tag), "")
                        If Not cargoUnavez Then
                            AddHandler cntl.MouseClick, AddressOf Me.txtTecladoMouseClick
                        End If
                    End If
                End If

            ElseIf TypeOf cntl Is CheckBox Then
                myCheckbox = DirectCast(cntl, CheckBox)
                ' Only a stored value of 1 checks the box; null and any other number leave it
                ' unchecked.
                If NZ(dr(myCheckbox.Tag), 0) = 1 Then
                    myCheckbox.CheckState = CheckState.Checked
                Else
                    myCheckbox.CheckState = CheckState.Unchecked
                End If

            ElseIf TypeOf cntl Is RadioButtonDORVANEX Then
                myRadioButtonbcg = DirectCast(cntl, RadioButtonDORVANEX)
                If myRadioButtonbcg.Tag <> "" Then
                    ' The button is checked when the BCGfield column equals its Tag, so several
                    ' buttons can share one column with distinct Tag values.
                    If NZ(dr(myRadioButtonbcg.BCGfield), 0) = myRadioButtonbcg.Tag Then
                        myRadioButtonbcg.Checked = True
                    Else
                        myRadioButtonbcg.Checked = False
                    End If
                End If

            ElseIf TypeOf cntl Is RadioButton Then
                myRadioButton = DirectCast(cntl, RadioButton)
                If myRadioButton.Tag <> "" Then
                    ' A Tag that starts with "*" leaves the button untouched, and Exit Sub ends
                    ' getData.
                    If myRadioButton.Tag.ToString.Substring(0, 1) = "*" Then Exit Sub
                    If NZ(dr(myRadioButton.Tag), 0) = 1 Then
                        myRadioButton.Checked = True
                    Else
                        myRadioButton.Checked = False
                    End If
                End If

            End If

        Catch ex As Exception
            MsgBox(ex.Message & cntl.Tag)
        End Try


    End Sub


    Private Sub txtTecladoMouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs)
        Dim elem As TextBox
        elem = DirectCast(sender, TextBox)
        Dim frmT As New frmTeclado
        ' The keypad starts with the current text. OK replaces the text with _Observaciones, while
        ' any other result keeps the original.
        frmT.txtCodigo.Text = elem.Text
        If frmT.ShowDialog = Windows.Forms.DialogResult.OK Then
            elem.Text = frmT._Observaciones
        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here;
        ' focus then returns to the text box.
        frmT.Dispose()
        elem.Focus()
    End Sub

    Private Sub txtTecladoNumericoMouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs)
        Dim elem As TextBox
        elem = DirectCast(sender, TextBox)
        Dim frmT As New frmTecladoNumerico1
        ' The numeric keypad starts empty, so the whole number is re-entered, and the result is
        ' written back without the N0 formatting.
        frmT.txtCodigo.Text = ""
        If frmT.ShowDialog = Windows.Forms.DialogResult.OK Then
            elem.Text = frmT._Observaciones
        End If
        frmT.Dispose()
        elem.Focus()
    End Sub


End Class
