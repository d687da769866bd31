/*
 * Polls one configuration file on a thread-pool timer and raises ConfigurationChanged when its
 * content differs from the last check. The first check runs at once and later checks run every
 * five seconds. Each check hashes the whole file with MD5 and compares the hash with the one kept
 * from the previous change. Read and hash errors are logged and swallowed, so polling simply
 * carries on at the next tick. Calling StartWatching again disposes the running timer before it
 * creates a new one.
 */
using System;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Security.Cryptography;
using System.Threading;
using log4net;

namespace Rallavik.Service
{
    public sealed class ConfigurationFileWatcher : IDisposable
    {
        private static readonly ILog Logger = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType);
        private Timer _fileChangeTimer;
        /// <summary>
        /// Null until the first successful read, so the first check always counts as a change and
        /// raises the event. After that it is replaced only when the content differs.
        /// </summary>
        private byte[] _lastChecksum;

        public ConfigurationFileWatcher(string configurationFilePath)
        {
            // A blank or whitespace-only path is rejected with ArgumentNullException, the same as
            // a null path.
            if(string.IsNullOrWhiteSpace(configurationFilePath))
            {
                 throw new ArgumentNullException("configurationFilePath", "The file to watch must be specified.");
            }

            ConfigurationPath = configurationFilePath;
        }

        private string ConfigurationPath { get; set; }

        #region IDisposable Members

        public void Dispose()
        {
            if (_fileChangeTimer != null)
            {
                _fileChangeTimer.Dispose();
                _fileChangeTimer = null;
            }
        }

        #endregion

        /// <summary>
        /// Occurs when the configuration file has changed.
        /// </summary>
        public event EventHandler<ConfigurationFileChangedEventArgs> ConfigurationChanged;

        public void StartWatching()
        {
            Logger.DebugFormat("Starting file watcher to monitor configuration updates. The path of the configuration file is : {0}", ConfigurationPath);
            StopWatching();
            // The zero due time makes the first check run right away on a pool thread. Subscribers
            // must therefore be attached before this call, or they miss the initial event.
            _fileChangeTimer = new Timer(CheckConfigFile, null, TimeSpan.FromSeconds(0), TimeSpan.FromSeconds(5));
        }

        private void CheckConfigFile(object state)
        {
            try
            {
                using (var md5 = MD5.Create())
                {
                    using (var stream = File.OpenRead(ConfigurationPath))
                    {
                        byte[] newChecksum = md5.ComputeHash(stream);

                        bool configurationHasChanged = _lastChecksum == null || !newChecksum.SequenceEqual(_lastChecksum);
                        if (configurationHasChanged)
                        {
                            Logger.Debug("The configuration file has changed.");
                            _lastChecksum = newChecksum;
                        }

                        if (configurationHasChanged && ConfigurationChanged != null)
                        {
                            Logger.Debug("Raising the ConfigurationChanged event");
                            ConfigurationChanged(this, new ConfigurationFileChangedEventArgs(ConfigurationPath));
                        }
                    }
                }
            }
            catch (FileNotFoundException)
            {
                Logger.Error("The configuration file can not be found. Restore the configuration file to continue using Opus Service. If you need to generate a new configuration, use the configuration tool.");
            }
            catch (Exception ex)
            {
                Logger.Error("ConfigurationFileWatcher::CheckConfigFile: An unexpected error occured ", ex);
             }
        }

        private void StopWatching()
        {
            Dispose();
        }
    }
}
