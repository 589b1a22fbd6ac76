/*
 * The resource service finds this IResourceProvider through its MEF export and uses it to supply a
 * fixed image for the viewer control's resource id.
 */
using System;
using System.ComponentModel.Composition;
using System.Globalization;
using System.Windows.Media.Imaging;
using Microsoft.LightSwitch.BaseServices.ResourceService;

namespace WebAddressExtension.Resources
{
    [Export(typeof(IResourceProvider))]
    [ResourceProvider("WebAddressExtension.WebAddressViewerControl")]
    internal class WebAddressViewerControlImageProvider : IResourceProvider
    {
        public object GetResource(string resourceId, CultureInfo cultureInfo)
        {
            // Neither resourceId nor cultureInfo changes the result, so every culture gets this
            // PNG, loaded into a fresh BitmapImage on each call.
            return new BitmapImage(new Uri("/WebAddressExtension.Client.Design;component/Resources/ControlImages/WebAddressViewerControl.png", UriKind.Relative));
        }
    }
}
