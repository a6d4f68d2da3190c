''' <summary>
''' Stand-in for the product's licence check, whose key algorithm is not in the tree. It makes no key
''' and accepts none: IsGoodKey refuses every user and key, so an unregistered copy stays unregistered.
''' </summary>
Public Class License
    Public Function IsGoodKey(ByVal appName As String, ByVal user As String, ByVal key As String, ByVal mask As String, ByVal alphabet As String) As Boolean
        Return False
    End Function
End Class
