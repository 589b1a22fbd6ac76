Imports System.ComponentModel.Composition.Hosting
Imports System.IO
Imports Microsoft.LightSwitch.Model
Imports Microsoft.LightSwitch.Runtime.Rules
Imports WebAddressExtension
Imports Xunit

Public Class WebAddressExtensionTests

    ''' <summary>
    ''' One container, shared by all tests, over the extension's assembly.
    ''' </summary>
    Private Shared ReadOnly Extension As New CompositionContainer(New AssemblyCatalog(GetType(WebAddressValidatorFactory).Assembly))
    ''' <summary>
    ''' The same ID form Program builds, module and name, over the ":String" type.
    ''' </summary>
    Private Shared ReadOnly WebAddress As New SemanticType("WebAddressExtension:WebAddress", New SimpleType(":String"))

    Private Shared Function Export(Of T)(name As String) As T
        ' The same lookup as Program.Export: exactly one export must carry this name.
        Return Extension.GetExports(Of T, IDictionary(Of String, Object))().Single(Function(e) name.Equals(e.Metadata("Name"))).Value
    End Function

    Private Shared ReadOnly Property Factory As IValidationCodeFactory
        Get
            Return Export(Of IValidationCodeFactory)("WebAddressExtension:@WebAddressValidation")
        End Get
    End Property

    <Fact>
    Public Sub ModuleLoaderGivesTheFragmentAndItsDisplayNames()
        Dim loader As IModuleDefinitionLoader = Export(Of IModuleDefinitionLoader)("WebAddressExtension")
        ' Single requires the loader to give exactly one fragment.
        Dim fragment As XDocument = XDocument.Load(loader.LoadModelFragments().Single())
        Dim webAddressType As XElement = fragment.Root.Elements("SemanticType").Single(Function(e) e.@Name = "WebAddress")

        Assert.Equal("Web Address", loader.GetModelResourceManager().GetString(webAddressType.@DisplayName))
    End Sub

    <Fact>
    Public Sub FactoryAcceptsWebAddressTypesOnly()
        Dim stringType As New SimpleType(":String")

        Assert.True(Factory.IsValid(WebAddress))
        Assert.True(Factory.IsValid(New NullableType(WebAddress)))
        ' A semantic type built on WebAddress is accepted, as well as nullable WebAddress.
        Assert.True(Factory.IsValid(New SemanticType("Other:SecureWebAddress", WebAddress)))
        Assert.False(Factory.IsValid(stringType))
        ' For a plain string, IsValid is false and Create throws instead of giving a validator.
        Assert.Throws(Of InvalidOperationException)(Function() Factory.Create(stringType, Enumerable.Empty(Of IAttribute)()))
    End Sub

    <Fact>
    Public Sub ValidatorReportsAMalformedWebAddress()
        Dim validator = DirectCast(Factory.Create(WebAddress, Enumerable.Empty(Of IAttribute)()), IAttachedPropertyValidation)
        Dim results As New PropertyValidationResultsBuilder()

        ' Nothing and a well-formed address add no errors to the shared builder.
        validator.Validate(Nothing, results)
        validator.Validate("http://reports.example/Reports", results)
        Assert.Empty(results.Errors)
        validator.Validate("not a url", results)
        ' The malformed address adds exactly one error message.
        Assert.Equal({"The Web Address format is invalid"}, results.Errors)
        ' A value that is not a string throws rather than being reported as an error.
        Assert.Throws(Of InvalidOperationException)(Sub() validator.Validate(42, results))
    End Sub

End Class
