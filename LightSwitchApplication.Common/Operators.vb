Public Module Operators

#Region "Unordered String Matching"
    ''' <summary>Sorts each whitespace-deliminated word in the search query alphabetically, and determines if each word starts with each sorted word of the query.  Order of words in the query is irrelevant and only words in the query are considered.  If there are no words in the query, everything matches.</summary>
    <Microsoft.LightSwitch.Extensibility.Operator(DataType := "String", ImplicitOperator := True),
     System.Runtime.CompilerServices.Extension()>
    Public Function Contains(field As String, searchQuery As String) As Boolean

        ' Sort each whitespace-deliminated word in the query alphabetically.
        Dim words() As String = searchQuery.Split(New Char() {" "c, vbTab, vbLf}, StringSplitOptions.RemoveEmptyEntries)
        ' Sorting fixes the order in which query words claim field words, so "b a" and "a b"
        ' always give the same result; reversed, a longer word claims its field word before a
        ' word that prefixes it, so "fl flowers" matches "flowers flour".
        System.Array.Sort(words)
        System.Array.Reverse(words)

        ' Take each sorted word and iterate through the whitespace-deliminated words of the field.  For each word, determine if it starts with the current sorted query word.
        Dim remainingWords() As String = field.Split(New Char() {" "c, vbTab, vbLf}, StringSplitOptions.RemoveEmptyEntries)
        ' Each query word needs its own field word: "fl fl" fails against "flowers" but passes
        ' against "flowers flour".
        For Each wordQuery As String In words
            Dim foundQueryMatch As Boolean = False
            For i As Integer = 0 To remainingWords.Length - 1 Step 1
                ' RemoveEmptyEntries keeps query words non-empty, so a field word already cleared
                ' to String.Empty can never match again.
                If remainingWords(i).StartsWith(wordQuery, StringComparison.InvariantCultureIgnoreCase) Then

                    ' If we found a match, remove them to ensure that query matching cannot match repeats (e.g., going to the flowers when the field is "flowers").
                    remainingWords(i) = String.Empty
                    foundQueryMatch = True
                    Exit For
                End If
            Next

            ' Note that we make the Contains(...) function return false if there are unmatched words in the query (i.e., for any remaining query item, there was no remaining field data to make a match).
            If Not foundQueryMatch Then
                Return False
            End If
        Next

        ' Also reached when the query has no words, so a whitespace-only query matches every
        ' field.
        Return True
    End Function
#End Region

End Module
