' Lets the user jump from a grid row to a matching input control, and step the form to the
' neighbouring OUTL record. Clicking or double-clicking column 0 of a grid row searches every tab
' page, and the controls one level inside GroupBoxes, for a control whose Tag, with any leading
' "#" removed, equals column 1 of that row. Both navigation buttons query OUTL for the adjacent
' OUTL_ID and replace the shared myOutlID, dt and dr. They then call Fill_Form before
' Set_Error_Mesages.
Imports BraviVel

Partial Public Class frmOnePAGER_JP1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Caption that both navigation handlers rewrite to show the current OUTL_ID.
    ''' </summary>
    Friend WithEvents Form_Header As System.Windows.Forms.Label
    ''' <summary>
    ''' The search does not stop at a match, so if several controls match, the last one visited
    ''' decides the selected tab. Controls nested deeper than a GroupBox's direct children are never
    ''' compared.
    ''' </summary>
    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        Dim s As System.String = ""
        ' A RowIndex of -1 is the header row, so header clicks are ignored.
        If e.ColumnIndex = 0 AndAlso e.RowIndex > -1 Then
            For m As Integer = 0 To TabControl1.TabPages.Count - 1
                For Each cntl In TabControl1.TabPages(m).Controls 'loop controls on each [visible]tab
                    If TypeName(cntl) = "GroupBox" Then
                        For Each c In cntl.Controls 'loop through each control in a groupbox
                            ' Reset for each control so that an untagged control does not reuse
                            ' the previous control's key.
                            s = ""
                            ' A "#" marker is stripped before comparing, so a Tag of "#NAME"
                            ' matches a grid value of "NAME".
                            If Strings.Left(c.Tag, 1) = "#" Then
                                s = Strings.Right(c.Tag, Len(c.Tag) - 1).ToString
                            ElseIf c.Tag <> Nothing Then
                                s = c.Tag
                            End If
                            If s = DataGridView1(1, e.RowIndex).Value.ToString Then
                                ' The page is selected before Focus so that the control is on the
                                ' visible page when it is asked to take focus.
                                TabControl1.SelectedIndex = m
                                c.Focus()
                            End If
                        Next c
                    Else  'not a groupbox
                        s = ""
                        If Strings.Left(cntl.Tag, 1) = "#" Then
                            s = Strings.Right(cntl.Tag, Len(cntl.Tag) - 1).ToString
                        ElseIf cntl.Tag <> Nothing Then
                            s = cntl.Tag
                        End If
                        If s = DataGridView1(1, e.RowIndex).Value.ToString Then
                            TabControl1.SelectedIndex = m
                            cntl.Focus()
                        End If
                    End If
                Next
            Next
        End If
    End Sub
    ''' <summary>
    ''' Same lookup as the single-click handler, except that a Tag without "#" is used directly,
    ''' with no Nothing check.
    ''' </summary>
    Private Sub DataGridView1_CellMouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseDoubleClick
        If e.ColumnIndex = 0 AndAlso e.RowIndex > -1 Then
            For m As Integer = 0 To TabControl1.TabPages.Count - 1
                For Each cntl In TabControl1.TabPages(m).Controls 'loop controls on each [visible]tab
                    If TypeName(cntl) = "GroupBox" Then
                        For Each c In cntl.Controls 'loop through each control in a groupbox
                            Dim s As System.String
                            If Strings.Left(c.Tag, 1) = "#" Then
                                s = Strings.Right(c.Tag, Len(c.Tag) - 1)
                            Else
                                s = c.Tag
                            End If
                            If s = DataGridView1(1, e.RowIndex).Value.ToString Then
                                TabControl1.SelectedIndex = m
                                c.Focus()
                            End If
                        Next c
                    Else    'not a groupbox
                        Dim s As System.String
                        If Strings.Left(cntl.Tag, 1) = "#" Then
                            Debug.Print(NZ(dr(Strings.Right(cntl.Tag, Len(cntl.Tag) - 1).ToString), 0))
                            s = Strings.Right(cntl.Tag, Len(cntl.Tag) - 1)
                        Else
                            s = cntl.Tag
                        End If
                        If s = DataGridView1(1, e.RowIndex).Value.ToString Then
                            TabControl1.SelectedIndex = m
                            cntl.Focus()
                        End If
                    End If
                Next
            Next
        End If
    End Sub
    ''' <summary>
    ''' Fetches the largest OUTL_ID below the current one. With IDs 5, 8 and 12 and a current ID of
    ''' 8, this gives 5 and Next gives 12. At the first record nothing changes.
    ''' </summary>
    Private Sub butDORVANEXPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDORVANEXPrevious.Click
        Dim rv As DataTable
        rv = BD.QueryView("SELECT * from OUTL Where OUTL_ID< " & myOutlID.ToString & " order by OUTL_ID desc limit 1 ;")
        If rv.Rows.Count > 0 Then
            myOutlID = rv.Rows(0).Item("OUTL_ID")
        Else
            Exit Sub
        End If
        Form_Header.Text = "STORE ATRIBUTES - " & myOutlID.ToString()
        ' The one-row result becomes the shared table and row before the form is refilled and its
        ' messages are reset.
        dt = rv
        dr = dt.Rows(0)
        Fill_Form()
        Set_Error_Mesages()
    End Sub
    ''' <summary>
    ''' Mirror of Previous: ascending order with "limit 1" returns the smallest OUTL_ID above the
    ''' current one.
    ''' </summary>
    Private Sub butDORVANEXNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDORVANEXNext.Click
        Dim rv As DataTable
        rv = BD.QueryView("SELECT * from OUTL Where OUTL_ID> " & myOutlID.ToString & " order by OUTL_ID asc limit 1 ;")
        If rv.Rows.Count > 0 Then
            myOutlID = rv.Rows(0).Item("OUTL_ID")
        Else
            Exit Sub
        End If
        Form_Header.Text = "STORE ATRIBUTES - " & myOutlID.ToString()
        dt = rv
        dr = dt.Rows(0)
        Fill_Form()
        Set_Error_Mesages()
    End Sub

End Class 'frmOnePAGER_JP1
