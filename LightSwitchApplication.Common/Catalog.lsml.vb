Imports Microsoft.LightSwitch

Public Partial Class Catalog

    Private Sub ReportServerLink_Compute(ByRef result As String)
        ' Set result to the desired field value
        result = "http://reports.example/Reports/Pages/Report.aspx?ItemPath="
    End Sub

    Private Sub LinkToReport_Compute(ByRef result As String)
        ' Set result to the desired field value
        ' The whole path is encoded as one query value, so "/Sales Data/Q1" becomes "%2fSales+Data%2fQ1"
        ' and "&", "#", "+" or "%" in a path stay part of it.
        result = Me.ReportServerLink & System.Web.HttpUtility.UrlEncode(Me.Path)
    End Sub

End Class
