/*
 * Event data that carries the path of the configuration file whose change was detected. The path
 * is fixed at construction and can only be read.
 */
using System;

namespace Rallavik.Service
{
    public class ConfigurationFileChangedEventArgs : EventArgs
    {
        private readonly string _configurationFileName;

        public ConfigurationFileChangedEventArgs(string configurationFileName)
        {
            _configurationFileName = configurationFileName;
        }

        public string ConfigurationFileName
        {
            get { return _configurationFileName; }
        }
    }
}
