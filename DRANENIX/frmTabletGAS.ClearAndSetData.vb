' Resets the tablet form's input controls and copies their values into an SQL assignment list and
' the current data row, with each control's Tag giving the column name. clear works on one
' control, chosen by its type: lookup combos are refilled from tabComboDORVANEX, plain combos from
' DLookup_Array, text boxes are zeroed or blanked, and check boxes and radios are unset.
' Clear_Form feeds it every control on every tab page, then sets cargoUnavez. setData appends
' "column=value, " to the caller's Update_Str and writes the same value into Me.dr. A "#" Tag
' prefix marks a numeric or index value, and a "%" prefix marks text.
Imports System.Drawing.Drawing2D
Imports MySql.Data.MySqlClient
Partial Public Class frmTabletGAS
    Inherits System.Windows.Forms.Form

    ' ==========================
    ' Limpia los controles del formulario
    ' ==========================
    Sub clear(ByVal cntl As Object)


        If (TypeOf cntl Is ComboDORVANEX) Then
            Me.combo = cntl
            ' Any rows already bound to the combo are emptied first; if the filter below finds no
            ' rows, the combo is left empty.
            If IsNothing(Me.combo.DataSource) Then
            Else
                Me.combo.DataSource.Clear()
            End If
            ' tabComboDORVANEX must be loaded before clearing; only its rows for this combo's LookUp
            ' group are shown.
            Dim view As DataView = tabComboDORVANEX.DefaultView.Table.DefaultView

            ' The LookUp value is placed inside single quotes in the filter, so only rows whose
            ' LK_GRP_NAME equals it are kept.
            view.RowFilter = "[LK_GRP_NAME] = '" & Me.combo.LookUp & "'"
            If view.Count > 0 Then
                Utilities.FillComboBox(Me.combo, view.ToTable, False, "")
                ' A combo with a non-empty Tag is left with nothing selected after refilling.
                If Me.combo.Tag <> "" Then
                    Me.combo.SelectedIndex = -1
                End If
            End If


        ElseIf (TypeOf cntl Is ComboBox) Then
            Me.comboBox_ = cntl
            If Strings.Left(cntl.Tag, 1) = "#" Then
                Me.comboBox_.Items.Clear()
                ' The prefix is stripped before the lookup, so a Tag of "#ABC" loads
                ' DLookup_Array("ABC").
                Me.comboBox_.Items.AddRange(DLookup_Array(Strings.Right(cntl.Tag, Len(cntl.Tag) - 1)))

            ElseIf Strings.Left(cntl.Tag, 1) = "%" Then
            Else
                Me.comboBox_ = cntl
                Me.comboBox_.Items.Clear()
                Me.comboBox_.Items.AddRange(DLookup_Array(Me.comboBox_.Tag))
            End If
            ' All three Tag forms, including "%" whose items are not reloaded here, end with the
            ' first entry selected.
            comboBox_.SelectedIndex = 0
        ElseIf (TypeOf cntl Is TextBox) Then
            Dim txtbox_ As TextBox = cntl
            If Strings.Left(txtbox_.Tag, 1) = "#" Then
                If txtbox_.Tag.ToString.ToUpper = "#LATY_NUM" Or txtbox_.Tag.ToString.ToUpper = "#LONX_NUM" Then
                    txtbox_.Text = 0
                    ' AddHandler stacks handlers, so without the cargoUnavez check every later
                    ' Clear_Form would attach another one and a single click would run it several
                    ' times.
                    If cargoUnavez = False Then AddHandler txtbox_.MouseClick, AddressOf Me.txtTecladoMouseClick
                Else
                    txtbox_.Text = 0
                    If cargoUnavez = False Then AddHandler txtbox_.MouseClick, AddressOf Me.txtTecladoNumericoMouseClick

                End If
            Else
                cntl.Text = ""
                If cargoUnavez = False Then AddHandler txtbox_.MouseClick, AddressOf Me.txtTecladoMouseClick
            End If
        ElseIf (TypeOf cntl Is GroupBox) Then
            Dim Gp As Object
            For Each Gp In cntl.Controls
                If (TypeOf Gp Is RadioButtonDORVANEX) Then
                    Me.radioDORVANEX = Gp
                    If radioDORVANEX.BCGfield.Length > 0 Then
                        ' A null field counts as 0. For example, when dr(BCGfield) is 2, the radio
                        ' whose Tag is 2 becomes checked. Other radios are not unchecked here, and
                        ' Me.dr must already hold a row.
                        If (Utilities.NZ(Me.dr(radioDORVANEX.BCGfield), 0) = radioDORVANEX.Tag) Then
                            radioDORVANEX.Checked = True
                        End If
                    End If
                End If
            Next Gp

        ElseIf (TypeOf cntl Is CheckBox) Then
            Me.myCheckbox = cntl
            myCheckbox.CheckState = CheckState.Unchecked

        ElseIf (TypeOf cntl Is RadioButton) Then
            Me.myRadioButton = cntl
            myRadioButton.Checked = False


        End If
    End Sub

    Private Sub Clear_Form()
        Dim Gp As Object
        For i As Integer = 0 To Me.TabControl1.TabPages.Count - 1
            For Each cntl In TabControl1.TabPages(i).Controls
                ' Only an exact GroupBox type matches. Its children are passed to clear one by
                ' one, so clear's GroupBox branch runs only for a group box nested inside another.
                If TypeName(cntl) = "GroupBox" Then
                    For Each Gp In cntl.Controls
                        clear(Gp)
                    Next
                Else
                    clear(cntl)
                End If
            Next
        Next
        ' This is set only after the first full pass, which is the one that attaches the
        ' MouseClick handlers.
        cargoUnavez = True

    End Sub

    ''' <summary>
    ''' Update_Str is passed ByRef and keeps every fragment appended before an exception, even when
    ''' False is returned.
    ''' </summary>
    Public Function setData(ByRef Update_Str As String, ByVal cntl As Object) As Boolean


        Try
            If (TypeOf cntl Is ComboDORVANEX) Then
                Me.combo = cntl
                Update_Str = Update_Str & Me.combo.Tag & "=" & Utilities.Isnothing(Me.combo.SelectedValue, 0) & ", "
                Me.dr.Item(Me.combo.Tag) = Utilities.Isnothing(Me.combo.SelectedValue, 0)

            ElseIf (TypeOf cntl Is ComboBox) Then
                Me.comboBox_ = cntl
                If Strings.Left(cntl.Tag, 1) = "#" Then
                    ' "#" combos store the position, not the text. Picking the third entry writes
                    ' 2.
                    Update_Str = Update_Str & Strings.Right(cntl.Tag, Len(cntl.Tag) - 1) & "=" & Me.comboBox_.SelectedIndex & ", "
                    Me.dr.Item(Strings.Right(cntl.Tag, Len(cntl.Tag) - 1)) = Me.comboBox_.SelectedIndex
                ElseIf Strings.Left(cntl.Tag, 1) = "%" Then
                    ' Text is escaped and wrapped in double quotes for the SQL, while Me.dr gets
                    ' the trimmed, upper-cased text.
                    Update_Str = Update_Str & Strings.Right(cntl.Tag, Len(cntl.Tag) - 1) & "=" & Chr(34) & MySqlHelper.EscapeString(Me.comboBox_.Text) & Chr(34) & ", "
                    Me.dr.Item(Strings.Right(cntl.Tag, Len(cntl.Tag) - 1)) = Me.comboBox_.Text.Trim.ToUpper
                Else
                    Update_Str = Update_Str & cntl.Tag & "=" & Chr(34) & MySqlHelper.EscapeString(cntl.Text) & Chr(34) & ", "
                    Me.dr.Item(cntl.Tag) = Me.comboBox_.Text
                End If

            ElseIf (TypeOf cntl Is TextBox) Then
                ' LAST_MODIFIED and untagged text boxes add nothing to Update_Str or Me.dr.
                If cntl.tag <> "LAST_MODIFIED" Then
                    If cntl.Tag <> "" Then
                        If Strings.Left(cntl.Tag, 1) = "#" Then
                            ' Blank or whitespace-only input becomes 0, so "  " is written as 0.
                            Update_Str = Update_Str & Strings.Right(cntl.Tag, Len(cntl.Tag) - 1) & "=" & Str(IIf(IsDBNull(cntl.Text) Or cntl.Text.trim = "", 0, cntl.text)) & ", "
                            Me.dr.Item(Strings.Right(cntl.Tag, Len(cntl.Tag) - 1)) = Str(IIf(IsDBNull(cntl.Text) Or cntl.Text.trim = "", 0, cntl.text))
                        Else
                            Update_Str = Update_Str & cntl.Tag & "=" & Chr(34) & MySqlHelper.EscapeString(cntl.Text) & Chr(34) & ", "
                            Me.dr.Item(cntl.Tag) = cntl.Text.Trim.ToUpper
                        End If
                    End If
                End If

            ElseIf (TypeOf cntl Is CheckBox) Then
                Me.myCheckbox = cntl
                If myCheckbox.CheckState = CheckState.Checked Then
                    Update_Str = Update_Str & myCheckbox.Tag & "=" & 1 & ", "
                    Me.dr.Item(myCheckbox.Tag) = 1
                Else
                    Me.dr.Item(myCheckbox.Tag) = 0
                    Update_Str = Update_Str & myCheckbox.Tag & "=" & 0 & ", "
                End If
            ElseIf (TypeOf cntl Is GroupBox) Then

                Dim Gp As Object
                For Each Gp In cntl.Controls
                    If (TypeOf Gp Is RadioButtonDORVANEX) Then
                        Me.radioDORVANEX = Gp
                        ' Only the checked radio with a BCGfield adds "field=Tag". Me.dr is not
                        ' updated for radios in this branch.
                        If radioDORVANEX.BCGfield.Length > 0 And radioDORVANEX.Checked Then
                            Update_Str = Update_Str & radioDORVANEX.BCGfield & "=" & radioDORVANEX.Tag & ", "

                        End If
                    End If
                Next Gp


            ElseIf (TypeOf cntl Is RadioButtonDORVANEX) Then
                Me.radioDORVANEX = cntl
                If radioDORVANEX.BCGfield.Length > 0 And radioDORVANEX.Checked Then
                    Update_Str = Update_Str & radioDORVANEX.BCGfield & "=" & radioDORVANEX.Tag & ", "

                End If

            ElseIf (TypeOf cntl Is RadioButton) Then
                Me.myRadioButton = cntl
                If myRadioButton.Tag <> "" Then
                    If myRadioButton.Tag.ToString.Substring(0, 1) = "" Then Exit Function
                    If myRadioButton.Checked = True Then
                        ' The Tag is the column name, and checked writes 1 while unchecked writes
                        ' 0.
                        Update_Str = Update_Str & myRadioButton.Tag & "=" & 1 & ", "
                        Me.dr.Item(myRadioButton.Tag) = 1
                    Else
                        Me.dr.Item(myRadioButton.Tag) = 0
                        Update_Str = Update_Str & myRadioButton.Tag & "=" & 0 & ", "
                    End If
                End If
            End If
            Return True
        Catch ex As Exception
            ' The message shows the failing control's Tag, so the column that raised the error can
            ' be found.
            MsgBox(ex.Message & Chr(13) & "In the field: " & cntl.tag)
            Return False

        End Try
    End Function

End Class
