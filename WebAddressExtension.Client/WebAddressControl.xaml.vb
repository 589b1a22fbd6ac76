' Defines a user control and a factory that the LightSwitch client finds through a MEF export of
' IControlFactory, keyed by the ControlFactory id string. When the factory is first asked for its
' DataTemplate, it parses a XAML string into a template that wraps WebAddressControl. It keeps
' that instance and returns it on later reads. It supplies no separate display-mode template.
Imports System.ComponentModel.Composition
Imports System.Windows
Imports System.Windows.Controls
Imports Microsoft.LightSwitch
Imports Microsoft.LightSwitch.Presentation

Partial Public Class WebAddressControl
    Inherits UserControl

    Public Sub New()
        InitializeComponent()
    End Sub

End Class

<ControlFactory("WebAddressExtension:WebAddressControl")>
<Export(GetType(IControlFactory))>
Friend Class WebAddressControlFactory
    Implements IControlFactory

    Private cachedDataTemplate As DataTemplate
    Const ControlTemplate As String = "<DataTemplate xmlns=""http://schemas.microsoft.com/winfx/2006/xaml/presentation"" xmlns:x=""http://schemas.microsoft.com/winfx/2006/xaml"" xmlns:ctl=""clr-namespace:WebAddressExtension.Presentation.Controls;assembly=WebAddressExtension.Client""><ctl:WebAddressControl/></DataTemplate>"

    Public ReadOnly Property DataTemplate As System.Windows.DataTemplate Implements IControlFactory.DataTemplate
        Get
            ' The cache is filled lazily, so the XAML is parsed only while the field is empty. If
            ' TryCast yields Nothing, the field stays empty and the next read parses again.
            If Me.cachedDataTemplate Is Nothing Then
                Me.cachedDataTemplate = TryCast(System.Windows.Markup.XamlReader.Load(ControlTemplate),
                    DataTemplate)
            End If
            Return Me.cachedDataTemplate
        End Get
    End Property

    Public Function GetDisplayModeDataTemplate(
                           contentItem As IContentItem) As DataTemplate _
                       Implements IControlFactory.GetDisplayModeDataTemplate
        Return Nothing
    End Function

End Class
