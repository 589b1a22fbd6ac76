' Holds the fully qualified names of the module's WebAddress semantic type and its validation
' attribute as compile-time constants built from shared prefixes. The nested classes follow the
' module, type and attribute hierarchy. Private constructors keep these classes from being
' instantiated.
Namespace WebAddressExtension

    ''' <summary>
    ''' <para>Represents the 'WebAddressExtension' module.</para>
    ''' <para>Use the 'GlobalName' constants to compose fully qualified names. For more information see 
    ''' <see cref="Microsoft.LightSwitch.Model.IIdentifiableItem.GlobalName">IIdentifiableItem.GlobalName</see>.
    ''' </para>
    ''' </summary>
    ''' <remarks>Do not change this module.</remarks>
    Friend NotInheritable Class WebAddressExtensionModule

        Private Sub New()
        End Sub

        Private Const Name As String = "WebAddressExtension"
        Private Const ModulePrefix As String = "WebAddressExtension:"
        ''' <summary>
        ''' Attribute names carry an extra "@" after the module prefix, giving
        ''' "WebAddressExtension:@".
        ''' </summary>
        Private Const AttributePrefix As String = WebAddressExtensionModule.ModulePrefix & "@"

        Friend NotInheritable Class WebAddress

            Private Sub New()
            End Sub

            Private Const Name As String = "WebAddress"
            ''' <summary>
            ''' Evaluates to "WebAddressExtension:WebAddress", the id that
            ''' WebAddressValidatorFactory.IsValid searches for.
            ''' </summary>
            Public Const GlobalName As String = WebAddressExtensionModule.ModulePrefix & WebAddressExtensionModule.WebAddress.Name

            Friend NotInheritable Class ValidationAttribute

                Private Sub New()
                End Sub

                Private Const Name As String = "WebAddressValidation"
                Public Const GlobalName As String = WebAddressExtensionModule.AttributePrefix & WebAddressExtensionModule.WebAddress.ValidationAttribute.Name

                Public Const WebAddressPropertyName As String = "WebAddress"
                Public Const WebAddressPropertyEditorName As String = GlobalName & WebAddressPropertyName & "Editor"

            End Class

        End Class

    End Class

End Namespace
