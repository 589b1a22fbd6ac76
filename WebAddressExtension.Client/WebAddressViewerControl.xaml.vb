' Pairs WebAddressViewerControl with a factory exported through MEF as an IControlFactory under
' its own ControlFactory id. The factory builds a DataTemplate holding the viewer control from an
' inline XAML string. It parses the string only while its cached template is empty and reuses the
' result after that. The display-mode lookup returns Nothing for every content item.
Imports System.ComponentModel.Composition
Imports System.Windows
Imports System.Windows.Controls
Imports Microsoft.LightSwitch
Imports Microsoft.LightSwitch.Presentation

Partial Public Class WebAddressViewerControl
    Inherits UserControl

    Public Sub New()
        InitializeComponent()
    End Sub

End Class

<ControlFactory("WebAddressExtension:WebAddressViewerControl")>
<Export(GetType(IControlFactory))>
Friend Class WebAddressViewerControlFactory
    Implements IControlFactory

    Private cachedDataTemplate As DataTemplate
    Const ControlTemplate As String = "<DataTemplate xmlns=""http://schemas.microsoft.com/winfx/2006/xaml/presentation"" xmlns:x=""http://schemas.microsoft.com/winfx/2006/xaml"" xmlns:ctl=""clr-namespace:WebAddressExtension.Presentation.Controls;assembly=WebAddressExtension.Client""><ctl:WebAddressViewerControl/></DataTemplate>"

    Public ReadOnly Property DataTemplate As System.Windows.DataTemplate Implements IControlFactory.DataTemplate
        Get
            If Me.cachedDataTemplate Is Nothing Then
                ' XamlReader.Load relies on the xmlns declarations inside the string to resolve
                ' DataTemplate and the ctl prefix. If the loaded root is not a DataTemplate,
                ' TryCast leaves the cache as Nothing.
                Me.cachedDataTemplate = TryCast(System.Windows.Markup.XamlReader.Load(ControlTemplate),
                    DataTemplate)
            End If
            Return Me.cachedDataTemplate
        End Get
    End Property

    Public Function GetDisplayModeDataTemplate(
                           contentItem As IContentItem) As DataTemplate _
                       Implements IControlFactory.GetDisplayModeDataTemplate
        ' Every content item gets Nothing here, whatever its type or display mode.
        Return Nothing
    End Function

End Class
