/*
 * Converts an HPR lookup error category into the message shown to the user, taken from the
 * resource file with one resource per listed category.
 */
using OPUS.BusinessLogic.Entities;

namespace OPUS.BusinessLogic.Helpers
{
    /// <summary>
    /// Maps a failure category to the localised message shown to the user.
    /// </summary>
    public static class HprLookupMessages
    {
        public static string ForCategory(HprLookupErrorCategory category)
        {
            switch (category)
            {
                case HprLookupErrorCategory.Connectivity:
                    return Properties.Resources.HprLookup_Error_Connectivity;
                case HprLookupErrorCategory.Authentication:
                    return Properties.Resources.HprLookup_Error_Authentication;
                case HprLookupErrorCategory.RateLimited:
                    return Properties.Resources.HprLookup_Error_RateLimited;
                case HprLookupErrorCategory.ServerError:
                    return Properties.Resources.HprLookup_Error_ServerError;
                case HprLookupErrorCategory.Configuration:
                    return Properties.Resources.HprLookup_Error_Configuration;
                default:
                    // Any category without its own case, including a value outside the five
                    // listed, gets the generic unknown-error message.
                    return Properties.Resources.HprLookup_Error_Unknown;
            }
        }
    }
}
