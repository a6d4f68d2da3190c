Partial Class frm_DORVANEXMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_DORVANEXMain))
        Me.ToolStripDORVANEXNavigationControls = New Syncfusion.Windows.Forms.Tools.ToolStripEx()
        Me.cboOutlets = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.cboLogoAction = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.ckbxDisplayOUTL = New Syncfusion.Windows.Forms.Tools.ToolStripCheckBox()
        Me.ckbxMoveOutl = New Syncfusion.Windows.Forms.Tools.ToolStripCheckBox()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ckbxNothing = New Syncfusion.Windows.Forms.Tools.ToolStripRadioButton()
        Me.ckbxNewOutlet = New Syncfusion.Windows.Forms.Tools.ToolStripRadioButton()
        Me.ckbxPointInfo = New Syncfusion.Windows.Forms.Tools.ToolStripRadioButton()
        Me.ckbxDistCalc = New Syncfusion.Windows.Forms.Tools.ToolStripRadioButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmtrafico = New System.Windows.Forms.ToolStripLabel()
        Me.traf_show = New Syncfusion.Windows.Forms.Tools.ToolStripCheckBox()
        Me.tsmTraficoDisplay = New Syncfusion.Windows.Forms.Tools.ToolStripCheckBox()
        Me.ckbxMoveTraffic = New Syncfusion.Windows.Forms.Tools.ToolStripCheckBox()
        Me.tchNewTraffic = New Syncfusion.Windows.Forms.Tools.ToolStripCheckBox()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.tslDemog = New System.Windows.Forms.ToolStripLabel()
        Me.ckbxDemographics = New Syncfusion.Windows.Forms.Tools.ToolStripCheckBox()
        Me.ckbxMoveDemographic = New Syncfusion.Windows.Forms.Tools.ToolStripCheckBox()
        Me.tchNewDemographics = New Syncfusion.Windows.Forms.Tools.ToolStripCheckBox()
        Me.TS_ZoomContol = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.tsZoomMas = New System.Windows.Forms.ToolStripButton()
        Me.tsZoom21 = New System.Windows.Forms.ToolStripButton()
        Me.tsZoom20 = New System.Windows.Forms.ToolStripButton()
        Me.tsZoom19 = New System.Windows.Forms.ToolStripButton()
        Me.tsZoom18 = New System.Windows.Forms.ToolStripButton()
        Me.tsZoom17 = New System.Windows.Forms.ToolStripButton()
        Me.tsZoom16 = New System.Windows.Forms.ToolStripButton()
        Me.tsZoom15 = New System.Windows.Forms.ToolStripButton()
        Me.tsZoom14 = New System.Windows.Forms.ToolStripButton()
        Me.tsZoom13 = New System.Windows.Forms.ToolStripButton()
        Me.tsZoom12 = New System.Windows.Forms.ToolStripButton()
        Me.tsZoom11 = New System.Windows.Forms.ToolStripButton()
        Me.tsZoom10 = New System.Windows.Forms.ToolStripButton()
        Me.tsZoom9 = New System.Windows.Forms.ToolStripButton()
        Me.tsZoom8 = New System.Windows.Forms.ToolStripButton()
        Me.tsZoom7 = New System.Windows.Forms.ToolStripButton()
        Me.tsZoom6 = New System.Windows.Forms.ToolStripButton()
        Me.tsZoom5 = New System.Windows.Forms.ToolStripButton()
        Me.tsZoom4 = New System.Windows.Forms.ToolStripButton()
        Me.tsZoom3 = New System.Windows.Forms.ToolStripButton()
        Me.tsZoom2 = New System.Windows.Forms.ToolStripButton()
        Me.tsZoom1 = New System.Windows.Forms.ToolStripButton()
        Me.tsZoomMenos = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.TS_ProgressBar1 = New System.Windows.Forms.ToolStripProgressBar()
        Me.TS_LBL_ZOOM = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripProgressBar2 = New System.Windows.Forms.ToolStripProgressBar()
        Me.TS_LBL_ACTIVEPROD = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripProgressBar3 = New System.Windows.Forms.ToolStripProgressBar()
        Me.TS_LATLON_TXT = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TS_TXT_ACTIVE_CASE = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TS_Dist_Lbl = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TS_SCALE_On_Off = New Syncfusion.Windows.Forms.Tools.StatusStripButton()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.MarketToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SettingsToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TradeAreaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoadAreasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LayersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoadKMLToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TravelDistanceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageOverlayToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.QueryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GeneratorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.QCEngineToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TacticsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProcessToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WindowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WindowToClipboardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DrawStaticMapToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveWindowToClicpboardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SupportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TranslationsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GenerateExcelTMsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FindAddressToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PicturesByQueryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenStreetViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StreetViewDORVANEX = New System.Windows.Forms.ToolStripMenuItem()
        Me.StreetViewGoogle = New System.Windows.Forms.ToolStripMenuItem()
        Me.RoutingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TrafficThemeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportDataToExcelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblMapType = New System.Windows.Forms.ToolStripTextBox()
        Me.cboMapType = New System.Windows.Forms.ToolStripComboBox()
        Me.tsmPricing = New System.Windows.Forms.ToolStripMenuItem()
        Me.PriceLogoChartToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZonePricesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KCSeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoadEditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ThematicMapToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReportePreciosBencinaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReLoadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OutletsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TrafficToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DemographicsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClearToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MarketsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PolygonsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CirclesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DistanceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KMLToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.txbDORVANEX = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoadPOIToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GPSDrivingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmcallMemoryTest = New System.Windows.Forms.ToolStripMenuItem()
        Me.SynchDatabaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WebToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LocalonlineToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ResearchDevelopToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MapinfoToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CovexHullToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TooltipTestToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageControlToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.BigMapMakerToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShapeFilesToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProductionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckMissingItemsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SavePolygonFromKMLToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckMarketErrorsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DouglasPeuckerLineApproximationAlgorithmToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CreateKMLToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CreateCustomKMLToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InsertIntoAreasDFromPolygonToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.DORVANEXMap = New GMap.NET.WindowsForms.GMapControl()
        Me.ListBox1 = New ListBoxIcon(Me.components)
        Me.SearchLatLatFromAddressToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripDORVANEXNavigationControls.SuspendLayout()
        Me.TS_ZoomContol.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStripDORVANEXNavigationControls
        '
        Me.ToolStripDORVANEXNavigationControls.AutoSize = False
        Me.ToolStripDORVANEXNavigationControls.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStripDORVANEXNavigationControls.ForeColor = System.Drawing.Color.MidnightBlue
        Me.ToolStripDORVANEXNavigationControls.Image = Nothing
        Me.ToolStripDORVANEXNavigationControls.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cboOutlets, Me.ToolStripButton3, Me.cboLogoAction, Me.ToolStripLabel1, Me.ckbxDisplayOUTL, Me.ckbxMoveOutl, Me.ToolStripSeparator1, Me.ckbxNothing, Me.ckbxNewOutlet, Me.ckbxPointInfo, Me.ckbxDistCalc, Me.ToolStripSeparator2, Me.ToolStripSeparator3, Me.ToolStripSeparator4, Me.tsmtrafico, Me.traf_show, Me.tsmTraficoDisplay, Me.ckbxMoveTraffic, Me.tchNewTraffic, Me.ToolStripSeparator5, Me.ToolStripSeparator6, Me.ToolStripSeparator7, Me.tslDemog, Me.ckbxDemographics, Me.ckbxMoveDemographic, Me.tchNewDemographics})
        Me.ToolStripDORVANEXNavigationControls.Location = New System.Drawing.Point(27, 27)
        Me.ToolStripDORVANEXNavigationControls.Name = "ToolStripDORVANEXNavigationControls"
        Me.ToolStripDORVANEXNavigationControls.Office12Mode = False
        Me.ToolStripDORVANEXNavigationControls.Size = New System.Drawing.Size(1052, 25)
        Me.ToolStripDORVANEXNavigationControls.TabIndex = 100
        Me.ToolStripDORVANEXNavigationControls.Text = "ToolStripEx1"
        '
        'cboOutlets
        '
        Me.cboOutlets.AutoSize = False
        Me.cboOutlets.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.cboOutlets.Name = "cboOutlets"
        Me.cboOutlets.Size = New System.Drawing.Size(160, 23)
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton3.Image = CType(resources.GetObject("ToolStripButton3.Image"), System.Drawing.Image)
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton3.Text = "..."
        Me.ToolStripButton3.ToolTipText = "Run Action"
        '
        'cboLogoAction
        '
        Me.cboLogoAction.AutoSize = False
        Me.cboLogoAction.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.cboLogoAction.Name = "cboLogoAction"
        Me.cboLogoAction.Size = New System.Drawing.Size(100, 23)
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(45, 22)
        Me.ToolStripLabel1.Text = "Outlets"
        '
        'ckbxDisplayOUTL
        '
        Me.ckbxDisplayOUTL.Name = "ckbxDisplayOUTL"
        Me.ckbxDisplayOUTL.Size = New System.Drawing.Size(55, 22)
        Me.ckbxDisplayOUTL.Text = "Show"
        '
        'ckbxMoveOutl
        '
        Me.ckbxMoveOutl.Name = "ckbxMoveOutl"
        Me.ckbxMoveOutl.Size = New System.Drawing.Size(56, 22)
        Me.ckbxMoveOutl.Text = "Move"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ckbxNothing
        '
        Me.ckbxNothing.Checked = True
        Me.ckbxNothing.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckbxNothing.Name = "ckbxNothing"
        Me.ckbxNothing.Size = New System.Drawing.Size(42, 22)
        Me.ckbxNothing.Text = "Off"
        Me.ckbxNothing.ToolTipText = "Make click on the map inactive"
        '
        'ckbxNewOutlet
        '
        Me.ckbxNewOutlet.Name = "ckbxNewOutlet"
        Me.ckbxNewOutlet.Size = New System.Drawing.Size(49, 22)
        Me.ckbxNewOutlet.Text = "New"
        '
        'ckbxPointInfo
        '
        Me.ckbxPointInfo.Name = "ckbxPointInfo"
        Me.ckbxPointInfo.Size = New System.Drawing.Size(46, 22)
        Me.ckbxPointInfo.Text = "Info"
        '
        'ckbxDistCalc
        '
        Me.ckbxDistCalc.Name = "ckbxDistCalc"
        Me.ckbxDistCalc.Size = New System.Drawing.Size(45, 22)
        Me.ckbxDistCalc.Text = "Dist"
        Me.ckbxDistCalc.ToolTipText = "Calculate distance by clicking on map"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'tsmtrafico
        '
        Me.tsmtrafico.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsmtrafico.ForeColor = System.Drawing.Color.RoyalBlue
        Me.tsmtrafico.Name = "tsmtrafico"
        Me.tsmtrafico.Size = New System.Drawing.Size(43, 22)
        Me.tsmtrafico.Text = "Traffic"
        '
        'traf_show
        '
        Me.traf_show.Font = New System.Drawing.Font("Arial Unicode MS", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.traf_show.Name = "traf_show"
        Me.traf_show.Size = New System.Drawing.Size(58, 22)
        Me.traf_show.Text = "Show"
        '
        'tsmTraficoDisplay
        '
        Me.tsmTraficoDisplay.Name = "tsmTraficoDisplay"
        Me.tsmTraficoDisplay.Size = New System.Drawing.Size(54, 22)
        Me.tsmTraficoDisplay.Text = "Label"
        '
        'ckbxMoveTraffic
        '
        Me.ckbxMoveTraffic.Name = "ckbxMoveTraffic"
        Me.ckbxMoveTraffic.Size = New System.Drawing.Size(56, 22)
        Me.ckbxMoveTraffic.Text = "Move"
        '
        'tchNewTraffic
        '
        Me.tchNewTraffic.Name = "tchNewTraffic"
        Me.tchNewTraffic.Size = New System.Drawing.Size(50, 22)
        Me.tchNewTraffic.Text = "New"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 25)
        '
        'tslDemog
        '
        Me.tslDemog.Name = "tslDemog"
        Me.tslDemog.Size = New System.Drawing.Size(84, 22)
        Me.tslDemog.Text = "Demographics"
        '
        'ckbxDemographics
        '
        Me.ckbxDemographics.Name = "ckbxDemographics"
        Me.ckbxDemographics.Size = New System.Drawing.Size(55, 19)
        Me.ckbxDemographics.Text = "Show"
        '
        'ckbxMoveDemographic
        '
        Me.ckbxMoveDemographic.Name = "ckbxMoveDemographic"
        Me.ckbxMoveDemographic.Size = New System.Drawing.Size(56, 19)
        Me.ckbxMoveDemographic.Text = "Move"
        '
        'tchNewDemographics
        '
        Me.tchNewDemographics.Name = "tchNewDemographics"
        Me.tchNewDemographics.Size = New System.Drawing.Size(50, 19)
        Me.tchNewDemographics.Text = "New"
        '
        'TS_ZoomContol
        '
        Me.TS_ZoomContol.Dock = System.Windows.Forms.DockStyle.Left
        Me.TS_ZoomContol.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TS_ZoomContol.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1, Me.tsZoomMas, Me.tsZoom21, Me.tsZoom20, Me.tsZoom19, Me.tsZoom18, Me.tsZoom17, Me.tsZoom16, Me.tsZoom15, Me.tsZoom14, Me.tsZoom13, Me.tsZoom12, Me.tsZoom11, Me.tsZoom10, Me.tsZoom9, Me.tsZoom8, Me.tsZoom7, Me.tsZoom6, Me.tsZoom5, Me.tsZoom4, Me.tsZoom3, Me.tsZoom2, Me.tsZoom1, Me.tsZoomMenos, Me.ToolStripButton2})
        Me.TS_ZoomContol.Location = New System.Drawing.Point(0, 0)
        Me.TS_ZoomContol.Name = "TS_ZoomContol"
        Me.TS_ZoomContol.Size = New System.Drawing.Size(24, 609)
        Me.TS_ZoomContol.TabIndex = 101
        Me.TS_ZoomContol.Text = "ToolStrip2"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton1.Enabled = False
        Me.ToolStripButton1.ForeColor = System.Drawing.SystemColors.ControlLight
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(21, 19)
        Me.ToolStripButton1.Text = " "
        '
        'tsZoomMas
        '
        Me.tsZoomMas.BackColor = System.Drawing.SystemColors.Control
        Me.tsZoomMas.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsZoomMas.ForeColor = System.Drawing.Color.White
        Me.tsZoomMas.Image = CType(resources.GetObject("tsZoomMas.Image"), System.Drawing.Image)
        Me.tsZoomMas.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsZoomMas.Name = "tsZoomMas"
        Me.tsZoomMas.Size = New System.Drawing.Size(21, 20)
        Me.tsZoomMas.Tag = "+"
        Me.tsZoomMas.Text = "+"
        Me.tsZoomMas.ToolTipText = "Zoom 21"
        '
        'tsZoom21
        '
        Me.tsZoom21.BackColor = System.Drawing.Color.RoyalBlue
        Me.tsZoom21.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsZoom21.ForeColor = System.Drawing.Color.White
        Me.tsZoom21.Image = CType(resources.GetObject("tsZoom21.Image"), System.Drawing.Image)
        Me.tsZoom21.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsZoom21.Name = "tsZoom21"
        Me.tsZoom21.Size = New System.Drawing.Size(21, 19)
        Me.tsZoom21.Tag = "21"
        Me.tsZoom21.Text = "21"
        Me.tsZoom21.ToolTipText = "Zoom 21"
        '
        'tsZoom20
        '
        Me.tsZoom20.BackColor = System.Drawing.Color.RoyalBlue
        Me.tsZoom20.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsZoom20.ForeColor = System.Drawing.Color.White
        Me.tsZoom20.Image = CType(resources.GetObject("tsZoom20.Image"), System.Drawing.Image)
        Me.tsZoom20.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsZoom20.Name = "tsZoom20"
        Me.tsZoom20.Size = New System.Drawing.Size(21, 19)
        Me.tsZoom20.Tag = "20"
        Me.tsZoom20.Text = "20"
        Me.tsZoom20.ToolTipText = "Zoom 20"
        '
        'tsZoom19
        '
        Me.tsZoom19.BackColor = System.Drawing.Color.RoyalBlue
        Me.tsZoom19.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsZoom19.ForeColor = System.Drawing.Color.White
        Me.tsZoom19.Image = CType(resources.GetObject("tsZoom19.Image"), System.Drawing.Image)
        Me.tsZoom19.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsZoom19.Name = "tsZoom19"
        Me.tsZoom19.Size = New System.Drawing.Size(21, 19)
        Me.tsZoom19.Tag = "19"
        Me.tsZoom19.Text = "19"
        Me.tsZoom19.ToolTipText = "Zoom 19"
        '
        'tsZoom18
        '
        Me.tsZoom18.BackColor = System.Drawing.Color.RoyalBlue
        Me.tsZoom18.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsZoom18.ForeColor = System.Drawing.Color.White
        Me.tsZoom18.Image = CType(resources.GetObject("tsZoom18.Image"), System.Drawing.Image)
        Me.tsZoom18.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsZoom18.Name = "tsZoom18"
        Me.tsZoom18.Size = New System.Drawing.Size(21, 19)
        Me.tsZoom18.Tag = "18"
        Me.tsZoom18.Text = "18"
        Me.tsZoom18.ToolTipText = "Zoom 18"
        '
        'tsZoom17
        '
        Me.tsZoom17.BackColor = System.Drawing.Color.RoyalBlue
        Me.tsZoom17.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsZoom17.ForeColor = System.Drawing.Color.White
        Me.tsZoom17.Image = CType(resources.GetObject("tsZoom17.Image"), System.Drawing.Image)
        Me.tsZoom17.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsZoom17.Name = "tsZoom17"
        Me.tsZoom17.Size = New System.Drawing.Size(21, 19)
        Me.tsZoom17.Tag = "17"
        Me.tsZoom17.Text = "17"
        Me.tsZoom17.ToolTipText = "Zoom 17"
        '
        'tsZoom16
        '
        Me.tsZoom16.BackColor = System.Drawing.Color.RoyalBlue
        Me.tsZoom16.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsZoom16.ForeColor = System.Drawing.Color.White
        Me.tsZoom16.Image = CType(resources.GetObject("tsZoom16.Image"), System.Drawing.Image)
        Me.tsZoom16.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsZoom16.Name = "tsZoom16"
        Me.tsZoom16.Size = New System.Drawing.Size(21, 19)
        Me.tsZoom16.Tag = "16"
        Me.tsZoom16.Text = "16"
        Me.tsZoom16.ToolTipText = "Zoom 16"
        '
        'tsZoom15
        '
        Me.tsZoom15.BackColor = System.Drawing.Color.RoyalBlue
        Me.tsZoom15.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsZoom15.ForeColor = System.Drawing.Color.White
        Me.tsZoom15.Image = CType(resources.GetObject("tsZoom15.Image"), System.Drawing.Image)
        Me.tsZoom15.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsZoom15.Name = "tsZoom15"
        Me.tsZoom15.Size = New System.Drawing.Size(21, 19)
        Me.tsZoom15.Tag = "15"
        Me.tsZoom15.Text = "15"
        Me.tsZoom15.ToolTipText = "Zoom 15"
        '
        'tsZoom14
        '
        Me.tsZoom14.BackColor = System.Drawing.Color.RoyalBlue
        Me.tsZoom14.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsZoom14.ForeColor = System.Drawing.Color.White
        Me.tsZoom14.Image = CType(resources.GetObject("tsZoom14.Image"), System.Drawing.Image)
        Me.tsZoom14.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsZoom14.Name = "tsZoom14"
        Me.tsZoom14.Size = New System.Drawing.Size(21, 19)
        Me.tsZoom14.Text = "14"
        Me.tsZoom14.ToolTipText = "Zoom 14"
        '
        'tsZoom13
        '
        Me.tsZoom13.BackColor = System.Drawing.Color.RoyalBlue
        Me.tsZoom13.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsZoom13.ForeColor = System.Drawing.Color.White
        Me.tsZoom13.Image = CType(resources.GetObject("tsZoom13.Image"), System.Drawing.Image)
        Me.tsZoom13.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsZoom13.Name = "tsZoom13"
        Me.tsZoom13.Size = New System.Drawing.Size(21, 19)
        Me.tsZoom13.Text = "13"
        Me.tsZoom13.ToolTipText = "Zoom 13"
        '
        'tsZoom12
        '
        Me.tsZoom12.BackColor = System.Drawing.Color.RoyalBlue
        Me.tsZoom12.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsZoom12.ForeColor = System.Drawing.Color.White
        Me.tsZoom12.Image = CType(resources.GetObject("tsZoom12.Image"), System.Drawing.Image)
        Me.tsZoom12.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsZoom12.Name = "tsZoom12"
        Me.tsZoom12.Size = New System.Drawing.Size(21, 19)
        Me.tsZoom12.Text = "12"
        Me.tsZoom12.ToolTipText = "Zoom 12"
        '
        'tsZoom11
        '
        Me.tsZoom11.BackColor = System.Drawing.Color.RoyalBlue
        Me.tsZoom11.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsZoom11.ForeColor = System.Drawing.Color.White
        Me.tsZoom11.Image = CType(resources.GetObject("tsZoom11.Image"), System.Drawing.Image)
        Me.tsZoom11.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsZoom11.Name = "tsZoom11"
        Me.tsZoom11.Size = New System.Drawing.Size(21, 19)
        Me.tsZoom11.Text = "11"
        Me.tsZoom11.ToolTipText = "Zoom 11"
        '
        'tsZoom10
        '
        Me.tsZoom10.BackColor = System.Drawing.Color.RoyalBlue
        Me.tsZoom10.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsZoom10.ForeColor = System.Drawing.Color.White
        Me.tsZoom10.Image = CType(resources.GetObject("tsZoom10.Image"), System.Drawing.Image)
        Me.tsZoom10.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsZoom10.Name = "tsZoom10"
        Me.tsZoom10.Size = New System.Drawing.Size(21, 19)
        Me.tsZoom10.Text = "10"
        Me.tsZoom10.ToolTipText = "Zoom 10"
        '
        'tsZoom9
        '
        Me.tsZoom9.BackColor = System.Drawing.Color.RoyalBlue
        Me.tsZoom9.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsZoom9.ForeColor = System.Drawing.Color.White
        Me.tsZoom9.Image = CType(resources.GetObject("tsZoom9.Image"), System.Drawing.Image)
        Me.tsZoom9.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsZoom9.Name = "tsZoom9"
        Me.tsZoom9.Size = New System.Drawing.Size(21, 19)
        Me.tsZoom9.Text = "9"
        Me.tsZoom9.ToolTipText = "Zoom 9"
        '
        'tsZoom8
        '
        Me.tsZoom8.BackColor = System.Drawing.Color.RoyalBlue
        Me.tsZoom8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsZoom8.ForeColor = System.Drawing.Color.White
        Me.tsZoom8.Image = CType(resources.GetObject("tsZoom8.Image"), System.Drawing.Image)
        Me.tsZoom8.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsZoom8.Name = "tsZoom8"
        Me.tsZoom8.Size = New System.Drawing.Size(21, 19)
        Me.tsZoom8.Text = "8"
        Me.tsZoom8.ToolTipText = "Zoom 8"
        '
        'tsZoom7
        '
        Me.tsZoom7.BackColor = System.Drawing.Color.RoyalBlue
        Me.tsZoom7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsZoom7.ForeColor = System.Drawing.Color.White
        Me.tsZoom7.Image = CType(resources.GetObject("tsZoom7.Image"), System.Drawing.Image)
        Me.tsZoom7.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsZoom7.Name = "tsZoom7"
        Me.tsZoom7.Size = New System.Drawing.Size(21, 19)
        Me.tsZoom7.Text = "7"
        Me.tsZoom7.ToolTipText = "Zoom 7"
        '
        'tsZoom6
        '
        Me.tsZoom6.BackColor = System.Drawing.Color.RoyalBlue
        Me.tsZoom6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsZoom6.ForeColor = System.Drawing.Color.White
        Me.tsZoom6.Image = CType(resources.GetObject("tsZoom6.Image"), System.Drawing.Image)
        Me.tsZoom6.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsZoom6.Name = "tsZoom6"
        Me.tsZoom6.Size = New System.Drawing.Size(21, 19)
        Me.tsZoom6.Text = "6"
        Me.tsZoom6.ToolTipText = "Zoom 6"
        '
        'tsZoom5
        '
        Me.tsZoom5.BackColor = System.Drawing.Color.RoyalBlue
        Me.tsZoom5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsZoom5.ForeColor = System.Drawing.Color.White
        Me.tsZoom5.Image = CType(resources.GetObject("tsZoom5.Image"), System.Drawing.Image)
        Me.tsZoom5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsZoom5.Name = "tsZoom5"
        Me.tsZoom5.Size = New System.Drawing.Size(21, 19)
        Me.tsZoom5.Tag = "5"
        Me.tsZoom5.Text = "5"
        Me.tsZoom5.ToolTipText = "Zoom 5"
        '
        'tsZoom4
        '
        Me.tsZoom4.BackColor = System.Drawing.Color.RoyalBlue
        Me.tsZoom4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsZoom4.ForeColor = System.Drawing.Color.White
        Me.tsZoom4.Image = CType(resources.GetObject("tsZoom4.Image"), System.Drawing.Image)
        Me.tsZoom4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsZoom4.Name = "tsZoom4"
        Me.tsZoom4.Size = New System.Drawing.Size(21, 19)
        Me.tsZoom4.Tag = "4"
        Me.tsZoom4.Text = "4"
        Me.tsZoom4.ToolTipText = "Zoom 4"
        '
        'tsZoom3
        '
        Me.tsZoom3.BackColor = System.Drawing.Color.RoyalBlue
        Me.tsZoom3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsZoom3.ForeColor = System.Drawing.Color.White
        Me.tsZoom3.Image = CType(resources.GetObject("tsZoom3.Image"), System.Drawing.Image)
        Me.tsZoom3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsZoom3.Name = "tsZoom3"
        Me.tsZoom3.Size = New System.Drawing.Size(21, 19)
        Me.tsZoom3.Tag = "3"
        Me.tsZoom3.Text = "3"
        Me.tsZoom3.ToolTipText = "Zoom 3"
        '
        'tsZoom2
        '
        Me.tsZoom2.BackColor = System.Drawing.Color.RoyalBlue
        Me.tsZoom2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsZoom2.ForeColor = System.Drawing.Color.White
        Me.tsZoom2.Image = CType(resources.GetObject("tsZoom2.Image"), System.Drawing.Image)
        Me.tsZoom2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsZoom2.Name = "tsZoom2"
        Me.tsZoom2.Size = New System.Drawing.Size(21, 19)
        Me.tsZoom2.Tag = "2"
        Me.tsZoom2.Text = "2"
        Me.tsZoom2.ToolTipText = "Zoom 2"
        '
        'tsZoom1
        '
        Me.tsZoom1.BackColor = System.Drawing.Color.RoyalBlue
        Me.tsZoom1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsZoom1.ForeColor = System.Drawing.Color.White
        Me.tsZoom1.Image = CType(resources.GetObject("tsZoom1.Image"), System.Drawing.Image)
        Me.tsZoom1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsZoom1.Name = "tsZoom1"
        Me.tsZoom1.Size = New System.Drawing.Size(21, 19)
        Me.tsZoom1.Tag = "1"
        Me.tsZoom1.Text = "1"
        Me.tsZoom1.ToolTipText = "Zoom 1"
        '
        'tsZoomMenos
        '
        Me.tsZoomMenos.BackColor = System.Drawing.SystemColors.Control
        Me.tsZoomMenos.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsZoomMenos.ForeColor = System.Drawing.Color.White
        Me.tsZoomMenos.Image = CType(resources.GetObject("tsZoomMenos.Image"), System.Drawing.Image)
        Me.tsZoomMenos.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsZoomMenos.Name = "tsZoomMenos"
        Me.tsZoomMenos.Size = New System.Drawing.Size(21, 20)
        Me.tsZoomMenos.Tag = "-"
        Me.tsZoomMenos.Text = "-"
        Me.tsZoomMenos.ToolTipText = "Zoom -"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton2.Enabled = False
        Me.ToolStripButton2.ForeColor = System.Drawing.SystemColors.ControlLight
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(21, 19)
        Me.ToolStripButton2.Text = " "
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TS_ProgressBar1, Me.TS_LBL_ZOOM, Me.ToolStripProgressBar2, Me.TS_LBL_ACTIVEPROD, Me.ToolStripProgressBar3, Me.TS_LATLON_TXT, Me.TS_Dist_Lbl, Me.TS_SCALE_On_Off, Me.TS_TXT_ACTIVE_CASE})
        Me.StatusStrip1.Location = New System.Drawing.Point(24, 583)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1059, 26)
        Me.StatusStrip1.TabIndex = 103
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'TS_ProgressBar1
        '
        Me.TS_ProgressBar1.Name = "TS_ProgressBar1"
        Me.TS_ProgressBar1.Size = New System.Drawing.Size(100, 20)
        '
        'TS_LBL_ZOOM
        '
        Me.TS_LBL_ZOOM.Name = "TS_LBL_ZOOM"
        Me.TS_LBL_ZOOM.Size = New System.Drawing.Size(121, 21)
        Me.TS_LBL_ZOOM.Text = "ToolStripStatusLabel1"
        '
        'ToolStripProgressBar2
        '
        Me.ToolStripProgressBar2.Name = "ToolStripProgressBar2"
        Me.ToolStripProgressBar2.Size = New System.Drawing.Size(100, 20)
        '
        'TS_LBL_ACTIVEPROD
        '
        Me.TS_LBL_ACTIVEPROD.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TS_LBL_ACTIVEPROD.Image = CType(resources.GetObject("TS_LBL_ACTIVEPROD.Image"), System.Drawing.Image)
        Me.TS_LBL_ACTIVEPROD.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TS_LBL_ACTIVEPROD.Name = "TS_LBL_ACTIVEPROD"
        Me.TS_LBL_ACTIVEPROD.Size = New System.Drawing.Size(98, 24)
        Me.TS_LBL_ACTIVEPROD.Text = "Active Product"
        '
        'ToolStripProgressBar3
        '
        Me.ToolStripProgressBar3.Name = "ToolStripProgressBar3"
        Me.ToolStripProgressBar3.Size = New System.Drawing.Size(100, 20)
        '
        'TS_LATLON_TXT
        '
        Me.TS_LATLON_TXT.Name = "TS_LATLON_TXT"
        Me.TS_LATLON_TXT.Size = New System.Drawing.Size(121, 21)
        Me.TS_LATLON_TXT.Text = "ToolStripStatusLabel1"
        '
        'TS_Dist_Lbl
        '
        Me.TS_Dist_Lbl.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.TS_Dist_Lbl.Name = "TS_Dist_Lbl"
        Me.TS_Dist_Lbl.Size = New System.Drawing.Size(0, 21)
        '
        'TS_SCALE_On_Off
        '
        Me.TS_SCALE_On_Off.BackgroundImage = My.Resources.Resources.Scale
        Me.TS_SCALE_On_Off.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TS_SCALE_On_Off.Image = My.Resources.Resources.Scale1
        Me.TS_SCALE_On_Off.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TS_SCALE_On_Off.Margin = New System.Windows.Forms.Padding(0, 4, 0, 2)
        Me.TS_SCALE_On_Off.Name = "TS_SCALE_On_Off"
        Me.TS_SCALE_On_Off.Size = New System.Drawing.Size(23, 20)
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MarketToolStripMenuItem, Me.TradeAreaToolStripMenuItem, Me.QueryToolStripMenuItem, Me.TacticsToolStripMenuItem, Me.WindowToolStripMenuItem, Me.SupportToolStripMenuItem, Me.lblMapType, Me.cboMapType, Me.tsmPricing, Me.ReLoadToolStripMenuItem, Me.ClearToolStripMenuItem, Me.txbDORVANEX})
        Me.MenuStrip1.Location = New System.Drawing.Point(24, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Padding = New System.Windows.Forms.Padding(5, 2, 0, 2)
        Me.MenuStrip1.Size = New System.Drawing.Size(1059, 27)
        Me.MenuStrip1.TabIndex = 104
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'MarketToolStripMenuItem
        '
        Me.MarketToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SettingsToolStripMenuItem1, Me.ExitToolStripMenuItem})
        Me.MarketToolStripMenuItem.Name = "MarketToolStripMenuItem"
        Me.MarketToolStripMenuItem.Size = New System.Drawing.Size(56, 23)
        Me.MarketToolStripMenuItem.Text = "Market"
        '
        'SettingsToolStripMenuItem1
        '
        Me.SettingsToolStripMenuItem1.Name = "SettingsToolStripMenuItem1"
        Me.SettingsToolStripMenuItem1.Size = New System.Drawing.Size(116, 22)
        Me.SettingsToolStripMenuItem1.Text = "Settings"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'TradeAreaToolStripMenuItem
        '
        Me.TradeAreaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SettingsToolStripMenuItem, Me.LoadAreasToolStripMenuItem, Me.LayersToolStripMenuItem, Me.TravelDistanceToolStripMenuItem, Me.ImageOverlayToolStripMenuItem})
        Me.TradeAreaToolStripMenuItem.Name = "TradeAreaToolStripMenuItem"
        Me.TradeAreaToolStripMenuItem.Size = New System.Drawing.Size(76, 23)
        Me.TradeAreaToolStripMenuItem.Text = "Trade Area"
        '
        'SettingsToolStripMenuItem
        '
        Me.SettingsToolStripMenuItem.Name = "SettingsToolStripMenuItem"
        Me.SettingsToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.SettingsToolStripMenuItem.Text = "Settings"
        '
        'LoadAreasToolStripMenuItem
        '
        Me.LoadAreasToolStripMenuItem.Name = "LoadAreasToolStripMenuItem"
        Me.LoadAreasToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.LoadAreasToolStripMenuItem.Text = "Load Areas"
        '
        'LayersToolStripMenuItem
        '
        Me.LayersToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LoadKMLToolStripMenuItem})
        Me.LayersToolStripMenuItem.Name = "LayersToolStripMenuItem"
        Me.LayersToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.LayersToolStripMenuItem.Text = "Layers"
        '
        'LoadKMLToolStripMenuItem
        '
        Me.LoadKMLToolStripMenuItem.Name = "LoadKMLToolStripMenuItem"
        Me.LoadKMLToolStripMenuItem.Size = New System.Drawing.Size(127, 22)
        Me.LoadKMLToolStripMenuItem.Text = "Load KML"
        '
        'TravelDistanceToolStripMenuItem
        '
        Me.TravelDistanceToolStripMenuItem.Name = "TravelDistanceToolStripMenuItem"
        Me.TravelDistanceToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.TravelDistanceToolStripMenuItem.Text = "Travel Distance"
        '
        'ImageOverlayToolStripMenuItem
        '
        Me.ImageOverlayToolStripMenuItem.Name = "ImageOverlayToolStripMenuItem"
        Me.ImageOverlayToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.ImageOverlayToolStripMenuItem.Text = "Image Overlay"
        '
        'QueryToolStripMenuItem
        '
        Me.QueryToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GeneratorToolStripMenuItem, Me.QCEngineToolStripMenuItem})
        Me.QueryToolStripMenuItem.Name = "QueryToolStripMenuItem"
        Me.QueryToolStripMenuItem.Size = New System.Drawing.Size(51, 23)
        Me.QueryToolStripMenuItem.Text = "Query"
        '
        'GeneratorToolStripMenuItem
        '
        Me.GeneratorToolStripMenuItem.Name = "GeneratorToolStripMenuItem"
        Me.GeneratorToolStripMenuItem.Size = New System.Drawing.Size(130, 22)
        Me.GeneratorToolStripMenuItem.Text = "Generator"
        '
        'QCEngineToolStripMenuItem
        '
        Me.QCEngineToolStripMenuItem.Name = "QCEngineToolStripMenuItem"
        Me.QCEngineToolStripMenuItem.Size = New System.Drawing.Size(130, 22)
        Me.QCEngineToolStripMenuItem.Text = "QC Engine"
        '
        'TacticsToolStripMenuItem
        '
        Me.TacticsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ProcessToolStripMenuItem})
        Me.TacticsToolStripMenuItem.Name = "TacticsToolStripMenuItem"
        Me.TacticsToolStripMenuItem.Size = New System.Drawing.Size(56, 23)
        Me.TacticsToolStripMenuItem.Text = "Tactics"
        '
        'ProcessToolStripMenuItem
        '
        Me.ProcessToolStripMenuItem.Name = "ProcessToolStripMenuItem"
        Me.ProcessToolStripMenuItem.Size = New System.Drawing.Size(114, 22)
        Me.ProcessToolStripMenuItem.Text = "Process"
        '
        'WindowToolStripMenuItem
        '
        Me.WindowToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpToolStripMenuItem, Me.AboutToolStripMenuItem, Me.WindowToClipboardToolStripMenuItem, Me.DrawStaticMapToolStripMenuItem, Me.SaveWindowToClicpboardToolStripMenuItem})
        Me.WindowToolStripMenuItem.Name = "WindowToolStripMenuItem"
        Me.WindowToolStripMenuItem.Size = New System.Drawing.Size(63, 23)
        Me.WindowToolStripMenuItem.Text = "Window"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'WindowToClipboardToolStripMenuItem
        '
        Me.WindowToClipboardToolStripMenuItem.Name = "WindowToClipboardToolStripMenuItem"
        Me.WindowToClipboardToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.WindowToClipboardToolStripMenuItem.Text = "Window to clipboard"
        '
        'DrawStaticMapToolStripMenuItem
        '
        Me.DrawStaticMapToolStripMenuItem.Name = "DrawStaticMapToolStripMenuItem"
        Me.DrawStaticMapToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.DrawStaticMapToolStripMenuItem.Text = "Draw Static Map"
        '
        'SaveWindowToClicpboardToolStripMenuItem
        '
        Me.SaveWindowToClicpboardToolStripMenuItem.Name = "SaveWindowToClicpboardToolStripMenuItem"
        Me.SaveWindowToClicpboardToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.SaveWindowToClicpboardToolStripMenuItem.Text = "Save Window"
        '
        'SupportToolStripMenuItem
        '
        Me.SupportToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TranslationsToolStripMenuItem, Me.GenerateExcelTMsToolStripMenuItem, Me.FindAddressToolStripMenuItem, Me.PicturesByQueryToolStripMenuItem, Me.OpenStreetViewToolStripMenuItem, Me.RoutingToolStripMenuItem, Me.TrafficThemeToolStripMenuItem, Me.ExportDataToExcelToolStripMenuItem})
        Me.SupportToolStripMenuItem.Name = "SupportToolStripMenuItem"
        Me.SupportToolStripMenuItem.Size = New System.Drawing.Size(61, 23)
        Me.SupportToolStripMenuItem.Text = "Support"
        '
        'TranslationsToolStripMenuItem
        '
        Me.TranslationsToolStripMenuItem.Name = "TranslationsToolStripMenuItem"
        Me.TranslationsToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.TranslationsToolStripMenuItem.Text = "Translations"
        '
        'GenerateExcelTMsToolStripMenuItem
        '
        Me.GenerateExcelTMsToolStripMenuItem.Name = "GenerateExcelTMsToolStripMenuItem"
        Me.GenerateExcelTMsToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.GenerateExcelTMsToolStripMenuItem.Text = "Generate Excel TM's"
        '
        'FindAddressToolStripMenuItem
        '
        Me.FindAddressToolStripMenuItem.Name = "FindAddressToolStripMenuItem"
        Me.FindAddressToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.FindAddressToolStripMenuItem.Text = "Find Address"
        '
        'PicturesByQueryToolStripMenuItem
        '
        Me.PicturesByQueryToolStripMenuItem.Name = "PicturesByQueryToolStripMenuItem"
        Me.PicturesByQueryToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.PicturesByQueryToolStripMenuItem.Text = "Pictures by Query"
        '
        'OpenStreetViewToolStripMenuItem
        '
        Me.OpenStreetViewToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StreetViewDORVANEX, Me.StreetViewGoogle})
        Me.OpenStreetViewToolStripMenuItem.Name = "OpenStreetViewToolStripMenuItem"
        Me.OpenStreetViewToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.OpenStreetViewToolStripMenuItem.Text = "Street View"
        '
        'StreetViewDORVANEX
        '
        Me.StreetViewDORVANEX.Name = "StreetViewDORVANEX"
        Me.StreetViewDORVANEX.Size = New System.Drawing.Size(120, 22)
        Me.StreetViewDORVANEX.Text = "DORVANEX"
        '
        'StreetViewGoogle
        '
        Me.StreetViewGoogle.Name = "StreetViewGoogle"
        Me.StreetViewGoogle.Size = New System.Drawing.Size(120, 22)
        Me.StreetViewGoogle.Text = "GOOGLE"
        '
        'RoutingToolStripMenuItem
        '
        Me.RoutingToolStripMenuItem.Name = "RoutingToolStripMenuItem"
        Me.RoutingToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.RoutingToolStripMenuItem.Text = "Routing"
        '
        'TrafficThemeToolStripMenuItem
        '
        Me.TrafficThemeToolStripMenuItem.Name = "TrafficThemeToolStripMenuItem"
        Me.TrafficThemeToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.TrafficThemeToolStripMenuItem.Text = "Traffic Theme"
        '
        'ExportDataToExcelToolStripMenuItem
        '
        Me.ExportDataToExcelToolStripMenuItem.Name = "ExportDataToExcelToolStripMenuItem"
        Me.ExportDataToExcelToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.ExportDataToExcelToolStripMenuItem.Text = "Export Data to Excel"
        '
        'lblMapType
        '
        Me.lblMapType.BackColor = System.Drawing.Color.LightGray
        Me.lblMapType.Name = "lblMapType"
        Me.lblMapType.Size = New System.Drawing.Size(60, 23)
        Me.lblMapType.Text = "Map Type: "
        '
        'cboMapType
        '
        Me.cboMapType.AutoSize = False
        Me.cboMapType.BackColor = System.Drawing.Color.LightGray
        Me.cboMapType.Name = "cboMapType"
        Me.cboMapType.Size = New System.Drawing.Size(170, 23)
        '
        'tsmPricing
        '
        Me.tsmPricing.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PriceLogoChartToolStripMenuItem, Me.ZonePricesToolStripMenuItem, Me.KCSeToolStripMenuItem, Me.LoadEditToolStripMenuItem, Me.ToolStripMenuItem1, Me.ThematicMapToolStripMenuItem, Me.ReportePreciosBencinaToolStripMenuItem})
        Me.tsmPricing.Name = "tsmPricing"
        Me.tsmPricing.Size = New System.Drawing.Size(80, 23)
        Me.tsmPricing.Text = "Price Zones"
        '
        'PriceLogoChartToolStripMenuItem
        '
        Me.PriceLogoChartToolStripMenuItem.Name = "PriceLogoChartToolStripMenuItem"
        Me.PriceLogoChartToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.PriceLogoChartToolStripMenuItem.Text = "Price Logo Chart"
        '
        'ZonePricesToolStripMenuItem
        '
        Me.ZonePricesToolStripMenuItem.Name = "ZonePricesToolStripMenuItem"
        Me.ZonePricesToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.ZonePricesToolStripMenuItem.Text = "Zone Prices"
        '
        'KCSeToolStripMenuItem
        '
        Me.KCSeToolStripMenuItem.Name = "KCSeToolStripMenuItem"
        Me.KCSeToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.KCSeToolStripMenuItem.Text = "KC Seleccionable"
        '
        'LoadEditToolStripMenuItem
        '
        Me.LoadEditToolStripMenuItem.Name = "LoadEditToolStripMenuItem"
        Me.LoadEditToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.LoadEditToolStripMenuItem.Text = "Load/Edit"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(201, 22)
        '
        'ThematicMapToolStripMenuItem
        '
        Me.ThematicMapToolStripMenuItem.Name = "ThematicMapToolStripMenuItem"
        Me.ThematicMapToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.ThematicMapToolStripMenuItem.Text = "Thematic Map"
        '
        'ReportePreciosBencinaToolStripMenuItem
        '
        Me.ReportePreciosBencinaToolStripMenuItem.Name = "ReportePreciosBencinaToolStripMenuItem"
        Me.ReportePreciosBencinaToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.ReportePreciosBencinaToolStripMenuItem.Text = "Reporte Precios Bencina"
        '
        'ReLoadToolStripMenuItem
        '
        Me.ReLoadToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OutletsToolStripMenuItem, Me.TrafficToolStripMenuItem, Me.DemographicsToolStripMenuItem})
        Me.ReLoadToolStripMenuItem.Name = "ReLoadToolStripMenuItem"
        Me.ReLoadToolStripMenuItem.Size = New System.Drawing.Size(63, 23)
        Me.ReLoadToolStripMenuItem.Text = "Re-Load"
        '
        'OutletsToolStripMenuItem
        '
        Me.OutletsToolStripMenuItem.Name = "OutletsToolStripMenuItem"
        Me.OutletsToolStripMenuItem.Size = New System.Drawing.Size(151, 22)
        Me.OutletsToolStripMenuItem.Text = "Outlets"
        '
        'TrafficToolStripMenuItem
        '
        Me.TrafficToolStripMenuItem.Name = "TrafficToolStripMenuItem"
        Me.TrafficToolStripMenuItem.Size = New System.Drawing.Size(151, 22)
        Me.TrafficToolStripMenuItem.Text = "Traffic"
        '
        'DemographicsToolStripMenuItem
        '
        Me.DemographicsToolStripMenuItem.Name = "DemographicsToolStripMenuItem"
        Me.DemographicsToolStripMenuItem.Size = New System.Drawing.Size(151, 22)
        Me.DemographicsToolStripMenuItem.Text = "Demographics"
        '
        'ClearToolStripMenuItem
        '
        Me.ClearToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MarketsToolStripMenuItem, Me.PolygonsToolStripMenuItem, Me.CirclesToolStripMenuItem, Me.DistanceToolStripMenuItem, Me.KMLToolStripMenuItem})
        Me.ClearToolStripMenuItem.Name = "ClearToolStripMenuItem"
        Me.ClearToolStripMenuItem.Size = New System.Drawing.Size(46, 23)
        Me.ClearToolStripMenuItem.Text = "Clear"
        '
        'MarketsToolStripMenuItem
        '
        Me.MarketsToolStripMenuItem.Name = "MarketsToolStripMenuItem"
        Me.MarketsToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.MarketsToolStripMenuItem.Text = "Markers"
        '
        'PolygonsToolStripMenuItem
        '
        Me.PolygonsToolStripMenuItem.Name = "PolygonsToolStripMenuItem"
        Me.PolygonsToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.PolygonsToolStripMenuItem.Text = "Polygons"
        '
        'CirclesToolStripMenuItem
        '
        Me.CirclesToolStripMenuItem.Name = "CirclesToolStripMenuItem"
        Me.CirclesToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.CirclesToolStripMenuItem.Text = "Circles"
        '
        'DistanceToolStripMenuItem
        '
        Me.DistanceToolStripMenuItem.Name = "DistanceToolStripMenuItem"
        Me.DistanceToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.DistanceToolStripMenuItem.Text = "Distance"
        '
        'KMLToolStripMenuItem
        '
        Me.KMLToolStripMenuItem.Name = "KMLToolStripMenuItem"
        Me.KMLToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.KMLToolStripMenuItem.Text = "KML"
        '
        'txbDORVANEX
        '
        Me.txbDORVANEX.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LoadPOIToolStripMenuItem, Me.GPSDrivingToolStripMenuItem, Me.tsmcallMemoryTest, Me.SynchDatabaseToolStripMenuItem, Me.ResearchDevelopToolStripMenuItem, Me.ProductionToolStripMenuItem, Me.DouglasPeuckerLineApproximationAlgorithmToolStripMenuItem, Me.CreateKMLToolStripMenuItem, Me.CreateCustomKMLToolStripMenuItem, Me.InsertIntoAreasDFromPolygonToolStripMenuItem, Me.SearchLatLatFromAddressToolStripMenuItem})
        Me.txbDORVANEX.Name = "txbDORVANEX"
        Me.txbDORVANEX.Size = New System.Drawing.Size(42, 23)
        Me.txbDORVANEX.Text = "DORVANEX"
        '
        'LoadPOIToolStripMenuItem
        '
        Me.LoadPOIToolStripMenuItem.Name = "LoadPOIToolStripMenuItem"
        Me.LoadPOIToolStripMenuItem.Size = New System.Drawing.Size(328, 22)
        Me.LoadPOIToolStripMenuItem.Text = "Load_POI"
        '
        'GPSDrivingToolStripMenuItem
        '
        Me.GPSDrivingToolStripMenuItem.Name = "GPSDrivingToolStripMenuItem"
        Me.GPSDrivingToolStripMenuItem.Size = New System.Drawing.Size(328, 22)
        Me.GPSDrivingToolStripMenuItem.Text = "GPS Driving"
        '
        'tsmcallMemoryTest
        '
        Me.tsmcallMemoryTest.Name = "tsmcallMemoryTest"
        Me.tsmcallMemoryTest.Size = New System.Drawing.Size(328, 22)
        Me.tsmcallMemoryTest.Text = "Memory Test"
        '
        'SynchDatabaseToolStripMenuItem
        '
        Me.SynchDatabaseToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.WebToolStripMenuItem, Me.LocalonlineToolStripMenuItem})
        Me.SynchDatabaseToolStripMenuItem.Name = "SynchDatabaseToolStripMenuItem"
        Me.SynchDatabaseToolStripMenuItem.Size = New System.Drawing.Size(328, 22)
        Me.SynchDatabaseToolStripMenuItem.Text = "Sync Database"
        '
        'WebToolStripMenuItem
        '
        Me.WebToolStripMenuItem.Name = "WebToolStripMenuItem"
        Me.WebToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.WebToolStripMenuItem.Text = "Online->local"
        '
        'LocalonlineToolStripMenuItem
        '
        Me.LocalonlineToolStripMenuItem.Name = "LocalonlineToolStripMenuItem"
        Me.LocalonlineToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.LocalonlineToolStripMenuItem.Text = "Local->online"
        '
        'ResearchDevelopToolStripMenuItem
        '
        Me.ResearchDevelopToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MapinfoToolStripMenuItem1, Me.CovexHullToolStripMenuItem, Me.TooltipTestToolStripMenuItem1, Me.ImageControlToolStripMenuItem1, Me.BigMapMakerToolStripMenuItem1, Me.ShapeFilesToolStripMenuItem1})
        Me.ResearchDevelopToolStripMenuItem.Name = "ResearchDevelopToolStripMenuItem"
        Me.ResearchDevelopToolStripMenuItem.Size = New System.Drawing.Size(328, 22)
        Me.ResearchDevelopToolStripMenuItem.Text = "Research & Develop"
        '
        'MapinfoToolStripMenuItem1
        '
        Me.MapinfoToolStripMenuItem1.Name = "MapinfoToolStripMenuItem1"
        Me.MapinfoToolStripMenuItem1.Size = New System.Drawing.Size(154, 22)
        Me.MapinfoToolStripMenuItem1.Text = "Mapinfo"
        '
        'CovexHullToolStripMenuItem
        '
        Me.CovexHullToolStripMenuItem.Name = "CovexHullToolStripMenuItem"
        Me.CovexHullToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.CovexHullToolStripMenuItem.Text = "Covex Hull"
        '
        'TooltipTestToolStripMenuItem1
        '
        Me.TooltipTestToolStripMenuItem1.Name = "TooltipTestToolStripMenuItem1"
        Me.TooltipTestToolStripMenuItem1.Size = New System.Drawing.Size(154, 22)
        Me.TooltipTestToolStripMenuItem1.Text = "Tooltip Test"
        '
        'ImageControlToolStripMenuItem1
        '
        Me.ImageControlToolStripMenuItem1.Name = "ImageControlToolStripMenuItem1"
        Me.ImageControlToolStripMenuItem1.Size = New System.Drawing.Size(154, 22)
        Me.ImageControlToolStripMenuItem1.Text = "Image Control"
        '
        'BigMapMakerToolStripMenuItem1
        '
        Me.BigMapMakerToolStripMenuItem1.Name = "BigMapMakerToolStripMenuItem1"
        Me.BigMapMakerToolStripMenuItem1.Size = New System.Drawing.Size(154, 22)
        Me.BigMapMakerToolStripMenuItem1.Text = "Big Map Maker"
        '
        'ShapeFilesToolStripMenuItem1
        '
        Me.ShapeFilesToolStripMenuItem1.Name = "ShapeFilesToolStripMenuItem1"
        Me.ShapeFilesToolStripMenuItem1.Size = New System.Drawing.Size(154, 22)
        Me.ShapeFilesToolStripMenuItem1.Text = "Shape Files"
        '
        'ProductionToolStripMenuItem
        '
        Me.ProductionToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CheckMissingItemsToolStripMenuItem, Me.SavePolygonFromKMLToolStripMenuItem, Me.CheckMarketErrorsToolStripMenuItem})
        Me.ProductionToolStripMenuItem.Name = "ProductionToolStripMenuItem"
        Me.ProductionToolStripMenuItem.Size = New System.Drawing.Size(328, 22)
        Me.ProductionToolStripMenuItem.Text = "Production"
        '
        'CheckMissingItemsToolStripMenuItem
        '
        Me.CheckMissingItemsToolStripMenuItem.Name = "CheckMissingItemsToolStripMenuItem"
        Me.CheckMissingItemsToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.CheckMissingItemsToolStripMenuItem.Text = "Check missing items"
        '
        'SavePolygonFromKMLToolStripMenuItem
        '
        Me.SavePolygonFromKMLToolStripMenuItem.Name = "SavePolygonFromKMLToolStripMenuItem"
        Me.SavePolygonFromKMLToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.SavePolygonFromKMLToolStripMenuItem.Text = "Save Polygon from KML"
        '
        'CheckMarketErrorsToolStripMenuItem
        '
        Me.CheckMarketErrorsToolStripMenuItem.Name = "CheckMarketErrorsToolStripMenuItem"
        Me.CheckMarketErrorsToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.CheckMarketErrorsToolStripMenuItem.Text = "Market QC"
        '
        'DouglasPeuckerLineApproximationAlgorithmToolStripMenuItem
        '
        Me.DouglasPeuckerLineApproximationAlgorithmToolStripMenuItem.Name = "DouglasPeuckerLineApproximationAlgorithmToolStripMenuItem"
        Me.DouglasPeuckerLineApproximationAlgorithmToolStripMenuItem.Size = New System.Drawing.Size(328, 22)
        Me.DouglasPeuckerLineApproximationAlgorithmToolStripMenuItem.Text = "Douglas-Peucker Line Approximation Algorithm"
        '
        'CreateKMLToolStripMenuItem
        '
        Me.CreateKMLToolStripMenuItem.Name = "CreateKMLToolStripMenuItem"
        Me.CreateKMLToolStripMenuItem.Size = New System.Drawing.Size(328, 22)
        Me.CreateKMLToolStripMenuItem.Text = "Create KML Missing Info"
        '
        'CreateCustomKMLToolStripMenuItem
        '
        Me.CreateCustomKMLToolStripMenuItem.Name = "CreateCustomKMLToolStripMenuItem"
        Me.CreateCustomKMLToolStripMenuItem.Size = New System.Drawing.Size(328, 22)
        Me.CreateCustomKMLToolStripMenuItem.Text = "Create Custom KML"
        '
        'InsertIntoAreasDFromPolygonToolStripMenuItem
        '
        Me.InsertIntoAreasDFromPolygonToolStripMenuItem.Name = "InsertIntoAreasDFromPolygonToolStripMenuItem"
        Me.InsertIntoAreasDFromPolygonToolStripMenuItem.Size = New System.Drawing.Size(328, 22)
        Me.InsertIntoAreasDFromPolygonToolStripMenuItem.Text = "Insert into Areas_D from polygon"
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'DORVANEXMap
        '
        Me.DORVANEXMap.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DORVANEXMap.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.DORVANEXMap.Bearing = 0!
        Me.DORVANEXMap.CanDragMap = True
        Me.DORVANEXMap.EmptyTileColor = System.Drawing.Color.Navy
        Me.DORVANEXMap.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DORVANEXMap.ForeColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.DORVANEXMap.GrayScaleMode = False
        Me.DORVANEXMap.HelperLineOption = GMap.NET.WindowsForms.HelperLineOptions.DontShow
        Me.DORVANEXMap.LevelsKeepInMemmory = 5
        Me.DORVANEXMap.Location = New System.Drawing.Point(26, 54)
        Me.DORVANEXMap.Margin = New System.Windows.Forms.Padding(2)
        Me.DORVANEXMap.MarkersEnabled = True
        Me.DORVANEXMap.MaxZoom = 18
        Me.DORVANEXMap.MinZoom = 2
        Me.DORVANEXMap.MouseWheelZoomType = GMap.NET.MouseWheelZoomType.MousePositionAndCenter
        Me.DORVANEXMap.Name = "DORVANEXMap"
        Me.DORVANEXMap.NegativeMode = False
        Me.DORVANEXMap.PolygonsEnabled = True
        Me.DORVANEXMap.RetryLoadTile = 0
        Me.DORVANEXMap.RoutesEnabled = True
        Me.DORVANEXMap.ScaleMode = GMap.NET.WindowsForms.ScaleModes.[Integer]
        Me.DORVANEXMap.SelectedAreaFillColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.DORVANEXMap.ShowTileGridLines = False
        Me.DORVANEXMap.Size = New System.Drawing.Size(1053, 527)
        Me.DORVANEXMap.TabIndex = 102
        Me.DORVANEXMap.Zoom = 5.0R
        '
        'ListBox1
        '
        Me.ListBox1.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.ListBox1.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ListBox1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(37, 52)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(162, 30)
        Me.ListBox1.TabIndex = 105
        Me.ListBox1.Visible = False
        '
        'SearchLatLatFromAddressToolStripMenuItem
        '
        Me.SearchLatLatFromAddressToolStripMenuItem.Name = "SearchLatLatFromAddressToolStripMenuItem"
        Me.SearchLatLatFromAddressToolStripMenuItem.Size = New System.Drawing.Size(328, 22)
        Me.SearchLatLatFromAddressToolStripMenuItem.Text = "Search lat lat from Address"
        '
        'frm_DORVANEXMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1083, 609)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.DORVANEXMap)
        Me.Controls.Add(Me.TS_ZoomContol)
        Me.Controls.Add(Me.ToolStripDORVANEXNavigationControls)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm_DORVANEXMain"
        Me.Text = "frm_BCGMAIN"
        Me.ToolStripDORVANEXNavigationControls.ResumeLayout(False)
        Me.ToolStripDORVANEXNavigationControls.PerformLayout()
        Me.TS_ZoomContol.ResumeLayout(False)
        Me.TS_ZoomContol.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
