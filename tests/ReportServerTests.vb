Imports LightSwitchApplication
Imports Xunit

Public Class ReportServerTests

    <Fact>
    Public Sub LinkToReportEncodesThePathAfterTheServerLink()
        Dim item As New Catalog With {.Path = "/Sales Data/Q1"}

        Assert.Equal("http://reports.example/Reports/Pages/Report.aspx?ItemPath=%2fSales+Data%2fQ1", item.LinkToReport)
    End Sub

End Class
