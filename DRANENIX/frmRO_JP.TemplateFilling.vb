' Fills one control from a template DataRow, reading the column named by the control's Tag; each
' supported control type takes the value its own way, and others are ignored.
Imports Syncfusion.UI
Imports Syncfusion.Windows.Forms.Grid
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient
Partial Public Class frmRO_JP
    Inherits Form


    Public Sub getDataTemplate(ByVal cntl As Control, ByVal Dr_template As DataRow)
        Try
            ' ComboDORVANEX is tested before ComboBox, so it is set through SelectedValue, with a
            ' null column giving 0.
            If TypeOf cntl Is ComboDORVANEX Then
                combo = cntl
                combo.SelectedValue = QuabeRo.Honduras_Var.IIf(IsDBNull(Dr_template(combo.Tag)), 0, Dr_template(combo.Tag))
            ElseIf TypeOf cntl Is ComboBox Then
                comboBox_ = cntl
                comboBox_.Text = NZ(Dr_template(comboBox_.Tag), 0)
            ElseIf TypeOf cntl Is TextBox Then
                If cntl.Tag <> "" And cntl.Tag <> "#" Then
                    ' A leading "#" is stripped, so Tag "#Name" reads column "Name" and copies
                    ' even a blank value; plain tags overwrite only when the value is non-blank.
                    If Microsoft.VisualBasic.Left(cntl.Tag, 1) = "#" Then
                        If Not IsDBNull(Dr_template(Microsoft.VisualBasic.Right(cntl.Tag, Len(cntl.Tag) - 1))) Then cntl.Text = Dr_template(Microsoft.VisualBasic.Right(cntl.Tag, Len(cntl.Tag) - 1))

                    Else
                        If Not IsDBNull(Dr_template(cntl.Tag)) And Not NZ(Dr_template(cntl.Tag), "").ToString.Trim.Length = 0 Then cntl.Text = Dr_template(cntl.Tag)
                    End If
                End If
            ElseIf TypeOf cntl Is CheckBox Then
                myCheckbox = cntl
                ' A null column counts as 0, so only the value 1 checks the box.
                If NZ(Dr_template(myCheckbox.Tag), 0) = 1 Then
                    myCheckbox.CheckState = CheckState.Checked
                Else
                    myCheckbox.CheckState = CheckState.Unchecked
                End If
            ElseIf TypeOf cntl Is RadioButton Then
                myRadioButton = cntl
                If myRadioButton.Tag <> "" Then
                    ' Tags starting with "*" leave the radio button as it is.
                    If myRadioButton.Tag.ToString.Substring(0, 1) = "*" Then Exit Sub
                    If NZ(Dr_template(myRadioButton.Tag), 0) = 1 Then
                        myRadioButton.Checked = True
                    Else
                        myRadioButton.Checked = False
                    End If
                End If
            End If

        Catch ex As Exception
            ' The Tag is appended so a missing column name can be identified.
            MsgBox(ex.Message & cntl.Tag)
        End Try
    End Sub
End Class
