Public Module Extension

    ''' <summary>Gives the first of the strings that is not empty, or an empty string.</summary>
    Public Function GetString(ParamArray values() As String) As String
        For Each value As String In values
            If Not String.IsNullOrEmpty(value) Then
                Return value
            End If
        Next
        Return String.Empty
    End Function

End Module
