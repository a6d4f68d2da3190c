' Declares the controls and state fields of TACTIC_MAIN, a Syncfusion MetroForm marked as
' designer-generated. A MultiColumnTreeView sits alongside a toolstrip with a search box and
' button, a StatusStripEx with panel items, and a large set of menu items. Controls declared
' Friend WithEvents can be wired to handlers through Handles clauses. The Private fields below
' them hold a map control, a main-form reference, tables and source identifiers, all Nothing or
' zero until assigned.
Imports System.Data.SqlClient

Imports Syncfusion.Windows.Forms.Tools.MultiColumnTreeView
Imports Syncfusion.Windows.Forms.Grouping
Imports Syncfusion.Grouping
Imports DRANENIX.Strings
Imports DRANENIX.Ambiental.Shared

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class TACTIC_MAIN
    Inherits Syncfusion.Windows.Forms.MetroForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend makes these controls reachable from any code in the same assembly. WithEvents lets a
    ''' method subscribe with a Handles clause, and reassigning one of these fields moves such
    ''' subscriptions to the new instance.
    ''' </summary>
    Friend WithEvents MultiColumnTreeView1 As Syncfusion.Windows.Forms.Tools.MultiColumnTreeView.MultiColumnTreeView
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents StatusStripEx1 As Syncfusion.Windows.Forms.Tools.StatusStripEx
    Friend WithEvents TS_LBL_TACTC As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusStripPanelItem1 As Syncfusion.Windows.Forms.Tools.StatusStripPanelItem
    Friend WithEvents SearchTextBox1 As System.Windows.Forms.ToolStripTextBox
    ''' <summary>
    ''' Numbered names such as ToolStripMenuItem17 carry no meaning of their own. At run time only
    ''' the Text and the handlers given to them tell these items apart.
    ''' </summary>
    Friend WithEvents TSM_EDIT_TAC As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSM_CENTER_MAP As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSM_TAC_CHANGES_RPT As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem17 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem19 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem20 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem21 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem22 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem23 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem24 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem25 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSM_COPY_OUTL As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSM_Delete_OUTL As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EjecutarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmDistanceOverride As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ArchivoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CambiarNombreToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopiarToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EliminarToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Visualizar_Tactica As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnalizarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChangeFolderToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmTA As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewAreaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewAreaTop60ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClearToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SelectedShowAndSaveTop60ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SelectedAllAndSaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MarketAnalisysToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmDistanceFlush As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OnToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OffToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PlotarEnMapaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EjecutarToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LocationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RealToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TacticSummaryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OrderByNameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TacticIDToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Search_TS_BTN As System.Windows.Forms.ToolStripButton
    Friend WithEvents StatusStripPanelItem2 As Syncfusion.Windows.Forms.Tools.StatusStripPanelItem
    Friend WithEvents StatusStripPanelItem3 As Syncfusion.Windows.Forms.Tools.StatusStripPanelItem
    Friend WithEvents StatusStripPanelItem4 As Syncfusion.Windows.Forms.Tools.StatusStripPanelItem
    Friend WithEvents ToolStripPanelItem1 As Syncfusion.Windows.Forms.Tools.ToolStripPanelItem

    ''' <summary>
    ''' The six tree columns are Private and not WithEvents, so no Handles clause can bind to their
    ''' events, and only code inside this class can reach them.
    ''' </summary>
    Private treeColumnAdv1 As Syncfusion.Windows.Forms.Tools.MultiColumnTreeView.TreeColumnAdv
    Private treeColumnAdv2 As Syncfusion.Windows.Forms.Tools.MultiColumnTreeView.TreeColumnAdv
    Private treeColumnAdv3 As Syncfusion.Windows.Forms.Tools.MultiColumnTreeView.TreeColumnAdv
    Private treeColumnAdv4 As Syncfusion.Windows.Forms.Tools.MultiColumnTreeView.TreeColumnAdv
    Private treeColumnAdv5 As Syncfusion.Windows.Forms.Tools.MultiColumnTreeView.TreeColumnAdv
    Private treeColumnAdv6 As Syncfusion.Windows.Forms.Tools.MultiColumnTreeView.TreeColumnAdv

    ''' <summary>
    ''' Public field typed TreeNodeAdv, readable and writable from outside the form. It starts as
    ''' Nothing, so code that reads it must allow for no node having been stored.
    ''' </summary>
    Public Nodetodelete As TreeNodeAdv

#Region "CONTROLS_"

    ' BCGNAlyst_BCGmap PASA TODAS LAS PROPIEDADES DEL MAPA BASE
    Private _myBCGmap As GMap.NET.WindowsForms.GMapControl

    ''' <summary>
    ''' Typed reference to a frm_DORVANEXMain instance. It is Nothing until assigned, and holding it
    ''' keeps that form object reachable for as long as this form lives.
    ''' </summary>
    Private _mymainForm As frm_DORVANEXMain

    ''' <summary>
    ''' _imagelist and _combEds are plain Private fields, not WithEvents, so any event of the combo
    ''' box must be attached with AddHandler rather than Handles.
    ''' </summary>
    Private _imagelist As ImageList
    Private _combEds As ToolStripComboBox
    ''' <summary>
    ''' _tbAutoComplete and dt_TacList are separate DataTable fields. Neither is created here, so
    ''' both stay Nothing until a table is assigned.
    ''' </summary>
    Private _tbAutoComplete As DataTable
    ''' <summary>
    ''' OUTL_source is a Double and TAC_ID_SOURCE an Integer. Both start at zero, so a zero value
    ''' alone does not show whether a source was ever recorded.
    ''' </summary>
    Private OUTL_source As Double
    Private TAC_ID_SOURCE As Integer

    Private dt_TacList As DataTable

#End Region


End Class
