' Edits the per-language label texts, availability flags and sort order stored in OUTL_LABEL.
' Choosing a language in ComboBox1 reloads the grid with that language's column. The form-level
' Lang field keeps the chosen column name for the save. Starting an edit in a row sets its hidden
' changed cell, and Button1 writes back only the rows marked this way, then clears the mark.
Imports MySql.Data.MySqlClient

Public Class frmTASummaryFields
    ''' <summary>
    ''' Holds the OUTL_LABEL column name of the chosen language; it is placed into the SELECT and
    ''' UPDATE text as a column name, so it must stay one of the five names set below.
    ''' </summary>
    Dim Lang As String = "English"
    Private Sub frmTASummaryFields_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        DORVANEX_background(Me, Logos_Dir & "DORVANEX1.bmp")
        ' Setting Text to a list item selects it, which raises SelectedIndexChanged and fills the
        ' grid; a stored language outside these five leaves the grid empty until a choice is made.
        If My.Settings.Setting_Language = "English" Then
            ComboBox1.Text = "English"
        End If
        If My.Settings.Setting_Language = "Spanish" Then
            ComboBox1.Text = "Español"
        End If
        If My.Settings.Setting_Language = "Portuguese" Then
            ComboBox1.Text = "Português"
        End If
        If My.Settings.Setting_Language = "Japanese" Then
            ComboBox1.Text = "日本"
        End If
        If My.Settings.Setting_Language = "French" Then
            ComboBox1.Text = "Française"
        End If

    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        Dim lang_title As String
        ' Text outside the five names keeps the previous Lang but resets the header title to
        ' English.
        lang_title = "English"
        If ComboBox1.Text = "English" Then
            Lang = "English"
            lang_title = "English"
        End If
        If ComboBox1.Text = "Español" Then
            Lang = "Spanish"
            lang_title = "Español"
        End If
        If ComboBox1.Text = "Português" Then
            Lang = "Portuguese"
            lang_title = "Português"
        End If
        If ComboBox1.Text = "日本" Then
            Lang = "Japanese"
            lang_title = "日本"
        End If
        If ComboBox1.Text = "Française" Then
            Lang = "French"
            lang_title = "Française"
        End If


        ' Clearing the columns first stops the checkbox column added below from being added again
        ' on each language change.
        DataGridViewLabels.Columns.Clear()
        ' Column positions matter later: 0 is NAMEID, which keys the update, and 1 is the language
        ' text that gets saved.
        DataGridViewLabels.DataSource = BD.QueryView("select NAMEID as `Base Code`," & Lang & " as `" & lang_title & "`, TA_AVAILABLE ,TA_SORT_ORDER as 'SORT_ORDER', 0 as changed from OUTL_LABEL order by TA_AVAILABLE desc,TA_SORT_ORDER,  NAMEID")
        DataGridViewLabels.Columns.Item(0).ReadOnly = True
        DataGridViewLabels.Columns.Item("changed").Visible = False
        DataGridViewLabels.Columns.Item("TA_AVAILABLE").Visible = False

        Dim chkSelectAllColumn As DataGridViewCheckBoxColumn = New DataGridViewCheckBoxColumn
        chkSelectAllColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
        chkSelectAllColumn.ThreeState = False
        ' The checkbox stores 1 and 0, so its value can be copied straight from TA_AVAILABLE and
        ' written back to it.
        chkSelectAllColumn.TrueValue = 1
        chkSelectAllColumn.FalseValue = 0
        chkSelectAllColumn.DataPropertyName = "Select"
        chkSelectAllColumn.HeaderText = "AVAILABLE"
        chkSelectAllColumn.Name = "Select"
        chkSelectAllColumn.ReadOnly = False
        DataGridViewLabels.Columns.Add(chkSelectAllColumn)
        DataGridViewLabels.Columns("Select").Width = 20
        DataGridViewLabels.Visible = True
        DataGridViewLabels.Columns.Item(0).Visible = False
        ' Seeds each checkbox from the hidden TA_AVAILABLE value of the same row.
        For i As Integer = 0 To DataGridViewLabels.Rows.Count - 1
            DataGridViewLabels.Rows(i).Cells("select").Value = DataGridViewLabels.Rows(i).Cells("TA_AVAILABLE").Value

        Next
        With DataGridViewLabels
            For j As Integer = 0 To .ColumnCount - 1
                ' This replaces every header, including AVAILABLE and the language title, with
                ' Translated_Str of the column name.
                .Columns(j).HeaderText = Translated_Str(.Columns(j).Name)
            Next
            For j As Integer = 0 To .ColumnCount - 1
                If .Columns(j).ValueType IsNot Nothing Then
                    If .Columns(j).ValueType.Name.ToString.Contains("Int") Then
                        ' With this format 1234567 shows as 1,234,567 under a comma-grouping
                        ' culture, and 0 shows as an empty cell because # places print no zero.
                        .Columns(j).DefaultCellStyle.Format = "###,###,###"
                    ElseIf (.Columns(j).ValueType.Name = "Double" Or .Columns(j).ValueType.Name = "Decimal") Then
                        .Columns(j).DefaultCellStyle.Format = "###,###,###.##"
                    End If
                End If
            Next
        End With
    End Sub


    Private Sub DataGridViewLabels_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles DataGridViewLabels.CellBeginEdit

        ' The mark is set when editing starts, so a row is saved even if its value ends unchanged.
        DataGridViewLabels.Rows(e.RowIndex).Cells("changed").Value = "1"
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim x As Integer
        For x = 0 To DataGridViewLabels.RowCount - 1
            ' The cell may hold the string "1" set in CellBeginEdit; the loose comparison treats
            ' it as equal to 1.
            If DataGridViewLabels.Rows(x).Cells("changed").Value = 1 Then
                ' Appending "" turns Nothing or DBNull cells into an empty string before escaping;
                ' NAMEID from the hidden column 0 picks the row to update.
                BD.QueryUpdate("update OUTL_LABEL set " & Lang & "=""" & MySqlHelper.EscapeString(DataGridViewLabels.Rows(x).Cells(1).Value & "") & """,TA_AVAILABLE= """ & MySqlHelper.EscapeString(DataGridViewLabels.Rows(x).Cells("select").Value & "") & """,TA_SORT_ORDER=""" & MySqlHelper.EscapeString(DataGridViewLabels.Rows(x).Cells("SORT_ORDER").Value & "") & """  where NAMEID=""" & MySqlHelper.EscapeString(DataGridViewLabels.Rows(x).Cells(0).Value & "") & """")
                ' Clearing the mark keeps a second save from sending the same row again.
                DataGridViewLabels.Rows(x).Cells("changed").Value = 0
            End If
        Next
        MsgBox("saved")
    End Sub
End Class
