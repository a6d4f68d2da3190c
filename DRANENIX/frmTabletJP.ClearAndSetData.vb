Imports DRANENIX.Utilities

Partial Public Class frmTabletJP
    Inherits System.Windows.Forms.Form

#Region "Variables"
#End Region

    ''' <summary>
    ''' Resets one control by type: lookup combos are refilled, plain combos are reloaded and set to
    ''' their first item, text boxes are blanked or zeroed, and check and radio buttons are
    ''' unchecked. Only the first branch whose TypeOf test matches runs.
    ''' </summary>
    Public Sub clear(ByVal cntl As Object)

        ' This test comes before the ComboBox test, so a ComboDORVANEX never reaches the plain
        ' ComboBox branch.
        If TypeOf cntl Is ComboDORVANEX Then
            combo = cntl

            ' DataSource is late-bound here, so the call needs a source with a Clear method, such
            ' as a DataTable.
            If Not combo.DataSource Is Nothing Then
                combo.DataSource.Clear()
            End If

            ' The filter is set on the single DefaultView of tabComboDORVANEX and stays on for any
            ' other reader of that view until the next call. ToTable copies only the matching
            ' rows.
            Dim dvCombo = tabComboDORVANEX.DefaultView.Table.DefaultView
            dvCombo.RowFilter = "[LK_GRP_NAME] = '" & combo.LookUp & "'"

            If dvCombo.Count > 0 Then
                DRANENIX.Utilities.FillComboBox(combo, dvCombo.ToTable, False, "")
                ' A Tag of Nothing compares equal to "" here, so only combos with a non-empty Tag
                ' are deselected. The rest keep whatever selection FillComboBox leaves.
                If combo.Tag <> "" Then
                    combo.SelectedIndex = -1
                End If
            End If

        ElseIf TypeOf cntl Is ComboBox Then
            comboBox_ = cntl
            ' The first Tag character picks the source. "#COLOR" loads DLookup_Array("COLOR"), "%"
            ' keeps the current items, and any other Tag is passed to DLookup_Array whole.
            If Strings.Left(cntl.Tag, 1) = "#" Then
                comboBox_.Items.Clear()
                comboBox_.Items.AddRange(DLookup_Array(Strings.Right(cntl.Tag, Len(cntl.Tag) - 1)))
            ElseIf Strings.Left(cntl.Tag, 1) = "%" Then
            Else
                comboBox_ = cntl
                comboBox_.Items.Clear()
                comboBox_.Items.AddRange(DLookup_Array(comboBox_.Tag))
            End If
            ' This runs for every branch, so the list must hold at least one item; on an empty
            ' list it throws ArgumentOutOfRangeException.
            comboBox_.SelectedIndex = 0


        ElseIf TypeOf cntl Is TextBox Then
            Dim txt As TextBox = cntl
            ' A "#" Tag marks a numeric box, which resets to "0". The two coordinate tags,
            ' compared in upper case, get the general keyboard handler instead of the numeric one.
            If Strings.Left(txt.Tag, 1) = "#" Then
                If (txt.Tag.ToString.ToUpper = "#LATY_NUM") Or (txt.Tag.ToString.ToUpper = "#LONX_NUM") Then
                    txt.Text = 0
                    ' cargoUnavez stays False only until Clear_Form finishes its first pass, so
                    ' each box gets one MouseClick handler. Adding it again on later clears would
                    ' make the handler run several times per click.
                    If Not cargoUnavez Then
                        AddHandler txt.MouseClick, AddressOf txtTecladoMouseClick
                    End If
                Else
                    txt.Text = 0
                    If Not cargoUnavez Then
                        AddHandler txt.MouseClick, AddressOf txtTecladoNumericoMouseClick
                    End If
                End If
            Else
                cntl.Text = ""
                If Not cargoUnavez Then
                    AddHandler txt.MouseClick, AddressOf txtTecladoMouseClick
                End If
            End If


        ElseIf TypeOf cntl Is GroupBox Then

            For Each otroCntl In cntl.Controls
                If TypeOf otroCntl Is RadioButtonDORVANEX Then
                    radioDORVANEX = otroCntl
                    radioDORVANEX.Checked = False
                End If
            Next

        ElseIf TypeOf cntl Is CheckBox Then
            myCheckbox = cntl
            myCheckbox.CheckState = CheckState.Unchecked

        ElseIf TypeOf cntl Is RadioButton Then
            myRadioButton = cntl
            myRadioButton.Checked = False

        End If
    End Sub

    ''' <summary>
    ''' The walk covers every tab page. A control whose TypeName is exactly GroupBox is opened one
    ''' level and each of its children is cleared. Any other control, including other containers,
    ''' goes to clear as it is.
    ''' </summary>
    Private Sub Clear_Form()

        For Counter As Integer = 0 To Me.TabControl1.TabPages.Count - 1
            For Each cntl In Me.TabControl1.TabPages(Counter).Controls
                If TypeName(cntl) = "GroupBox" Then
                    For Each subCntl In cntl.Controls
                        clear(subCntl)
                    Next
                Else
                    clear(cntl)
                End If
            Next
        Next
        cargoUnavez = True
    End Sub

    ''' <summary>
    ''' Appends "column=value, " to Update_Str and writes the same value into dr. For example, a
    ''' checked CheckBox tagged ACTIVE appends "ACTIVE=1, " and sets dr("ACTIVE") to 1. The trailing
    ''' comma and space stay in the string.
    ''' </summary>
    Public Function setData(ByRef Update_Str As String, ByVal cntl As Object) As Boolean
        Try

            If TypeOf cntl Is ComboDORVANEX Then
                combo = cntl
                'ORACLE y Mysql su update_Str es diferente
                Update_Str = Update_Str & combo.Tag & "=" & Isnothing(combo.SelectedValue, 0) & ", "
                ' Update_Str is extended before dr is written. If this write throws, the fragment
                ' remains in Update_Str even though the call returns False.
                dr(combo.Tag) = Isnothing(combo.SelectedValue, 0)

            ElseIf TypeOf cntl Is ComboBox Then
                comboBox_ = cntl
                If Strings.Left(cntl.Tag, 1) = "#" Then
                    Update_Str = Update_Str & Strings.Right(cntl.Tag, Len(cntl.Tag) - 1) & "=" & comboBox_.SelectedIndex & ", "
                    dr(Strings.Right(cntl.Tag, Len(cntl.Tag) - 1)) = comboBox_.SelectedIndex
                ElseIf Strings.Left(cntl.Tag, 1) = "%" Then
                    ' Backslashes and double quotes are doubled before the text is wrapped in
                    ' quotes. The string gets the text as typed, while dr gets it trimmed and
                    ' upper-cased.
                    Update_Str = Update_Str & Strings.Right(cntl.Tag, Len(cntl.Tag) - 1) & "=""" & comboBox_.Text.Replace("\", "\\").Replace("""", """""") & """, "
                    dr(Strings.Right(cntl.Tag, Len(cntl.Tag) - 1)) = comboBox_.Text.Trim.ToUpper
                Else
                    Update_Str = Update_Str & cntl.Tag & "=""" & cntl.Text.Replace("\", "\\").Replace("""", """""") & """, "
                    dr(cntl.Tag) = comboBox_.Text
                End If

            ElseIf TypeOf cntl Is TextBox Then
                If cntl.tag <> "LAST_MODIFIED" Then
                    If cntl.Tag <> "" Then
                        If Strings.Left(cntl.Tag, 1) = "#" Then
                            ' A blank box is sent as 0. Str puts a space before a non-negative
                            ' number, so this appends "column= 0, ".
                            Update_Str = Update_Str & Strings.Right(cntl.Tag, Len(cntl.Tag) - 1) & "=" & Str(IIf(IsDBNull(cntl.Text) Or (cntl.Text.trim = ""), 0, cntl.Text)) & ", "
                            dr(Strings.Right(cntl.Tag, Len(cntl.Tag) - 1)) = Str(IIf(IsDBNull(cntl.Text) Or (cntl.Text.trim = ""), 0, cntl.Text))
                        Else
                            Update_Str = Update_Str & cntl.Tag & "=""" & cntl.Text.Replace("\", "\\").Replace("""", """""") & """, "
                            dr(cntl.Tag) = cntl.Text.Trim.ToUpper
                        End If
                    End If

                End If
            ElseIf TypeOf cntl Is CheckBox Then
                myCheckbox = cntl
                If myCheckbox.CheckState = CheckState.Checked Then
                    Update_Str = Update_Str & myCheckbox.Tag & "=1" & ", "
                    dr(myCheckbox.Tag) = 1
                Else
                    dr(myCheckbox.Tag) = 0
                    Update_Str = Update_Str & myCheckbox.Tag & "=0" & ", "
                End If
            ElseIf TypeOf cntl Is GroupBox Then
                For Each otroCntl In cntl.Controls
                    If TypeOf otroCntl Is RadioButtonDORVANEX Then
                        radioDORVANEX = otroCntl
                        ' Only a checked button with a non-empty BCGfield adds "BCGfield=Tag, ".
                        ' dr is not written for these buttons.
                        If radioDORVANEX.BCGfield.Length > 0 And radioDORVANEX.Checked Then
                            Update_Str = Update_Str & radioDORVANEX.BCGfield & "=" & radioDORVANEX.Tag & ", "
                        End If
                    End If
                Next
            ElseIf TypeOf cntl Is RadioButtonDORVANEX Then
                radioDORVANEX = cntl
                If radioDORVANEX.BCGfield.Length > 0 And radioDORVANEX.Checked Then
                    Update_Str = Update_Str & radioDORVANEX.BCGfield & "=" & radioDORVANEX.Tag & ", "
                End If

            ElseIf TypeOf cntl Is RadioButton Then
                myRadioButton = cntl
                If myRadioButton.Tag <> "" Then
                    ' Leaving here skips the assignment to setData, so the call returns the
                    ' Boolean default, False, and shows no message.
                    If myRadioButton.Tag.ToString.Substring(0, 1) = "*" Then
                        Exit Function
                    End If
                    If myRadioButton.Checked Then
                        Update_Str = Update_Str & myRadioButton.Tag & "=1" & ", "
                        dr(myRadioButton.Tag) = 1
                    Else
                        dr(myRadioButton.Tag) = 0
                        Update_Str = Update_Str & myRadioButton.Tag & "=0" & ", "
                    End If
                End If

            End If
            setData = True

        Catch ex As Exception
            MsgBox(ex.Message & Chr(13) & "In the field: " & cntl.tag, 0)
            setData = False
        End Try

    End Function

End Class
