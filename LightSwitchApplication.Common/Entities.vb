''' <summary>
''' Generated part of the entities of ReportServerData: their stored fields, keyed by ID, and their
''' computed fields, each of which calls its _Compute method.
''' </summary>
Partial Public Class Catalog

    <System.ComponentModel.DataAnnotations.Key>
    Public Property ItemID As Guid

    Public Property Path As String

    Public ReadOnly Property ReportServerLink As String
        Get
            Dim result As String = Nothing
            ReportServerLink_Compute(result)
            Return result
        End Get
    End Property

    Public ReadOnly Property LinkToReport As String
        Get
            Dim result As String = Nothing
            LinkToReport_Compute(result)
            Return result
        End Get
    End Property

    Partial Private Sub ReportServerLink_Compute(ByRef result As String)
    End Sub

    Partial Private Sub LinkToReport_Compute(ByRef result As String)
    End Sub

End Class

Partial Public Class Subscription

    <System.ComponentModel.DataAnnotations.Key>
    Public Property SubscriptionID As Guid

    Public Property ExtensionSettings As String

    Public ReadOnly Property FormattedSettings As String
        Get
            Dim result As String = Nothing
            FormattedSettings_Compute(result)
            Return result
        End Get
    End Property

    Partial Private Sub FormattedSettings_Compute(ByRef result As String)
    End Sub

End Class
