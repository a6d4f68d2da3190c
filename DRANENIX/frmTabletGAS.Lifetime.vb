' Keeps per-instance form state, builds the controls in the constructor, and on disposal releases
' the designer's component container before the base form cleans up.
Partial Public Class frmTabletGAS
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

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes MyBase.Dispose run even if disposing the components throws.
        Try
            ' The null check skips the release when no container exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
