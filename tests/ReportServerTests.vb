Imports LightSwitchApplication
Imports Microsoft.LightSwitch.Security
Imports Xunit

''' <summary>
''' xUnit makes a new instance for each test, so each test starts its own Application and begins
''' with empty lists of added items.
''' </summary>
Public Class ReportServerTests

    Private ReadOnly started As New Application(Nothing, Nothing)
    Private ReadOnly addedCatalogs As New List(Of Catalog)
    Private ReadOnly addedSubscriptions As New List(Of Subscription)

    ''' <summary>
    ''' Both entities are added to the given workspace and kept in the lists, so tests can later
    ''' check that lookups return these very instances; the paths end in 1 and 2.
    ''' </summary>
    Private Sub AddTwoOfEach(data As ReportServerData)
        For i As Integer = 1 To 2
            Dim item As Catalog = data.Catalogs.AddNew()
            item.ItemID = Guid.NewGuid()
            item.Path = "/Sales/Report " & i
            addedCatalogs.Add(item)
            Dim subscription As Subscription = data.Subscriptions.AddNew()
            subscription.SubscriptionID = Guid.NewGuid()
            subscription.ExtensionSettings = "<ParameterValues/>"
            addedSubscriptions.Add(subscription)
        Next
    End Sub

    ''' <summary>
    ''' The saving workspace is dropped after the save, so a test can read through a fresh one.
    ''' </summary>
    Private Sub SaveTwoOfEach()
        Dim data As ReportServerData = New DataWorkspace().ReportServerData
        AddTwoOfEach(data)
        data.SaveChanges()
    End Sub

    <Fact>
    Public Sub ServerStartMakesTheApplicationCurrent()
        ' The type is reached through Catalog's assembly to check that the Current seen there is
        ' the same instance.
        Dim commonModule As Type = GetType(Catalog).Assembly.GetType("LightSwitchApplication.Application")

        Assert.Same(started, Application.Current)
        Assert.Same(started, commonModule.GetProperty("Current").GetValue(Nothing))
    End Sub

    <Fact>
    Public Sub WorkspaceHoldsTheServerDataService()
        Dim workspace As New DataWorkspace()

        Assert.IsType(Of ReportServerDataService)(workspace.ReportServerData)
        ' The workspace hands out one service instance, and that instance points back to the
        ' workspace.
        Assert.Same(workspace.ReportServerData, workspace.ReportServerData)
        Assert.Same(workspace, workspace.ReportServerData.Details.DataWorkspace)
    End Sub

    <Fact>
    Public Sub SaveChangesKeepsTheAddedItems()
        Dim data As ReportServerData = New DataWorkspace().ReportServerData
        AddTwoOfEach(data)
        ' Before SaveChanges, a lookup by ID gives Nothing even in the same workspace.
        Assert.Null(data.Catalogs_SingleOrDefault(addedCatalogs(0).ItemID))

        data.SaveChanges()

        Assert.Same(addedCatalogs(1), data.Catalogs_SingleOrDefault(addedCatalogs(1).ItemID))
        Assert.Same(addedSubscriptions(1), data.Subscriptions_SingleOrDefault(addedSubscriptions(1).SubscriptionID))
    End Sub

    <Fact>
    Public Sub NewWorkspaceListsTheSavedItems()
        SaveTwoOfEach()

        Dim listed As ReportServerData = New DataWorkspace().ReportServerData

        ' Subset rather than Equal, because saved items outlive their workspace and other tests
        ' save theirs too; hash sets ignore order.
        Assert.Subset(listed.Catalogs.ToHashSet(), addedCatalogs.ToHashSet())
        Assert.Subset(listed.Subscriptions.ToHashSet(), addedSubscriptions.ToHashSet())
    End Sub

    <Fact>
    Public Sub SavedItemsAreFoundByTheirID()
        SaveTwoOfEach()
        Dim lookup As ReportServerData = New DataWorkspace().ReportServerData
        Dim missing As Guid = Guid.NewGuid()

        ' Assert.Same across workspaces shows the store returns the saved instances themselves,
        ' not new ones.
        Assert.Same(addedCatalogs(0), lookup.Catalogs_Single(addedCatalogs(0).ItemID))
        Assert.Same(addedSubscriptions(1), lookup.Subscriptions_Single(addedSubscriptions(1).SubscriptionID))
        Assert.Null(lookup.Catalogs_SingleOrDefault(missing))
        Assert.Null(lookup.Subscriptions_SingleOrDefault(missing))
        Assert.Throws(Of InvalidOperationException)(Function() lookup.Catalogs_Single(missing))
    End Sub

    <Fact>
    Public Sub LinkToReportEncodesThePathAfterTheServerLink()
        Dim item As New Catalog With {.Path = "/Sales Data/Q1"}

        ' The path is URL-encoded, so "/" becomes %2f and the space becomes +.
        Assert.Equal("http://reports.example/Reports/Pages/Report.aspx?ItemPath=%2fSales+Data%2fQ1", item.LinkToReport)
    End Sub

    <Fact>
    Public Sub FormattedSettingsStartsEachParameterValueOnANewLine()
        Dim subscription As New Subscription With {
            .ExtensionSettings = "<ParameterValues><ParameterValue>a</ParameterValue><ParameterValue>b</ParameterValue></ParameterValues>"}

        ' Only each opening ParameterValue tag starts a new line; the closing ParameterValues tag
        ' stays on the last one.
        Assert.Equal("<ParameterValues>" & vbNewLine & "<ParameterValue>a</ParameterValue>" & vbNewLine &
                     "<ParameterValue>b</ParameterValue></ParameterValues>", subscription.FormattedSettings)
    End Sub

    <Fact>
    Public Sub ContainsMatchesEachQueryWordToItsOwnFieldWord()
        Assert.True(Operators.Contains("alpha beta", "beta al"))
        ' One field word cannot serve two query words, so "flowers" fails, while "flowers flour"
        ' gives each "fl" its own word.
        Assert.False(Operators.Contains("flowers", "fl fl"))
        Assert.True(Operators.Contains("flowers flour", "fl fl"))
        Assert.True(Operators.Contains("alpha", "  "))
        Assert.False(Operators.Contains("alpha", "x"))
    End Sub

    <Fact>
    Public Sub UserDisplayNameIsTheFullNameElseTheName()
        Assert.Equal("Ann Lee", EntityExtensions.ToString(New SignedInUser("ann", "Ann Lee")))
        ' An empty full name falls back to the user name.
        Assert.Equal("ann", EntityExtensions.ToString(New SignedInUser("ann", "")))
    End Sub

End Class
