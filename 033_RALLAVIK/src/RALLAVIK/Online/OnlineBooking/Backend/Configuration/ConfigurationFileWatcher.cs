/*
 * Watches the service's configuration file and raises ConfigurationChanged when the file is
 * written. The constructor resolves the file path through ConfigurationHandler. StartWatching
 * first tries a FileSystemWatcher filtered on last-write changes; if setting that up throws, it
 * falls back to a timer that hashes the file every five seconds and compares the hash with the
 * previous one. Dispose stops whichever of the two mechanisms is active, and StartWatching calls
 * it first so that restarting never leaves two watchers running.
 */
using System;
using Rallavik.Online.Infrastructure.Logging;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Security.Cryptography;
using System.Threading;

namespace BELSAVEL.DesktopApplication.Configuration
{
    public class ConfigurationFileWatcher : IDisposable
    {
        private static readonly ILog Logger = LogManager.GetLogger(MethodInfo.GetCurrentMethod().DeclaringType);
        private Timer _fileChangeTimer;
        private byte[] _lastChecksum;
        private FileSystemWatcher _configWatcher;

        public ConfigurationFileWatcher()
        {
            // GetConfigationPath throws FileNotFoundException when the service executable is
            // missing, and as a side effect it also loads the configuration, so constructing this
            // watcher can fail or rewrite the file.
            var handler = new ConfigurationHandler();
            ConfigurationPath = handler.GetConfigationPath();
        }

        public string ConfigurationPath { get; private set; }
        public delegate void ConfigurationChangedDelegate(string fileChanged);
        public event ConfigurationChangedDelegate ConfigurationChanged;

        public void StartWatching()
        {
            Logger.Debug("Starting file watcher to monitor configuration updates. Path: " + ConfigurationPath, "StartWatching");
            // Tears down any watcher or timer left from an earlier start before the new one is
            // created.
            StopWatching();
            try
            {
                var file = new FileInfo(ConfigurationPath);
                _configWatcher = new FileSystemWatcher(file.Directory.FullName, file.Name);
                _configWatcher.Changed += ConfigWatcherOnChanged;
                _configWatcher.NotifyFilter = NotifyFilters.LastWrite;
                _configWatcher.EnableRaisingEvents = true;
            }
            catch (Exception)
            {
                Logger.Warn("Could not use file system watcher. Using alternative monitoring method.", "StartWatching");
                // Fallback polling: the first check runs after five seconds and repeats every five
                // seconds until Dispose.
                _fileChangeTimer = new Timer(CheckConfigFile, null, TimeSpan.FromSeconds(5), TimeSpan.FromSeconds(5));
            }
        }

        private void ConfigWatcherOnChanged(object sender, FileSystemEventArgs e)
        {
            // The lock is taken on the static Logger, so it is shared by every instance; a Changed
            // event that arrives while another is still being handled is dropped instead of
            // queued.
            if (!Monitor.TryEnter(Logger))
            {
                return;
            }

            try
            {
                Logger.Debug("Raising the ConfigurationChanged event", "ConfigWatcherOnChanged");
                // The path ends in ".config", which is seven characters, so the event receives the
                // path without that suffix; for example "c:\svc\app.exe.config" becomes
                // "c:\svc\app.exe".
                ConfigurationChanged?.Invoke(ConfigurationPath.Substring(0, ( ConfigurationPath.Length - 7 ) ));
            }
            finally
            {
                Monitor.Exit(Logger);
            }
        }

        private void CheckConfigFile(object state)
        {

            try
            {
                Logger.Debug("Comparing current config file to the previous.", "CheckConfigFile");
                using (var md5 = MD5.Create())
                {
                    using (var stream = File.OpenRead(ConfigurationPath))
                    {
                        var currentChecksum = md5.ComputeHash(stream);
                        // _lastChecksum starts as null, so the first poll always counts as a
                        // change and raises the event with the full path of the configuration
                        // file.
                        var changed = _lastChecksum == null || !currentChecksum.SequenceEqual(_lastChecksum);
                        if (changed)
                        {
                            Logger.Debug("The configuration file has changed.", "CheckConfigFile");
                            _lastChecksum = currentChecksum;
                        }

                        if (changed && ConfigurationChanged != null)
                        {
                            Logger.Debug("Raising the ConfigurationChanged event", "CheckConfigFile");
                            ConfigurationChanged(ConfigurationPath);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // Errors such as the file being locked or missing are logged and swallowed, so the
                // timer keeps polling.
                Logger.Error("ConfigurationFileWatcher::CheckConfigFile: An error occured ", ex, "CheckConfigFile");
            }
        }

        private void StopWatching()
        {
            Dispose();
        }

        public void Dispose()
        {
            if (_fileChangeTimer != null)
            {
                _fileChangeTimer.Dispose();
                _fileChangeTimer = null;
            }
            if (_configWatcher != null)
            {
                _configWatcher.EnableRaisingEvents = false;
                _configWatcher.Dispose();
            }
        }
    }
}
