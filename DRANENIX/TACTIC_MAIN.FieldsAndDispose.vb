' Holds the form's per-instance state fields, its constructor and a Dispose override that frees
' designer components before the base form.
Imports Syncfusion.Windows.Forms.Tools.MultiColumnTreeView
Imports Syncfusion.XlsIO
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient
Imports GMap.NET
Imports GMap.NET.MapProviders
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.Markers
Imports System.Runtime.InteropServices
Imports ZedGraph

Partial Public Class TACTIC_MAIN
    Inherits Syncfusion.Windows.Forms.MetroForm

    'Requerido por el Diseñador de Windows Forms

    Private Tactic_Name_Exe As String = ""
    Dim StoreCopiedtoClipboard As Boolean = False
    Dim BCGuser As String = ""
    Dim messageError As String = ""
    ''' <summary>
    ''' Field initializers run before the constructor body, so these four labels follow Language as
    ''' it is when the form is created and are not rebuilt later.
    ''' </summary>
    Dim Tac_Des() As String = If(Language = "SPANISH", New String() {"Base", "Cambio", "Nueva Estación", "Cierre"}, New String() {"Base", "Alter", "NB", "Closure"})
    Dim Local_Active_TACTIC_ID As Integer = 0
    Dim Local_Estacion As Integer = 0
    Dim root As New TreeNodeAdv
    Dim Client_Name1 As String = ""
    Private loadingTree As Boolean = True
    Private flagCheckNode As Boolean = False
    Public countSelectedTactics As Integer = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit dispose, not during finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The Finally block disposes the base form even if releasing components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
