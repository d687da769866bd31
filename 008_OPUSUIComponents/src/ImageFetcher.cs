/*
 * Loads UI images in two independent ways: by reading a named embedded resource from this
 * assembly, or by mapping a fixed set of string keys to compiled project resources. The class
 * keeps no state, so the methods can be called in any order.
 */
using System;
using System.Drawing;

namespace OPUS.UI.Components
{
    public class ImageFetcher
    {
        public Image GetImage(String imageName)
        {
            try
            {
                // The name is prefixed with the image folder's resource path, so "a.png" becomes
                // "OPUS.UI.Components.Images.a.png"; a missing resource gives a null stream, which
                // makes FromStream throw.
                return Image.FromStream(GetType().Assembly.GetManifestResourceStream("OPUS.UI.Components.Images." + imageName));
            }
            catch (Exception)
            {
                // Any load failure, including a missing resource, yields null instead of an
                // exception.
                return null;
            }
        }

        public Image GetImageFromResource(String resource)
        {
            // Keys match exactly and case-sensitively; a null argument throws here, because Equals
            // is called on it.
            if (resource.Equals("admin"))
            {
                return Properties.Resources.admin;
            }
            if (resource.Equals("diagnose"))
            {
                return Properties.Resources.diagnose;
            }
            if (resource.Equals("filter"))
            {
                return Properties.Resources.filter;
            }
            if (resource.Equals("planlagt"))
            {
                return Properties.Resources.planlagt;
            }
            if (resource.Equals("skjult"))
            {
                return Properties.Resources.skult;
            }
            if (resource.Equals("slettet"))
            {
                return Properties.Resources.slettet;
            }
            if (resource.Equals("status"))
            {
                return Properties.Resources.status;
            }
            if (resource.Equals("utfort"))
            {
                return Properties.Resources.utfort;
            }
            if (resource.Equals("funn"))
            {
                return Properties.Resources.Filt_ALTERNIV_funn;
            }
            if (resource.Equals("terapi"))
            {
                return Properties.Resources.Filt_ALTERNATIV_terapi;
            }

            // Any key not listed above yields null.
            return null;
        }
    }
}
