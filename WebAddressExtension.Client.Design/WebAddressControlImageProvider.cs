/*
 * Exported through MEF as an IResourceProvider, this returns one fixed PNG for the resource id
 * named in its ResourceProvider attribute.
 */
using System;
using System.ComponentModel.Composition;
using System.Globalization;
using System.Windows.Media.Imaging;
using Microsoft.LightSwitch.BaseServices.ResourceService;

namespace WebAddressExtension.Resources
{
    [Export(typeof(IResourceProvider))]
    [ResourceProvider("WebAddressExtension.WebAddressControl")]
    internal class WebAddressControlImageProvider : IResourceProvider
    {
        public object GetResource(string resourceId, CultureInfo cultureInfo)
        {
            // Both arguments are ignored, and each call builds a new BitmapImage from a relative
            // component URI into the Client.Design assembly.
            return new BitmapImage(new Uri("/WebAddressExtension.Client.Design;component/Resources/ControlImages/WebAddressControl.png", UriKind.Relative));
        }
    }
}
