Imports System.Windows
Imports System.Windows.Controls


<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class WebAddressControl
    Inherits System.Windows.Controls.UserControl

    Friend WithEvents UrlTextBox As System.Windows.Controls.TextBox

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
        System.Windows.Application.LoadComponent(Me, New System.Uri("/WebAddressExtension.Client;component/Presentation/Controls/WebAddressControl.xaml" &
                "" _
                , System.UriKind.Relative))
        Me.UrlTextBox = CType(Me.FindName("UrlTextBox"), System.Windows.Controls.TextBox)
    End Sub
End Class
