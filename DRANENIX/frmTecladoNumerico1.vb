''' <summary>
''' On-screen numeric keypad: digits, decimal point and minus; on OK the number is in _Observaciones.
''' </summary>
Public Class frmTecladoNumerico1
    Inherits frmTeclado

    Protected Overrides ReadOnly Property Keys As String()
        Get
            Return {"789", "456", "123", "0.-"}
        End Get
    End Property

    Public Sub New()
        MyBase.New()
        Me.Text = "Teclado numérico"
    End Sub
End Class
