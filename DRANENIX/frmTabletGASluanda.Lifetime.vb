' Holds this form's per-instance state fields and its lifetime code: the constructor builds the
' designer controls and Dispose releases them.
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Odbc
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Windows.Forms.DataVisualization.Charting
Imports Syncfusion.Windows.Forms.Chart
Imports BasicFunctions.Basic_functions

Partial Public Class frmTabletGASluanda
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Dim dt As DataTable = New DataTable
    Dim NEW_RECORD As Boolean = False
    Dim MyId As Integer = 0
    ''' <summary>
    ''' The only public field here, so code outside the class can read or set it.
    ''' </summary>
    Public myOutlID As Integer = 0
    Dim cargoUnavez As Boolean = False
    Dim new_tac_id As Integer = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes base disposal run even if disposing the components container throws;
        ' components is only disposed when disposing is True.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
