' Keeps the form's per-instance state fields, builds its designer controls in the constructor, and
' frees designer components when the form is disposed.
Imports System.ComponentModel
Imports System.Math
Imports System.Data.Odbc
Imports System.windows.Forms


Partial Public Class frmRO_JP
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Dim ds As New DataSet
    Dim NEW_RECORD As Boolean = True ' this is a new record
    Public mycomboicon As New ComboIcon
    Dim TA_Button As New Button
    Dim IS_THIS_A_TACTIC As Boolean = False
    Dim myOutlID As Integer = 0
    Dim is_Dirty As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are freed only on explicit disposal, not on the finalizer path, where
        ' disposing is False.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
