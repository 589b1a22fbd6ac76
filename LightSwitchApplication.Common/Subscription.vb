' Computes a display form of ExtensionSettings by putting a line break before each ParameterValue
' tag.
Partial Public Class Subscription

    Private Sub FormattedSettings_Compute(ByRef result As String)
        ' Every occurrence gets a line break, including the first one.
        result = ExtensionSettings.Replace("<ParameterValue>", vbNewLine & "<ParameterValue>")
    End Sub
End Class
