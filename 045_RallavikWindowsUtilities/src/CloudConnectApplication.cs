/*
 * Central table of the application's file, folder, task and process names. Most derived names are
 * built from Prefix, which is read from the entry assembly's PrefixAttribute on every access and
 * gets a trailing underscore when it is non-empty. This keeps the names of separately prefixed
 * installations apart. The config file path also depends on whether a development build is asked
 * for.
 */
using System;
using System.IO;
using System.Reflection;

namespace Rallavik.Windows.Utilities
{
    public class CloudConnectApplication
    {
        public static readonly string UIDirName = "Desktop";
        public static readonly string UpdaterDirName = "Updater";
        public static readonly string TwainDsmDllFileName = "TWAINDSM.dll";
        public static readonly string RomexisImagesFolder = "romexis_images";
        public static readonly string ApplicationIcon = "CloudConnect.ico";

        /// <summary>
        /// With an entry-assembly prefix "X" this yields "X_Rallavik.Service.Wpf"; with no prefix,
        /// the plain name.
        /// </summary>
        public static string UIName => $"{Prefix}Rallavik.Service.Wpf";
        public static string UpdaterName => $"{Prefix}Rallavik.Service.Updater";
        public static string ApplicationStartupTask => $"{Prefix}RallavikDentalCloudConnectStartup";
        public static string TmpInstallerFileName => $"{Prefix}Setup.exe";
        /// <summary>
        /// Sits under the user's roaming application data folder.
        /// </summary>
        public static string StorageFolderPath => Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), StorageFolderName);
        public static string StorageFolderName
        {
            get
            {
                // Prefix is "" here when the attribute value is empty, giving
                // "CloudConnect_Storage"; prefix "X" gives "X_CloudConnect_Storage".
                if (string.IsNullOrWhiteSpace(Prefix))
                {
                    return "CloudConnect_Storage";
                }

                return $"{Prefix}CloudConnect_Storage";
            }
        }
        public static string GetConfigFilePath(bool isDevelop)
        {
            // The development file is a relative path, so it resolves against the current working
            // directory rather than the installation root.
            if (isDevelop)
            {
                return "appSettingsDevelop.json";
            }

            return Path.Combine(InstallationPath.Value, "appSettings.json");
        }

        public static string Prefix
        {
            get
            {
                // No caching, so the attribute is looked up again each time any prefixed name is
                // built.
                var attribute = Assembly.GetEntryAssembly().GetCustomAttribute<PrefixAttribute>();

                var prefix = attribute.Prefix;

                if (!string.IsNullOrEmpty(prefix))
                {
                    // Underscore separates the prefix from the base name in every derived name.
                    prefix += "_";
                    return prefix;
                }

                return "";
            }
        }
    }
}
