' Setup calls that hand this form its map control, main window, record ID and tactic ID, plus a
' closing handler that asks the user before unsaved edits are lost.
Imports GMap.NET.WindowsForms
Partial Public Class frmRO_JP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared, so every instance of this form uses the same table.
    ''' </summary>
    Private Shared dt_ROData As DataTable = New DataTable

    Public Sub INI(ByVal mymap As GMapControl, ByVal mainForm As Form)
        _myBCGmap = mymap
        ' CType throws InvalidCastException when mainForm is not a frm_DORVANEXMain; a Nothing window
        ' passes through as Nothing.
        _mymainForm = CType(mainForm, frm_DORVANEXMain)
    End Sub

    Public Sub set_is_a_Tactic(ByVal tactic_id As Integer)
        ' Sets the tactic flag and its ID together.
        IS_THIS_A_TACTIC = True
        myTacticID = tactic_id
    End Sub

    Public Sub iniID(ByVal ID As Integer)
        myOutlID = ID
    End Sub

    Private Sub RO_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        If is_Dirty Then
            Dim asknosave As MsgBoxResult = MsgBox("There is unsaved changes, you want to leave?", MsgBoxStyle.YesNo, "Some Changed")
            If asknosave = MsgBoxResult.No Then
                ' Answering No keeps the form open; Yes, or a form with no changes, lets it close.
                e.Cancel = True
            Else
            End If
        Else

        End If
    End Sub

    Public Sub INI(ByVal entr As Boolean)
        entro = True
    End Sub
End Class
