Partial Class frm_DORVANEXMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents CirclesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DistanceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TS_Dist_Lbl As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ListBox1 As ListBoxIcon
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents RoutingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReportePreciosBencinaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZonePricesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KCSeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LoadEditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PriceLogoChartToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ThematicMapToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TS_SCALE_On_Off As Syncfusion.Windows.Forms.Tools.StatusStripButton
    Friend WithEvents StreetViewDORVANEX As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StreetViewGoogle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DrawStaticMapToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WindowToClipboardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txbDORVANEX As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LoadPOIToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GPSDrivingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmcallMemoryTest As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SynchDatabaseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WebToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LocalonlineToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ResearchDevelopToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MapinfoToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CovexHullToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TooltipTestToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImageControlToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BigMapMakerToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShapeFilesToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProductionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckMissingItemsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SavePolygonFromKMLToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TravelDistanceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DouglasPeuckerLineApproximationAlgorithmToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KMLToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TrafficThemeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CreateKMLToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CreateCustomKMLToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckMarketErrorsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
