Imports System.ComponentModel.Composition.Hosting
Imports LightSwitchApplication
Imports Microsoft.LightSwitch.Model
Imports Microsoft.LightSwitch.Runtime.Rules

''' <summary>
''' Plays the host's part: starts the report server application over the rows of DATA.xml, then
''' loads the web address extension and validates the given web addresses.
''' </summary>
Module Program

    ''' <summary>
    ''' Exits with 2 when the data file or the search words are missing and 0 otherwise; any further
    ''' arguments are web addresses to validate, and malformed input, such as an ID that is not a
    ''' GUID, ends the run with an exception.
    ''' </summary>
    Function Main(args As String()) As Integer
        If args.Length < 2 Then
            Console.Error.WriteLine("usage: Example.exe DATA.xml ""SEARCH WORDS"" [WEB ADDRESS ...]")
            Return 2
        End If

        ' The application is started before any DataWorkspace is made;
        ' ServerStartMakesTheApplicationCurrent expects the new instance to become
        ' Application.Current, and the user is shown by full name, else by name.
        Dim server As New Application(Nothing, Nothing)
        Console.WriteLine("Signed in: " & EntityExtensions.ToString(server.User))

        Dim rows As XElement = XElement.Load(args(0))
        Dim data As ReportServerData = New DataWorkspace().ReportServerData
        For Each row As XElement In rows.Elements("Catalog")
            Dim item As Catalog = data.Catalogs.AddNew()
            ' Guid.Parse throws when the attribute is missing or not a GUID, so one bad row stops
            ' the whole load.
            item.ItemID = Guid.Parse(row.@ItemID)
            item.Path = row.@Path
        Next
        For Each row As XElement In rows.Elements("Subscription")
            Dim subscription As Subscription = data.Subscriptions.AddNew()
            subscription.SubscriptionID = Guid.Parse(row.@SubscriptionID)
            subscription.ExtensionSettings = row.@ExtensionSettings
        Next
        ' Without this save a later workspace would not see the rows;
        ' SaveChangesKeepsTheAddedItems finds nothing by ID before the save.
        data.SaveChanges()

        ' A second workspace reads the rows back, so what is listed is what the save kept, not
        ' what this workspace still holds.
        Dim reader As ReportServerData = New DataWorkspace().ReportServerData
        Console.WriteLine("Catalog:")
        For Each item As Catalog In reader.Catalogs
            Console.WriteLine("  " & item.Path & " -> " & item.LinkToReport)
            ' Catalogs_Single throws InvalidOperationException for an unknown ID; here the ID
            ' comes from the listing itself, so it is always found.
            Console.WriteLine("    by its ID: " & reader.Catalogs_Single(item.ItemID).Path)
        Next
        Console.WriteLine("Subscriptions:")
        For Each subscription As Subscription In reader.Subscriptions
            Console.WriteLine("  " & subscription.SubscriptionID.ToString() & ":" & subscription.FormattedSettings)
            Console.WriteLine("    by its ID: " & reader.Subscriptions_Single(subscription.SubscriptionID).SubscriptionID.ToString())
        Next
        ' A freshly generated ID stands for one the file does not hold, and the SingleOrDefault
        ' lookups give Nothing for it rather than throwing.
        Dim missing As Guid = Guid.NewGuid()
        If reader.Catalogs_SingleOrDefault(missing) Is Nothing AndAlso reader.Subscriptions_SingleOrDefault(missing) Is Nothing Then
            Console.WriteLine("An ID that is not in the file: no catalog item, no subscription")
        End If
        Console.WriteLine("Paths that """ & args(1) & """ matches:")
        ' Operators.Contains matches each search word to a different word of the path, so "fl fl"
        ' needs two such words, and a blank search matches every path.
        For Each item As Catalog In reader.Catalogs.Where(Function(c) Operators.Contains(c.Path, args(1)))
            Console.WriteLine("  " & item.Path)
        Next

        ' The extension is found through MEF in the validator factory's assembly, and each export
        ' is picked by its "Name" metadata.
        Dim extension As New CompositionContainer(New AssemblyCatalog(GetType(WebAddressExtension.WebAddressValidatorFactory).Assembly))
        Dim loader As IModuleDefinitionLoader = Export(Of IModuleDefinitionLoader)(extension, "WebAddressExtension")
        Dim resources As Resources.ResourceManager = loader.GetModelResourceManager()
        For Each fragment As IO.Stream In loader.LoadModelFragments()
            Dim model As XElement = XElement.Load(fragment)
            For Each type As XElement In model.Elements("SemanticType")
                ' The type ID is the fragment's module and the type's name joined by a colon, as
                ' in "WebAddressExtension:WebAddress".
                Dim id As String = model.@Module & ":" & type.@Name
                Console.WriteLine("Type " & id & ": " & resources.GetString(type.@DisplayName))

                ' The Class attribute of the type's Attribute element names the validation
                ' factory's export.
                Dim validationName As String = type.<Attribute>.@Class
                Dim factory As IValidationCodeFactory = Export(Of IValidationCodeFactory)(extension, validationName)
                ' The semantic type is wrapped as nullable; FactoryAcceptsWebAddressTypesOnly
                ' shows that the factory accepts that wrapping as well as the bare type.
                Dim item As New NullableType(New SemanticType(id, New SimpleType(type.@UnderlyingType)))
                Console.WriteLine("  " & validationName & " accepts it (nullable): " & factory.IsValid(item).ToString())
                ' IsValid is only printed, not checked; Create throws InvalidOperationException
                ' for a type the factory rejects.
                Dim validator As IAttachedPropertyValidation = DirectCast(factory.Create(item, Enumerable.Empty(Of IAttribute)()), IAttachedPropertyValidation)
                For Each address As String In args.Skip(2)
                    ' Each address gets its own builder because errors pile up across Validate
                    ' calls on one builder.
                    Dim results As New PropertyValidationResultsBuilder()
                    validator.Validate(address, results)
                    Console.WriteLine("  " & address & ": " & If(results.Errors.Count = 0, "valid", String.Join("; ", results.Errors)))
                Next
            Next
        Next
        Return 0
    End Function

    Private Function Export(Of T)(container As CompositionContainer, name As String) As T
        ' Single throws unless exactly one export has that name; Equals against the metadata
        ' object matches only a string with the same characters.
        Return container.GetExports(Of T, IDictionary(Of String, Object))().Single(Function(e) name.Equals(e.Metadata("Name"))).Value
    End Function

End Module
