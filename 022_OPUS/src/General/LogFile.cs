/*
 * Sends the application's log messages through System.Diagnostics tracing to a LogWriter listener,
 * filtered by one shared TraceSwitch. InitLog must run first. It sets LogWriter's static folder,
 * file name pattern and limits, then creates the listener and registers it. Write then maps a
 * Severity to a TraceCategory string and a TraceLevel, and writes the message only when the switch
 * level admits it.
 */
using System;
using System.Windows.Forms;
using System.Diagnostics;

namespace OPUS.General
{
    /// <summary>
    /// The switch is looked up by the name OPUSTrace in the application's configuration and is Off
    /// when none is configured, so Write drops every message until its level is raised.
    /// </summary>
    public class LogFile
    {
        // traceSwitch.TraceError and traceSwitch.TraceVerbose
        protected static TraceSwitch traceSwitch =
            new TraceSwitch("OPUSTrace", "OPUS");

        public LogFile() { }

        public static void InitLog(string applicationName)
        {
            // These static LogWriter settings are assigned before the writer is constructed, so
            // the new instance is created with them already in place.
            LogWriter.Directory = Application.UserAppDataPath;
            LogWriter.FileNameFormat = applicationName + "_$c_";
            LogWriter.MaxFiles = 5;
            // 5 * 1024 * 1024 gives 5,242,880 bytes, handed to LogWriter as its size limit.
            LogWriter.MaxSize = 5 * 1024 * 1024;

            LogWriter logWriter = new LogWriter();
            Trace.Listeners.Add(logWriter);
            // With AutoFlush, each Trace write flushes all listeners at once, so entries reach the
            // file without an explicit Flush.
            Trace.AutoFlush = true;

            if (LogFile.traceSwitch.TraceInfo)
                Trace.WriteLine("OPUS application has started", OPUS.General.TraceCategory.Info);
        }


        public static void Write(string msg, Severity severity)
        {
            try
            {
                string category = "";
                // An unknown Severity keeps level Off and an empty category. Off (0) is never
                // above any switch level, so such a message is still written, with no category.
                TraceLevel level = TraceLevel.Off;
                switch (severity)
                {
                    case Severity.Verbose:
                        category = TraceCategory.Verbose;
                        level = TraceLevel.Verbose;
                        break;
                    case Severity.Info:
                        category = TraceCategory.Info;
                        level = TraceLevel.Info;
                        break;
                    case Severity.Warning:
                        category = TraceCategory.Warning;
                        level = TraceLevel.Warning;
                        break;
                    case Severity.Error:
                        category = TraceCategory.Error;
                        level = TraceLevel.Error;
                        break;
                }
                // TraceLevel runs Off=0, Error=1, Warning=2, Info=3, Verbose=4. With the switch at
                // Warning, an Info message (3 <= 2 is false) is dropped and an Error message (1 <=
                // 2) is written.
                Trace.WriteLineIf((level <= traceSwitch.Level), msg, category);
            }
            catch (Exception) { }
        }
    }

    public class TraceCategory
    {
        public static readonly string Verbose = "VERBOSE";
        public static readonly string Warning = "WARNING";
        public static readonly string Info = "INFO";
        public static readonly string Error = "ERROR";
        public static readonly string Network = "NET";

        public TraceCategory() { }
    }
}
