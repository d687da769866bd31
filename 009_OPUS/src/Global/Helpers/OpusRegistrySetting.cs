using System;
using System.Diagnostics;
using System.IO;
using System.Windows.Forms;
using Microsoft.Win32;

namespace OPUS.Global.Helpers
{
    /// <summary>
    /// Registry settings the program writes for itself (current user only).
    /// </summary>
    public static class OpusRegistrySetting
    {
        private const string BrowserEmulationKey = @"Software\Microsoft\Internet Explorer\Main\FeatureControl\FEATURE_BROWSER_EMULATION";

        /// <summary>
        /// The eQulan pages are shown in a WebBrowser control, which renders as IE7 unless the
        /// program's exe name is listed under FEATURE_BROWSER_EMULATION with the installed IE's mode.
        /// </summary>
        public static void SetBrowserEmulationVersion_eQulan()
        {
            int major;
            using (WebBrowser wb = new WebBrowser())
            {
                major = wb.Version.Major;
            }

            int mode;
            if (major >= 11) mode = 11001;
            else if (major == 10) mode = 10001;
            else if (major == 9) mode = 9999;
            else if (major == 8) mode = 8888;
            else return;

            string exeName = Path.GetFileName(Process.GetCurrentProcess().MainModule.FileName);
            using (RegistryKey key = Registry.CurrentUser.CreateSubKey(BrowserEmulationKey))
            {
                if (key != null)
                {
                    key.SetValue(exeName, mode, RegistryValueKind.DWord);
                }
            }
        }
    }
}
