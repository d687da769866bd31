/*
 * Loads, edits and saves the backup service's settings in the executable's config file, which
 * holds a backup service section and a log section. LoadFromFile must run first: it sets the
 * Configuration that SaveConfiguration writes and the sections the edit methods change. If the
 * file can't be read into those sections, it is moved to a numbered .bak file and a fresh file
 * with default sections is written before loading. On every save, both sections are registered if
 * absent and protected with the same provider, which is added to configProtectedData if missing.
 */
using System;
using System.Configuration;
using System.IO;
using Rallavik.Service;
using Rallavik.Service.Logging;

namespace Rallavik.Backup
{
  public class BackupServiceConfigurationHandler
  {
    public BackupServiceConfiguration BackupServiceConfiguration { get; private set; }

    public LogConfigurationSection LogConfiguration { get; private set; }

    /// <summary>
    /// Backup file name pattern: the executable path, then a counter.
    /// </summary>
    private const string ConfigurationFileBackupTemplate = "{0}_{1}.config.bak";

    private Configuration _configuration;

    public void LoadFromFile(string executablePath)
    {
      //Check if configuration is compatible
      if (!IsConfigurationReadable(executablePath))
      {
        //if not, move configuration file to backup location
        BackupConfigurationFile(executablePath);

        //then CreateNewConfiguration
        CreateNewConfigurationFile(executablePath);
      }

      // Opened again after any repair, so the sections come from the file as it now stands.
      _configuration = ConfigurationManager.OpenExeConfiguration(executablePath);
      BackupServiceConfiguration = GetSection<BackupServiceConfiguration>(_configuration);
      LogConfiguration = GetSection<LogConfigurationSection>(_configuration);

    }

    public void DeleteBackupConfiguration(Guid selectedBackupConfigurationID)
    {
      // Stops after the first match, so the loop never continues over a collection it has just
      // changed. An unknown Id changes nothing.
      foreach (var backupConfiguration in BackupServiceConfiguration.BackupConfigurations)
      {
        if (backupConfiguration.Id.Equals(selectedBackupConfigurationID))
        {
          BackupServiceConfiguration.BackupConfigurations.Remove(backupConfiguration);
          break;
        }
      }
    }

    public void SaveConfiguration()
    {
      // Each section is registered and protected before the single write. Saving in Full mode
      // writes all properties, not only changed ones.
      SaveSection(BackupServiceConfiguration, _configuration);
      SaveSection(LogConfiguration, _configuration);
      _configuration.Save(ConfigurationSaveMode.Full);
    }

    public BackupServiceConfiguration UpdateBackupConfiguration(BackupConfiguration pBackupConfiguration)
    {
      bool executed = false;
      // Every element with a matching Id gets the new values copied in, keeping the existing
      // element objects. Only when none matches is the given element itself added.
      foreach (var backupConfiguration in BackupServiceConfiguration.BackupConfigurations)
      {
        if (backupConfiguration.Id.Equals(pBackupConfiguration.Id))
        {
          CopyValues(pBackupConfiguration, backupConfiguration);
          executed = true;
        }
      }
      if (executed == false) this.BackupServiceConfiguration.BackupConfigurations.Add(pBackupConfiguration);
      return BackupServiceConfiguration;
    }

    private void CreateNewConfigurationFile(string executablePath)
    {
      // Sections missing from the unreadable file come back as new default instances, which
      // SaveSection then adds. Save with false writes even when nothing is flagged as modified.
      Configuration configuration = ConfigurationManager.OpenExeConfiguration(executablePath);

      BackupServiceConfiguration backupSection = GetSection<BackupServiceConfiguration>(configuration);
      LogConfigurationSection logConfigurationSection = GetSection<LogConfigurationSection>(configuration);

      SaveSection(backupSection, configuration);
      SaveSection(logConfigurationSection, configuration);

      configuration.Save(ConfigurationSaveMode.Full, false);
    }

    private void BackupConfigurationFile(string executablePath)
    {
      int fileNumber = 1;
      string backupFilename = "";
      // Counts up from 1 until a name is free. For "C:\svc\app.exe" it tries
      // "C:\svc\app.exe_1.config.bak", then "_2", and so on.
      do
      {
        backupFilename = string.Format(ConfigurationFileBackupTemplate, executablePath, fileNumber);
        fileNumber++;
      } while (File.Exists(backupFilename));
      // Moves the current file away so a new one can be created in its place.
      File.Move(executablePath + ".config", backupFilename);
    }

    private bool IsConfigurationReadable(string executablePath)
    {
      try
      {
        Configuration configuration = ConfigurationManager.OpenExeConfiguration(executablePath);
        GetSection<BackupServiceConfiguration>(configuration);
        GetSection<LogConfigurationSection>(configuration);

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

    private T GetSection<T>(Configuration config) where T : BaseConfigurationSection, new()
    {
      // A new instance supplies the section name. A missing section yields a default instance not
      // yet attached to the configuration.
      T section = (T)config.GetSection(new T().SectionName);
      if (section == null) section = new T();
      return section;
    }

    private void SaveSection<T>(T section, Configuration config)
      where T : BaseConfigurationSection, new()
    {
      ConfigureConfigurationEncryption(config);

      // An unattached section is added under its name with an assembly-qualified type name so the
      // configuration system can load it later.
      if (config.Sections.Get(section.SectionName) == null)
      {
        section.SectionInformation.Type = GetConfigurationSectionTypeName(section);
        config.Sections.Add(section.SectionName, section);
      }
      // Encrypts the section with the provider registered by ConfigureConfigurationEncryption,
      // which must run first.
      section.SectionInformation.ProtectSection("OpusConfigurationProtectionProvider");
    }

    private string GetConfigurationSectionTypeName(ConfigurationSection section)
    {
      var type = section.GetType();
      string assemblyName = type.Assembly.GetName().Name;
      string sectionTypeName = type.FullName;
      // Produces "Full.Type.Name, AssemblyName", with no version or public key.
      return string.Format("{0}, {1}", sectionTypeName, assemblyName);
    }

    private static void ConfigureConfigurationEncryption(Configuration config)
    {
      ProtectedConfigurationSection protectedConfig = (ProtectedConfigurationSection)config.Sections.Get("configProtectedData");

      if (protectedConfig.Providers["OpusConfigurationProtectionProvider"] == null)
      {
        // When the named provider is missing, every existing provider entry is removed and only
        // this one is added.
        protectedConfig.Providers.Clear();
        var providerSettings = new ProviderSettings(
          "OpusConfigurationProtectionProvider",
          "Rallavik.Service.TripleDESProtectedConfigurationProvider, Opus.Service");

        protectedConfig.Providers.Add(providerSettings);
      }
    }

    private static void CopyValues(BackupConfiguration sourceConfiguration, BackupConfiguration destinationConfiguration)
    {
      // Copies the connection, location and schedule fields and the DB tool flag; retention days
      // and the secondary location settings keep the destination's values. Schedule fields are
      // copied into the destination's existing BackupSchedule object.
      destinationConfiguration.ServerInstanceName = sourceConfiguration.ServerInstanceName;
      destinationConfiguration.DatabaseName = sourceConfiguration.DatabaseName;
      destinationConfiguration.Login = sourceConfiguration.Login;
      destinationConfiguration.Password = sourceConfiguration.Password;
      destinationConfiguration.BackupLocation = sourceConfiguration.BackupLocation;
      destinationConfiguration.BackupSchedule.StartTime = sourceConfiguration.BackupSchedule.StartTime;
      destinationConfiguration.BackupSchedule.EndTime = sourceConfiguration.BackupSchedule.EndTime;
      destinationConfiguration.BackupSchedule.TaskIntervalInMinutes = sourceConfiguration.BackupSchedule.TaskIntervalInMinutes;
      destinationConfiguration.BackupSchedule.ExecutionDays = sourceConfiguration.BackupSchedule.ExecutionDays;
      destinationConfiguration.UseDbToolSchedule = sourceConfiguration.UseDbToolSchedule;
    }
  }
}
