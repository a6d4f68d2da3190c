' Loads the record held in dr into the form's controls. Fill_Form walks every tab page and passes
' each control to getData, going one level into group boxes. getData picks a loading rule by
' control type and reads the column named in the control's Tag. dr and tabComboDORVANEX must both
' be set before Fill_Form runs. The form caption is then built from dr's OUTL_ID and Outl_Name.
Imports BraviVel

Partial Public Class frmOnePAGER_JP1
    Inherits System.Windows.Forms.Form

    Private cntl As Control
    Private combo As ComboDORVANEX
    Private myCheckbox As CheckBox
    Private myRadioButton As RadioButton
    Private dr As DataRow
    Private tabComboDORVANEX As DataTable
    Friend WithEvents TabControl1 As TabControl

    Private Sub Fill_Form()
        Dim ctrl As Object
        Dim grp As Object
        Dim idx As Integer

        For idx = 0 To TabControl1.TabPages.Count - 1
            'get all the group boxes
            For Each grp In TabControl1.TabPages(idx).Controls
                ' Only direct children of a group box are visited. Other containers go to getData
                ' as they are, and it matches none of them.
                If TypeName(grp) = "GroupBox" Then
                    For Each ctrl In grp.Controls
                        Call getData(ctrl)
                    Next ctrl
                Else
                    Call getData(grp)
                End If
            Next grp
        Next idx
        Me.Text = "STORE ATRIBUTES: " & dr("OUTL_ID") & " / " & dr("Outl_Name")
    End Sub

    Sub getData(cntl As Control)
        Try
            If TypeOf cntl Is ComboDORVANEX Then
                combo = CType(cntl, ComboDORVANEX)
                If combo.DataSource Is Nothing Then
                Else
                    combo.DataSource.Clear()
                End If
                ' DefaultView.Table is the table itself, so dv is that table's shared default view
                ' and the RowFilter set below stays on it.
                Dim dv As DataView = tabComboDORVANEX.DefaultView.Table.DefaultView

                dv.RowFilter = "[LK_GRP_NAME] = '" & combo.LookUp & "'"
                If dv.Count > 0 Then
                    Utilities.FillComboBox(combo, dv.ToTable)
                    If combo.Tag <> "" Then
                        ' A null column selects value 0.
                        combo.SelectedValue = IIf(IsDBNull(dr.Item(combo.Tag)), 0, dr.Item(combo.Tag))
                    End If
                End If
            ElseIf TypeOf cntl Is ComboBox Then
                ' Fills the combo with the distinct non-null values of the OUTL column named by
                ' Tag, then shows dr's value, or "" when null.
                Utilities.FillComboBox(cntl, BD.QueryView("select distinct " & cntl.Tag & "," & cntl.Tag & " from OUTL where " & cntl.Tag & "  is not null order by " & cntl.Tag), True)
                cntl.Text = Utilities.NZ(dr.Item(cntl.Tag), "")
            ElseIf TypeOf cntl Is TextBox Then
                ' A Tag such as "#AREA" reads column AREA and shows 0 when null. An empty Tag or a
                ' bare "#" leaves the box untouched.
                If cntl.Tag <> "" And cntl.Tag <> "#" Then
                    If Strings.Left(cntl.Tag, 1) = "#" Then
                        cntl.Text = Utilities.NZ(dr.Item(Strings.Right(cntl.Tag, Len(cntl.Tag) - 1)), 0)
                    Else
                        cntl.Text = Utilities.NZ(dr.Item(cntl.Tag), "")
                    End If
                End If
            ElseIf TypeOf cntl Is CheckBox Then
                myCheckbox = CType(cntl, CheckBox)
                ' The box is checked only when the column equals 1. A null counts as 0, so it is
                ' unchecked.
                If Utilities.NZ(dr.Item(myCheckbox.Tag), 0) = 1 Then
                    myCheckbox.CheckState = CheckState.Checked
                Else
                    myCheckbox.CheckState = CheckState.Unchecked
                End If
            ElseIf TypeOf cntl Is RadioButton Then
                myRadioButton = CType(cntl, RadioButton)
                If myRadioButton.Tag <> "" Then
                    If Utilities.NZ(dr.Item(myRadioButton.Tag), 0) = 1 Then
                        myRadioButton.Checked = True
                    Else
                        myRadioButton.Checked = False
                    End If
                End If
            End If
        Catch ex As Exception
            ' A failure, such as a Tag naming a column missing from dr, shows its message and
            ' returns, so Fill_Form continues with the next control.
            MsgBox(ex.Message)
        End Try
    End Sub

End Class
