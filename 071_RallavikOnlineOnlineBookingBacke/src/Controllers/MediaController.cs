/*
 * Builds media URIs for a subdomain from two configured bases: a per-account path and a default
 * path. A lookup by enum first tries the subdomain's media container. For a standard key with no
 * override it falls back to a fixed default filename. A lookup by string key returns null for such
 * a key, which is how the enum overload knows to use the default.
 */
using BELSAVEL.DesktopApplication.Configuration;
using Rallavik.Online.OnlineBooking.Model;
using System;
using Rallavik.Online.OnlineBooking.Enums;

namespace Rallavik.Online.OnlineBooking.Backend.Client.Domain.Controllers
{
    public class MediaController
    {
        #region Properties

        public Uri MediaPath { get; set; }
        public Uri DefaultMediaPath { get; set; }

        #endregion

        #region Constructors

        public MediaController(Guid pAccountID)
        {
            DefaultMediaPath = new Uri(OpusDesktopAppConfiguration.DefaultMediaPath);
            // The account ID is formatted as 32 hex digits without hyphens and substituted into
            // the configured pattern.
            MediaPath = new Uri(string.Format(OpusDesktopAppConfiguration.MediaPath, pAccountID.ToString("N")));
        }

        #endregion

        #region Public Methods

        public Uri GetMedia(Subdomain pSubdomain, MediaEnum pKey)
        {
            // Example: MediaEnum.Logo with no container entry makes GetMedia("Logo") return null,
            // so the result is DefaultMediaPath resolved with "logo.png".
            return GetMedia(pSubdomain, pKey.ToString()) ?? GetDefaultMedia(pKey);
        }
        public Uri GetMedia(Subdomain pSubdomain, string pKey)
        {
            // The stored value is resolved as a relative reference against MediaPath. If MediaPath
            // lacks a trailing slash, its last segment is replaced rather than extended.
            if (pSubdomain != null && pSubdomain.MediaSettings.MediaContainer.ContainsKey(pKey))
                return new Uri(MediaPath, pSubdomain.MediaSettings.MediaContainer[pKey]);


            else
            {
                // Check if it's standard media
                foreach (var m in Enum.GetNames(typeof(MediaEnum)))
                {
                    // Null tells the enum overload to pick the default filename. Keys that are not
                    // enum names fall through and are resolved against DefaultMediaPath.
                    if (pKey == m)
                        return null;
                }

                // If not, return the blank image
                return new Uri(DefaultMediaPath, pKey);
            }

        }

        #endregion

        #region Private Methods

        private Uri GetDefaultMedia(MediaEnum pKey)
        {
            switch (pKey)
            {
                case MediaEnum.Logo:
                    return new Uri(DefaultMediaPath, "logo.png");

                case MediaEnum.CssAsset:
                    return new Uri(DefaultMediaPath, "theme.css");

                case MediaEnum.ConfirmationEmailSv:
                    return new Uri(DefaultMediaPath, "SwedishEmail.txt");

                case MediaEnum.ConfirmationEmailFi:
                    return new Uri(DefaultMediaPath, "FinnishEmail.txt");

                case MediaEnum.ConfirmationEmailNO:
                    return new Uri(DefaultMediaPath, "NorwegianEmail.txt");

                case MediaEnum.ConfirmationSmsSv:
                    return new Uri(DefaultMediaPath, "SwedishSMS.txt");

                case MediaEnum.ConfirmationSmsFi:
                    return new Uri(DefaultMediaPath, "FinnishSMS.txt");

                case MediaEnum.ConfirmationSmsNO:
                    return new Uri(DefaultMediaPath, "NorwegianSMS.txt");

                // Enum values without a listed file yield null, so the enum GetMedia can also
                // return null.
                default:
                    return null;
            }
        }

        internal Uri GetProfilePicture(string filename)
        {
            // This uses string concatenation, not URI resolution, so MediaPath must end with a
            // separator for the filename to become a new path segment.
            return new Uri(MediaPath?.ToString() + filename);
        }
        #endregion
    }
}
