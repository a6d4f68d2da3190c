' Main Windows Forms window class, marked as designer-generated, that holds the form's map state:
' current markers and the names of the outlet, traffic or demographic items being moved, drag and
' click flags with their screen points, polygon and route drawing objects, and helper forms. The
' constructor builds the controls, and Dispose releases the designer's component container before
' handing off to the base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm_DORVANEXMain
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods attach to these items' events through Handles clauses.
    ''' </summary>
    Friend WithEvents tsmTraficoDisplay As Syncfusion.Windows.Forms.Tools.ToolStripCheckBox
    Friend WithEvents InsertIntoAreasDFromPolygonToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImageOverlayToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportDataToExcelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SearchLatLatFromAddressToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Field initializers run before the constructor body, so this outlets form already exists when
    ''' New runs.
    ''' </summary>
    Private myControlsfrm As FrmOutletsControl = New FrmOutletsControl
    Dim lat As Double
    Dim lng As Double
    Dim isMouseDown As Boolean = False
    Private Marker_Pos As Integer = 0
    Private currentMarker As MYBCG.NET.GMapMarkerImage
    Private currentOutlet As MYBCG.NET.GMapMarkerImage
    Private currentTraffic As MYBCG.NET.GMapMarkerImage
    Private currentDemographic As MYBCG.NET.GMapMarkerImage
    Private isDraggingCurrMarker As Boolean = False
    ''' <summary>
    ''' This is a relative path, so file access through it resolves against the process working
    ''' directory, not the executable's folder. The trailing separator lets a file name be appended
    ''' directly.
    ''' </summary>
    Dim Logos_Dir As String = "Images" & IO.Path.DirectorySeparatorChar
    Dim Outlet_Clicked As String = ""
    Dim Outlet_ToMove As String = ""
    Dim Traffic_ToMove As String = ""
    Dim Demographic_ToMove As String = ""
    ''' <summary>
    ''' Public, so code outside this form can read or replace the selected rectangle marker.
    ''' </summary>
    Public CurentRectMarker As Demo.WindowsForms.CustomMarkers.GmapMarkerRect = Nothing

    Dim myToolTipInfo As Syncfusion.Windows.Forms.Tools.ToolTipInfo = New Syncfusion.Windows.Forms.Tools.ToolTipInfo
    Dim versionUnregister As Boolean = True
    Dim UserId As Integer
    Private tbAutoComplete As New DataTable
    Dim OUTL_POS As Integer
    Private frmOpenForm As Object
    Dim NewCenter As GMap.NET.PointLatLng
    Dim lastZoom As Integer
    Public IsDragging As Boolean = False
    Public IsClick As Boolean = False
    Public StartPoint As System.Drawing.Point
    Public FirstPoint As System.Drawing.Point
    Public LastPoint As System.Drawing.Point
    Private DraPoly_Flag As Boolean = False
    Private currentPolygon As GMap.NET.WindowsForms.GMapPolygon = Nothing
    ''' <summary>
    ''' Created once per main form and reused, while frmPriceShowZones1 stays Nothing until
    ''' something assigns it.
    ''' </summary>
    Dim frmFindAddress1 As frmFindAddress = New frmFindAddress
    ''' <summary>
    ''' Shared, so every instance of this form sees and changes one value.
    ''' </summary>
    Public Shared variable1 As String
    Public isDistcalc As Boolean = False
    Private frmPriceShowZones1 As frmPricesChart
    Public frmThematic1 As frmThematic
    Private polyLine As GMap.NET.WindowsForms.GMapRoute

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even when disposing the components throws.
        Try
            ' When disposing is False, only the base Dispose runs and the component container is
            ' left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
