' Holds the state of a Windows form (a data table, new-record and dirty flags, an optional map
' control and an integer ID) and handles its construction and disposal.
Imports System.Data.Odbc
Imports GMap.NET
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.Markers
Imports GMap.NET.MapProviders
Imports System.Web
Imports System.Security
Imports EXCEL = Microsoft.Office.Interop.Excel
Partial Public Class frmOnePAGER_JP1
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Dim dt As New DataTable

    Dim NEW_RECORD As Boolean = False

    ''' <summary>
    ''' Starts as Nothing, so no map control exists until one is assigned.
    ''' </summary>
    Dim myDORVANEXMap As GMap.NET.WindowsForms.GMapControl = Nothing
    Dim myOutlID As Integer = 0
    Dim is_Dirty As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base disposal run even if disposing the component container
        ' throws.
        Try
            ' The container is disposed only when disposal is explicit (disposing is True), not
            ' during finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
