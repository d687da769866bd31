using NLog;
using System;

namespace QuaroLin
{
    /// <summary>
    /// These are library-wide settings. Each property has a usable default, so a new instance works
    /// without further setup. LogPath is relative to the working directory, and UICulture comes
    /// from the culture active when the instance is created.
    /// </summary>
    public class LorbevelIfConfig
    {
        // Path of log file. Defaults to current directory.
        public string LogPath { get; set; } = @".\";

        // TCP port number used between POS and terminal.
        public int TerminalRxPort { get; set; } = 11000;

        // Log level
        public LogLevel LogLevel { get; set; } = NLog.LogLevel.Debug;

        // Indicates the language code of the application. 
        // Can be overridden via 'SaleApplInfo'.
        public String UICulture { get; set; } = System.Globalization.CultureInfo.CurrentCulture.Name;

        // Indicates if payment detail capture should be enabled. Detailed transcation events will be published if this is true.
        public bool DraftCapture { get; set; } = false;

        // Indicates if low level communication between POS and Terminal shall be logged.
        public bool LogTerminalHandler { get; set; } = false;
    }
}
