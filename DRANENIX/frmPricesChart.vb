''' <summary>Price logo chart window; the main window only declares a field of this type.</summary>
Public Class frmPricesChart
    Inherits Form
End Class
