' Validates one property value against the web address rule. A null value passes, a value that is
' not a string throws, and a string that is not a well-formed absolute URI adds one property
' error. WebAddressValidatorFactory creates instances and passes in the attribute list.
Imports System.Collections.Generic
Imports Microsoft.LightSwitch
Imports Microsoft.LightSwitch.Model
Imports Microsoft.LightSwitch.Runtime.Rules

Namespace WebAddressExtension
    Public Class WebAddressValidator
        Implements IAttachedPropertyValidation

        Private _attributes As IEnumerable(Of IAttribute)

        Public Sub New(attributes As IEnumerable(Of Microsoft.LightSwitch.Model.IAttribute))

            _attributes = attributes

        End Sub

        Public Sub Validate(value As Object, results As IPropertyValidationResultsBuilder) Implements Microsoft.LightSwitch.Runtime.Rules.IAttachedPropertyValidation.Validate
            ' A null value counts as valid here, so whether the property is required is left to
            ' other validation.
            If value Is Nothing Then
                Exit Sub
            End If

            If value.[GetType]() IsNot GetType(String) Then
                Throw New InvalidOperationException("Unsupported data type.")
            End If

            Dim webAddress As String = CType(value, String)

            If Not System.Uri.IsWellFormedUriString(webAddress, UriKind.Absolute) Then
                results.AddPropertyError("The Web Address format is invalid")
            End If
        End Sub

    End Class
End Namespace
