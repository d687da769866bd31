/*
 * Locates, loads, repairs and saves the configuration file of the backend service executable.
 * LoadConfiguration works out the path of the .config file. If that file cannot be parsed, it
 * copies the file to a numbered backup and writes a fresh file that holds only the service
 * section. It then opens the file and exposes the ServiceConfigSection. SaveConfiguration must
 * come after LoadConfiguration, because it uses the opened configuration; it makes sure the
 * service section is present and marks it for protection with the named provider before writing.
 */
using System;
using Rallavik.Online.Infrastructure.Logging;
using System.Configuration;
using System.IO;
using System.Reflection;

namespace BELSAVEL.DesktopApplication.Configuration
{
    public class ConfigurationHandler
    {
        private static readonly ILog Logger = LogManager.GetLogger(MethodInfo.GetCurrentMethod().DeclaringType);
        private readonly string _configurationPath;

        private const string ServiceExecutableName = "Rallavik.Online.OnlineBooking.Backend.Service.exe";
        private const string ConfigurationFileBackupTemplate = "{0}_{1}.config.bak";
        private const string ProtectionProvider = "RallavikConfigurationProtectionProvider";
        private const string RSAContainerName = "RallavikOnline";

        private System.Configuration.Configuration _configuration;

        public static string RSAContainer { get; } = "RallavikOnline";

        public ConfigurationHandler()
        {
            var assembly = Assembly.GetExecutingAssembly();
            var directory = Path.GetDirectoryName(assembly.Location);
            // The default target is the service executable in the same folder as this assembly; if
            // the folder cannot be determined, the bare file name is used instead, which is then
            // resolved against the current directory.
            _configurationPath = directory == null ? ServiceExecutableName : Path.Combine(directory, ServiceExecutableName);
        }

        public void LoadConfiguration(string executablePath = null)
        {
            if (executablePath != null)
            {
                // The path is lower-cased before the extension checks, so ".EXE" is accepted as
                // well, and the rest of this method then works with the lower-cased path.
                executablePath = executablePath.ToLowerInvariant();
                if (!executablePath.EndsWith(".exe")
                    && !executablePath.EndsWith(".dll")
                    && !executablePath.EndsWith(".config"))
                {
                    throw new ArgumentException(
                        "executablePath",
                        String.Format("The specified file, {0}, has the incorrect file extension. The extension must be .exe/.dll/.config",
                                      executablePath));
                }
            }

            // A path ending in ".exe" or ".dll" gets ".config" appended; for example "app.exe"
            // becomes "app.exe.config", while "app.config" stays unchanged.
            var configPath = executablePath ?? _configurationPath.ToLowerInvariant();
            if (!configPath.EndsWith(".config"))
            {
                configPath += ".config";
            }
            Logger.Info("Loading configuration from path: " + configPath, "LoadConfiguration");
            // An unreadable file is kept as a backup before it is replaced, so its content is not
            // lost.
            if (!IsConfigurationReadable(configPath))
            {
                Logger.Info("Path is NOT configuration readable", "LoadConfiguration");
                BackupConfigurationFile(configPath);
                CreateNewConfigurationFile(configPath);
            }
            else
            {
                Logger.Info("Path is configuration readable", "LoadConfiguration");
            }

            var configfilemap = new ExeConfigurationFileMap {ExeConfigFilename = configPath};
            // The file is opened again after any repair, and this opened configuration object is
            // the one that SaveConfiguration later writes.
            _configuration = ConfigurationManager.OpenMappedExeConfiguration(configfilemap, ConfigurationUserLevel.None);

            ServiceConfiguration = GetServiceConfigurationSection(_configuration);
        }

        public void SaveConfiguration(ConfigurationSaveMode saveMode = ConfigurationSaveMode.Full)
        {
            // The section is added again if the file no longer lists it, and it is marked for
            // protection on every save.
            EnsureCustomSectionIsAddedAndProtected(ServiceConfiguration, _configuration);

            _configuration.Save(saveMode);
        }

        public ServiceConfigSection ServiceConfiguration { get; private set; }

        public KeyValueConfigurationCollection AppSettings
        {
            get { return _configuration.AppSettings.Settings; }
        }

        public ConfigurationSection GetSection(string sectionName)
        {
            return _configuration.GetSection(sectionName);
        }

        private ServiceConfigSection GetServiceConfigurationSection(System.Configuration.Configuration config)
        {
            // When the section is missing, or is not a ServiceConfigSection, a new empty section
            // is returned that is not attached to the file, so callers never receive null.
            return config.GetSection(ServiceConfigSection.ServiceConfigurationSectionName) as ServiceConfigSection ?? new ServiceConfigSection();
        }

        private void EnsureCustomSectionIsAddedAndProtected<T>(T section, System.Configuration.Configuration config) where T : BaseConfigurationSection, new()
        {
            var configSection = config.Sections.Get(section.SectionName);
            if (configSection == null)
            {
                config.Sections.Add(section.SectionName, section);
            }

            // ProtectSection only marks the section; the configuration system encrypts it with the
            // named provider when the configuration is saved.
            section.SectionInformation.ProtectSection(ProtectionProvider);
        }

        private bool IsConfigurationReadable(string executablePath)
        {
            try
            {
                var configfilemap = new ExeConfigurationFileMap { ExeConfigFilename = executablePath };
                var config = ConfigurationManager.OpenMappedExeConfiguration(configfilemap, ConfigurationUserLevel.None);

                GetServiceConfigurationSection(config);
                return true;
            }
            catch (TypeLoadException)
            {
                return false;
            }
            catch (ConfigurationErrorsException)
            {
                return false;
            }
        }

        private void CreateNewConfigurationFile(string executablePath)
        {
            Logger.Info("Creating new config file for: " + executablePath + ".config", "CreateNewConfigurationFile");
            var configfilemap = new ExeConfigurationFileMap { ExeConfigFilename = executablePath };
            var config = ConfigurationManager.OpenMappedExeConfiguration(configfilemap, ConfigurationUserLevel.None);
            var serviceConfig = GetServiceConfigurationSection(config);

            EnsureCustomSectionIsAddedAndProtected(serviceConfig, config);
            // The file is saved in full mode and saved even if nothing in it changed, so that the
            // section is written to disk.
            config.Save(ConfigurationSaveMode.Full, false);
        }

        private void BackupConfigurationFile(string executablePath)
        {
            if (!File.Exists(executablePath))
            {
                return;
            }

            var backupNumber = 1;
            string fileName;
            do
            {
                // Tries "<path>_1.config.bak", then "_2", and so on until it finds an unused name;
                // for example "app.exe.config" is first backed up as
                // "app.exe.config_1.config.bak".
                fileName = String.Format(ConfigurationFileBackupTemplate, executablePath, backupNumber);
                backupNumber++;
            }
            while (File.Exists(fileName));

            File.Copy(executablePath, fileName);
        }

        public string GetConfigationPath(string executablePath = null, bool includeExtension = true)
        {
            var exePath = executablePath ?? _configurationPath;

            // The existence check is made on the path as given, before ".config" is added, so for
            // the default it is the executable that must exist.
            if (!File.Exists(exePath))
            {
                throw new FileNotFoundException();
            }

            // Loading here also repairs an unreadable file, so merely asking for the path can
            // write to disk.
            LoadConfiguration(exePath);

            // The check ignores case but leaves the returned path in its original case; for
            // example "App.exe" is returned as "App.exe.config".
            if (includeExtension && !exePath.ToLowerInvariant().EndsWith(".config"))
            {
                exePath = exePath + ".config";
            }

            return exePath;

        }
    }
}
