Imports System.Windows
Imports System.Windows.Controls


<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class WebAddressViewerControl
    Inherits System.Windows.Controls.UserControl

    Private _contentLoaded As Boolean

    '''<summary>
    '''InitializeComponent
    '''</summary>
    <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Public Sub InitializeComponent()
        If _contentLoaded Then
            Return
        End If
        _contentLoaded = True
        System.Windows.Application.LoadComponent(Me, New System.Uri("/WebAddressExtension.Client;component/Presentation/Controls/WebAddressViewerContro" &
                "l.xaml", System.UriKind.Relative))
    End Sub
End Class
