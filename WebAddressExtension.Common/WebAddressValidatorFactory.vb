' Registers a validation factory through MEF, keyed to the WebAddress validation attribute's
' global name. Create first calls IsValid and only then builds a WebAddressValidator with the
' given attributes. IsValid removes one nullable wrapper, then follows semantic types through
' UnderlyingType until it finds the WebAddress id or reaches a type that is not semantic.
Imports System.ComponentModel.Composition
Imports Microsoft.LightSwitch.Model
Imports Microsoft.LightSwitch.Runtime.Rules
Imports System.Collections.Generic
Imports WebAddressExtension.WebAddressExtension

<Export(GetType(IValidationCodeFactory)), ValidationCodeFactory(WebAddressExtensionModule.WebAddress.ValidationAttribute.GlobalName)> _
Public Class WebAddressValidatorFactory
    Implements IValidationCodeFactory ' Do not remove

    Public Function Create(modelItem As Microsoft.LightSwitch.Model.IStructuralItem, attributes As System.Collections.Generic.IEnumerable(Of Microsoft.LightSwitch.Model.IAttribute)) As Microsoft.LightSwitch.Runtime.Rules.IAttachedValidation Implements Microsoft.LightSwitch.Runtime.Rules.IValidationCodeFactory.Create
        ' An unsupported item causes an exception here instead of a null result.
        If Not IsValid(modelItem) Then
            Throw New InvalidOperationException("Unsupported data type.")
        End If
        Return New WebAddressValidator(attributes)
    End Function

    Public Function IsValid(modelItem As Microsoft.LightSwitch.Model.IStructuralItem) As Boolean Implements Microsoft.LightSwitch.Runtime.Rules.IValidationCodeFactory.IsValid
        Dim nulledModelItem As IStructuralItem

        ' Removing the nullable wrapper lets a nullable WebAddress property be judged by the type
        ' it wraps.
        Dim nullableType As INullableType = TryCast(modelItem, INullableType)
        If nullableType IsNot Nothing Then
            nulledModelItem = nullableType.UnderlyingType
        Else
            nulledModelItem = modelItem
        End If

        ' Example: a semantic type derived from WebAddress fails the id test, moves on to
        ' WebAddress, and matches. A plain String is not a semantic type, so the loop never runs
        ' and the result is False.
        While TypeOf nulledModelItem Is ISemanticType
            ' The ordinal comparison is case-sensitive and must match WebAddress.GlobalName
            ' exactly.
            If String.Equals(TryCast(nulledModelItem, ISemanticType).Id, WebAddressExtensionModule.WebAddress.GlobalName, StringComparison.Ordinal) Then
                Return True
            End If

            nulledModelItem = TryCast(nulledModelItem, ISemanticType).UnderlyingType
        End While

        Return False
    End Function
End Class
