using System.Runtime.InteropServices;

namespace Rallavik.EPrescription.Finnish
{
    /// <summary>
    /// A helper class for Webbrowsers hosted in ActiveX control and handling internet features.
    /// </summary>
    // ReSharper disable once InconsistentNaming
    internal static class IEFeatureHelper
    {
        // ReSharper disable once InconsistentNaming
        private const int SET_FEATURE_ON_PROCESS = 0x00000002;

        /// <summary>
        /// Sets host feature activity level.
        /// </summary>
        /// <param name="featureEntry">The feature to be set</param>
        /// <param name="entryFlags">Host executable flags</param>
        /// <param name="fEnable"></param>
        /// <returns></returns>
        [DllImport("urlmon.DLL")]
        // ReSharper disable once InconsistentNaming
        private static extern int CoInternetSetFeatureEnabled(INTERNETFEATURELIST featureEntry,
            [MarshalAs(UnmanagedType.U4)] int entryFlags, bool fEnable);

        /// <summary>
        /// Determines reisterings of host feature.
        /// </summary>
        /// <param name="featureEntry"></param>
        /// <param name="entry"></param>
        /// <returns></returns>
        [DllImport("urlmon.DLL")]
        // ReSharper disable once InconsistentNaming
        private static extern int CoInternetIsFeatureEnabled(INTERNETFEATURELIST featureEntry,
            [MarshalAs(UnmanagedType.U4)] int entry);


        /// <summary>
        /// Enables tabbed browsing functionality on webbrowser.
        /// </summary>
        public static void EnableTabbedBrowsing()
        {
            var feature = INTERNETFEATURELIST.FEATURE_TABBED_BROWSING;
            // SET_FEATURE_ON_PROCESS applies the feature to the current process only. No registry
            // setting is written, so the call must be repeated on each start.
            CoInternetSetFeatureEnabled(feature, SET_FEATURE_ON_PROCESS, true);
        }


        /// <summary>
        /// Enables popup windows functionality on webbrowser.
        /// </summary>
        public static void EnablePopupWindows()
        {
            var feature = INTERNETFEATURELIST.FEATURE_WEBOC_POPUPMANAGEMENT;
            // The value false turns off the web browser control's popup management, which is what
            // lets popup windows open.
            CoInternetSetFeatureEnabled(feature, SET_FEATURE_ON_PROCESS, false);
        }
    }
}
