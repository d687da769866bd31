/*
 * Loads the service's configuration from an executable's config file and exposes its SkaPa section
 * and its logging section. LoadFromFile first opens and reads the file in IsConfigurationReadable,
 * which turns type-load and configuration errors into false. It then opens the file again and
 * keeps that Configuration. A section missing from the file is replaced by a default instance, so
 * both properties are non-null after loading.
 */
using Rallavik.Service;
using Rallavik.Service.Logging;
using System;
using System.Configuration;

namespace Rallavik.SkaPa
{
    public class SkaPaServiceConfigurationHandler
    {        
        private const string ConfigurationFileBackupTemplate = "{0}_{1}.config.bak";
        private Configuration _configuration;

        public SkaPaServiceConfiguration SkaPaServiceConfiguration { get; private set; }

        public LogConfigurationSection LogConfiguration { get; private set; }

        #region Methods
        public void LoadFromFile(string executablePath)
        {
            IsConfigurationReadable(executablePath);

            _configuration = ConfigurationManager.OpenExeConfiguration(executablePath);

            SkaPaServiceConfiguration = GetSection<SkaPaServiceConfiguration>(_configuration);
            LogConfiguration = GetSection<LogConfigurationSection>(_configuration);
        }

        private bool IsConfigurationReadable(string executablePath)
        {
            try
            {
                var configuration = ConfigurationManager.OpenExeConfiguration(executablePath);
                GetSection<SkaPaServiceConfiguration>(configuration);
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

        /// <summary>
        /// The temporary new T() only supplies the section name to look up; a missing section
        /// yields a fresh default T instead of null.
        /// </summary>
        private T GetSection<T>(Configuration config) where T : BaseConfigurationSection, new()
        {
            var section = (T)config.GetSection(new T().SectionName);

            return (section == null) ? new T() : section;
        }
        #endregion
    }
}
