' Builds and tears down the form and holds its per-instance state: one DataTable, two Boolean
' flags and three integer ids, starting empty, False or 0.
Imports System.Data
Imports System.Data.Odbc
Imports System.Math
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Data.SqlClient

Partial Public Class frmTabletJP
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Dim dt As New DataTable
    Dim NEW_RECORD As Boolean = False
    Dim MyId As Integer = 0
    Public myOutlID As Integer = 0
    Dim cargoUnavez As Boolean = False
    Dim new_tac_id As Integer = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit dispose, not from a finalizer.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs in Finally so the base form is disposed even if releasing components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
