' Resets the controls on the form's tab pages and reads them back into an update string and into
' the shared row dr. Clear_Form walks each tab page, going one level into group boxes, and passes
' each control to clear. clear refills combos from lookup data, zeroes numeric text boxes and
' unchecks boxes. setData is called once per control and appends "column=value, " pairs to the
' caller's string while writing the same value into dr under the control's Tag. A Tag starting
' with "#" marks a numeric field and "%" a pre-loaded combo, and the column name is the Tag with
' that first character removed.
Partial Public Class frmTabletGASluanda
    Inherits System.Windows.Forms.Form


    Public Sub clear(ByVal cntl As Object)
        If TypeOf cntl Is ComboDORVANEX Then
            combo = cntl
            If combo.DataSource Is Nothing Then
            Else
                combo.DataSource.Clear()
            End If
            Dim dv As DataView
            ' The filter is set on the table's shared DefaultView, so it stays in place until the
            ' next combo replaces it. For example, a LookUp of X gives the filter [LK_GRP_NAME] =
            ' 'X'.
            dv = tabComboDORVANEX.DefaultView.Table.DefaultView
            dv.RowFilter = "[LK_GRP_NAME] = '" & combo.LookUp & "'"

            If dv.Count > 0 Then

                Utilities.FillComboBox(combo, dv.ToTable, False, "")
                ' A combo with a non-empty Tag is left with nothing selected after it is filled.
                If combo.Tag <> "" Then
                    combo.SelectedIndex = -1
                End If
            End If

        ElseIf TypeOf cntl Is System.Windows.Forms.ComboBox Then
            comboBox_ = DirectCast(cntl, ComboBox)
            ' A Tag of "#NAME" loads the items from DLookup_Array("NAME"). A "%" combo keeps the
            ' items it already has, and any other Tag is passed whole as the lookup key.
            If Strings.Left(cntl.Tag, 1) = "#" Then
                comboBox_.Items.Clear()
                comboBox_.Items.AddRange(DLookup_Array(Strings.Right(cntl.Tag, Len(cntl.Tag) - 1)))
            ElseIf Strings.Left(cntl.Tag, 1) = "%" Then 'combo pre-carregados
            Else
                comboBox_ = DirectCast(cntl, ComboBox)
                comboBox_.Items.Clear()
                comboBox_.Items.AddRange(DLookup_Array(comboBox_.Tag))
            End If

            ' Every branch ends here, so "%" combos are also reset to their first item.
            comboBox_.SelectedIndex = 0

        ElseIf TypeOf cntl Is TextBox Then
            Dim txt As TextBox
            txt = DirectCast(cntl, TextBox)

            If Strings.Left(txt.Tag, 1) = "#" Then
                ' All "#" text boxes start at 0. Only #LATY_NUM and #LONX_NUM get the general
                ' keyboard handler, and the other "#" boxes get the numeric one.
                If txt.Tag.ToString.ToUpper = "#LATY_NUM" Or txt.Tag.ToString.ToUpper = "#LONX_NUM" Then
                    txt.Text = 0
                    If (cargoUnavez = False) Then
                        AddHandler txt.MouseClick, AddressOf txtTecladoMouseClick
                    End If
                Else
                    txt.Text = 0
                    If (cargoUnavez = False) Then
                        AddHandler txt.MouseClick, AddressOf txtTecladoNumericoMouseClick
                    End If
                End If
            Else
                cntl.Text = ""
                If (cargoUnavez = False) Then
                    AddHandler txt.MouseClick, AddressOf txtTecladoMouseClick
                End If
            End If

        ElseIf TypeOf cntl Is GroupBox Then
            ' Checks the radio button whose Tag equals the value stored in dr under its BCGfield,
            ' and NZ treats a null as 0. Clear_Form passes a box's children instead of the box
            ' itself when TypeName is exactly "GroupBox", so this branch runs only for nested
            ' boxes or GroupBox subclasses.
            For Each rado As Object In cntl.Controls
                If TypeOf rado Is RadioButtonDORVANEX Then
                    radioDORVANEX = rado
                    If radioDORVANEX.BCGfield.Length > 0 Then
                        If Utilities.NZ(dr.Item(radioDORVANEX.BCGfield), 0) = radioDORVANEX.Tag Then
                            radioDORVANEX.Checked = True
                        End If
                    End If
                End If
            Next
        ElseIf TypeOf cntl Is CheckBox Then
            myCheckbox = DirectCast(cntl, CheckBox)
            myCheckbox.CheckState = CheckState.Unchecked
        ElseIf TypeOf cntl Is RadioButton Then
            myRadioButton = DirectCast(cntl, RadioButton)
            myRadioButton.Checked = False

        End If
    End Sub

    Private Sub Clear_Form()
        For j = 0 To TabControl1.TabPages.Count - 1
            For Each cntl In TabControl1.TabPages.Item(j).Controls
                If TypeName(cntl) = "GroupBox" Then
                    For Each cx As Object In cntl.Controls
                        clear(cx)
                    Next
                Else
                    clear(cntl)
                End If
            Next
        Next
        ' Once this flag is set, clear no longer adds the MouseClick handlers, so they are not
        ' attached a second time.
        cargoUnavez = True
    End Sub

    ''' <summary>
    ''' Update_Str is passed by reference and grows with each call, ending with ", ". Any exception
    ''' shows the failing Tag and returns False instead of True.
    ''' </summary>
    Public Function setData(ByRef Update_Str As String, ByVal cntl As Object) As Boolean
        Try
            If TypeOf cntl Is ComboDORVANEX Then
                combo = cntl
                Update_Str = Update_Str & combo.Tag & "=" & Utilities.Isnothing(combo.SelectedValue, 0) & ", "

                dr.Item(combo.Tag) = Utilities.Isnothing(combo.SelectedValue, 0)
            ElseIf TypeOf cntl Is ComboBox Then
                comboBox_ = cntl
                If Strings.Left(cntl.Tag, 1) = "#" Then
                    ' A "#" combo stores its SelectedIndex, so the third item gives 2 and no
                    ' selection gives -1.
                    Update_Str = Update_Str & Strings.Right(cntl.Tag, Len(cntl.Tag) - 1) & "=" & comboBox_.SelectedIndex & ", "
                    dr.Item(Strings.Right(cntl.Tag, Len(cntl.Tag) - 1)) = comboBox_.SelectedIndex
                ElseIf Strings.Left(cntl.Tag, 1) = "%" Then 'comBos pre-carregados dos Formularios Hijos
                    ' The string gets the text quoted as typed, while dr gets it trimmed and
                    ' upper-cased, so the two can differ.
                    Update_Str = Update_Str & Strings.Right(cntl.Tag, Len(cntl.Tag) - 1) & "=" & QuoteText(comboBox_.Text) & ", "
                    dr.Item(Strings.Right(cntl.Tag, Len(cntl.Tag) - 1)) = comboBox_.Text.Trim.ToUpper
                Else
                    Update_Str = Update_Str & cntl.Tag & "=" & QuoteText(cntl.Text) & ", "
                    dr.Item(cntl.Tag) = comboBox_.Text
                End If

            ElseIf TypeOf cntl Is TextBox Then
                ' Text boxes tagged LAST_MODIFIED or with an empty Tag add nothing.
                If cntl.tag <> "LAST_MODIFIED" Then
                    If cntl.Tag <> "" Then
                        If Strings.Left(cntl.Tag, 1) = "#" Then 'Texto numerico
                            ' Blank text becomes 0. Str puts a leading space before non-negative
                            ' numbers, so "12" becomes " 12". Text that is not numeric throws,
                            ' which ends in the False return.
                            Update_Str = Update_Str & Strings.Right(cntl.Tag, Len(cntl.Tag) - 1) & "=" & Str(IIf(IsDBNull(cntl.Text) Or cntl.Text.trim = "", 0, cntl.Text)) & ", "
                            dr.Item(Strings.Right(cntl.Tag, Len(cntl.Tag) - 1)) = Str(IIf(IsDBNull(cntl.Text) Or cntl.Text.trim = "", 0, cntl.Text))
                        Else
                            Update_Str = Update_Str & cntl.Tag & "=" & QuoteText(cntl.Text) & ", "
                            dr.Item(cntl.Tag) = cntl.Text.Trim.ToUpper
                        End If
                    End If
                End If

            ElseIf TypeOf cntl Is CheckBox Then
                myCheckbox = cntl
                If myCheckbox.CheckState = CheckState.Checked Then
                    Update_Str = Update_Str & myCheckbox.Tag & "=1" & ", "
                    dr.Item(myCheckbox.Tag) = 1
                Else
                    dr.Item(myCheckbox.Tag) = 0
                    Update_Str = Update_Str & myCheckbox.Tag & "=0" & ", "
                End If

            ElseIf TypeOf cntl Is GroupBox Then
                ' Radio groups add only to the string, never to dr, and only checked buttons with
                ' a non-empty BCGfield count.
                For Each rado As Object In cntl.Controls
                    If TypeOf rado Is RadioButtonDORVANEX Then
                        radioDORVANEX = rado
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
                myRadioButton = DirectCast(cntl, RadioButton)
                If myRadioButton.Tag <> "" Then
                    If myRadioButton.Tag.ToString.Substring(0, 1) = "" Then
                        Exit Function
                    End If
                    ' A checked button writes 1 under its Tag and an unchecked one writes 0, in
                    ' both the string and dr.
                    If myRadioButton.Checked Then
                        Update_Str = Update_Str & myRadioButton.Tag & "=1" & ", "
                        dr.Item(myRadioButton.Tag) = 1
                    Else
                        dr.Item(myRadioButton.Tag) = 0
                        Update_Str = Update_Str & myRadioButton.Tag & "=0" & ", "
                    End If
                End If

            End If
            Return True
        Catch ex As Exception
            MsgBox(ex.Message & vbCr & "In the field: " & cntl.tag)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Wraps the value in double quotes and doubles any quote inside it, so a"b becomes "a""b".
    ''' Nothing is turned into an empty pair of quotes.
    ''' </summary>
    Private Function QuoteText(ByVal value As String) As String
        If value Is Nothing Then value = ""
        Return Chr(34) & Replace(value, Chr(34), Chr(34) & Chr(34)) & Chr(34)
    End Function

End Class
