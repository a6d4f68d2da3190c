''' <summary>
''' Class holding only an empty parameterless constructor and no other members.
''' </summary>
Public Class clsVersiones
    Public Sub New()

    End Sub

End Class
