/*
 * Deletes up to three shortcut files: one on the desktop and two in the startup folder. Each name
 * carries the current Prefix, so only shortcuts belonging to this prefixed installation are
 * targeted.
 */
using System;
using System.IO;

namespace Rallavik.Windows.Utilities
{
    public static class Utilities
    {
        public static void DeleteOldShortcuts()
        {
            var desktopLink = GetDesktopLink();

            // Missing shortcuts are skipped, so a repeated call finds nothing and deletes nothing.
            if (File.Exists(desktopLink))
            {
                File.Delete(desktopLink);
            }

            var startupApiLink = GetStartupApiLink();
            if (File.Exists(startupApiLink))
            {
                File.Delete(startupApiLink);
            }

            var startupWpfLink = GetStartupWpfLink();
            if (File.Exists(startupWpfLink))
            {
                File.Delete(startupWpfLink);
            }
        }

        private static string GetDesktopLink()
        {
            // For prefix "X" this is "X_CloudConnect.lnk" on the current user's desktop.
            return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Desktop), $"{CloudConnectApplication.Prefix}CloudConnect.lnk");
        }

        private static string GetStartupApiLink()
        {
            // Startup is the current user's startup folder, whose shortcuts launch at sign-in.
            return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Startup), $"{CloudConnectApplication.Prefix}CloudConnectApi.lnk");
        }

        private static string GetStartupWpfLink()
        {
            return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Startup), $"{CloudConnectApplication.Prefix}CloudConnectWpf.lnk");
        }
    }
}
