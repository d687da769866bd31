// The trace listener that LogFile.InitLog sets up and adds to Trace.Listeners: static Directory, FileNameFormat ("$c"
// stands for the number of the file), MaxFiles and MaxSize (bytes). Entries go to the current file until it reaches
// MaxSize; then the next of the MaxFiles files is started afresh.
using System;
using System.Diagnostics;
using System.IO;

namespace OPUS.General
{
    public class LogWriter : TraceListener
    {
        public static string Directory = ".";
        public static string FileNameFormat = "$c";
        public static int MaxFiles = 1;
        public static long MaxSize = long.MaxValue;

        private readonly object _lock = new object();
        private int _fileNo = -1;

        private string FileName(int no)
        {
            return Path.Combine(Directory, FileNameFormat.Replace("$c", no.ToString()) + ".log");
        }

        private string CurrentFile()
        {
            if (_fileNo < 0)
            {
                // Go on with the file written last.
                _fileNo = 0;
                DateTime last = DateTime.MinValue;
                for (int i = 0; i < Math.Max(1, MaxFiles); i++)
                {
                    string name = FileName(i);
                    if (File.Exists(name) && File.GetLastWriteTime(name) > last)
                    {
                        last = File.GetLastWriteTime(name);
                        _fileNo = i;
                    }
                }
            }
            string file = FileName(_fileNo);
            if (File.Exists(file) && new FileInfo(file).Length >= MaxSize)
            {
                _fileNo = (_fileNo + 1) % Math.Max(1, MaxFiles);
                file = FileName(_fileNo);
                if (File.Exists(file))
                    File.Delete(file);
            }
            return file;
        }

        public override void Write(string message)
        {
            lock (_lock)
            {
                System.IO.Directory.CreateDirectory(Directory);
                File.AppendAllText(CurrentFile(), message);
            }
        }

        public override void WriteLine(string message)
        {
            Write(DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") + " " + message + Environment.NewLine);
        }
    }
}
