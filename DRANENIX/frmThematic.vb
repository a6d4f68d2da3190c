''' <summary>Thematic price map window; the main window only declares a field of this type.</summary>
Public Class frmThematic
    Inherits Form
End Class
