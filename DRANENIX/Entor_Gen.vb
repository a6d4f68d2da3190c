''' <summary>
''' Environment generator window opened from the JP store-attribute window (frmRO_JP,
''' ToolStripButton2); shown through its default instance.
''' </summary>
Public Class Entor_Gen
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "Environment"
        Me.ClientSize = New Size(400, 200)
    End Sub
End Class
