''' <summary>
''' Swaps in a default for database nulls and returns any other value unchanged.
''' </summary>
Public Module Nulls
    Public Function NZ(ByVal S, ByVal Def)
        If IsDBNull(S) Then
            NZ = Def
            Exit Function
        End If
        NZ = S
    End Function
End Module
