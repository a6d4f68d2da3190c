' Declares the form's event-bound toolbar buttons, menu items, context menu, progress bar and
' image list, and adds a setup method that takes shared objects from the caller. _INI stores the
' caller's map control, main window, image list, combo box and auto-complete table in the form's
' private fields. The form then works on the same instances the caller holds rather than on
' copies. None of the arguments are checked, so Nothing is stored as given.
Imports GMap.NET.WindowsForms
Imports System.Xml.Serialization
Imports ZedGraph
Imports System.Math
Imports System.Data.OleDb
Imports GMap.NET
Imports GMap.NET.Internals
Imports GMap.NET.MapProviders
Imports GMap.NET.WindowsForms.Markers
Imports MySql.Data.MySqlClient
Imports Syncfusion.XlsIO
Imports Syncfusion.Windows.Forms.Grid.Grouping

Partial Public Class TACTIC_MAIN
    Inherits Syncfusion.Windows.Forms.MetroForm

    ''' <summary>
    ''' Declaring these fields WithEvents lets Handles clauses on this form's methods bind to them.
    ''' Assigning a different control to one of these fields moves those handlers to the new control
    ''' and detaches them from the old one.
    ''' </summary>
    Private WithEvents RunSelectedToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents BlankContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Private WithEvents Paste_TSM As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents TacticReviewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents ToolStripProgressBar1 As System.Windows.Forms.ToolStripProgressBar
    Private WithEvents RealVolToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents LocVolToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents SummaryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents SearchToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Private WithEvents TS_btn_Compare_Tacticss As System.Windows.Forms.ToolStripButton
    Private WithEvents TSBtn_View_results As System.Windows.Forms.ToolStripButton
    Private WithEvents TSBtn_Visualize As System.Windows.Forms.ToolStripButton
    Private WithEvents Ejecutar_Tactic_TSB As System.Windows.Forms.ToolStripButton
    Private WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Private WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' Unlike the other controls here, this button is Friend, so other code in the same assembly
    ''' can reach it directly.
    ''' </summary>
    Friend WithEvents TSBtn_Refresh As System.Windows.Forms.ToolStripButton
    Private WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Private WithEvents TradeAreaDefinitionSelectedToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents TS_BTN_Running As System.Windows.Forms.ToolStripButton
    Private WithEvents QuadToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents NewQuadToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents SetAsDefaultViewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents TS_NEW_TAC_SYNC_REPORT As System.Windows.Forms.ToolStripButton
    Private WithEvents ChangeTacticVolumeLimitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ChangeRoutingMethodToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents MigrateSelectedToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents TS_BTN_NP_CLASS As System.Windows.Forms.ToolStripButton
    Private WithEvents MergeSelectedToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ImageList2 As System.Windows.Forms.ImageList

    ''' <summary>
    ''' Calling this again replaces all five stored references with the new arguments. Nothing from
    ''' an earlier call is kept.
    ''' </summary>
    Public Sub _INI(ByVal mymap As GMapControl, ByVal mainForm As Form, ByVal IL As ImageList, ByVal CBoEDS As ToolStripComboBox, ByVal tbComplete As DataTable)
        Me._myBCGmap = mymap
        ' CType throws InvalidCastException if mainForm is a Form of any type other than
        ' frm_DORVANEXMain or a subclass of it. A mainForm of Nothing passes through and leaves
        ' _mymainForm as Nothing.
        Me._mymainForm = CType(mainForm, frm_DORVANEXMain)
        ' These parameters are reference types, so only the reference is stored. For example, rows
        ' later added to the table passed as tbComplete are also visible through _tbAutoComplete.
        _imagelist = IL
        _combEds = CBoEDS
        _tbAutoComplete = tbComplete
    End Sub

End Class
