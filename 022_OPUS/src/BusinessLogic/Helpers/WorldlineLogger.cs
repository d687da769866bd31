/*
 * Appends request text (URI plus JSON) and response JSON to one log file per day in a fixed
 * folder, which is created on demand. Only request logging prunes old files, so the folder is
 * cleaned only when requests are logged. Write or delete failures are reported with a modal
 * message box instead of an exception, which blocks the calling thread until the box is dismissed.
 */
using System;
using System.IO;
using System.Windows.Forms;

namespace OPUS.BusinessLogic.Helpers
{
    public static class WorldlineLogger
    {
        private static readonly string _logFolder = @"C:\OpusLogFiles\Payterminal";
        private static readonly string _logFileName = "Worldline_";

        private static void CheckLogFolder()
        {
            if (!Directory.Exists(_logFolder))
            {
                Directory.CreateDirectory(_logFolder);
            }
        }

        private static string GetFileName()
        {
            // The yyyyMMdd stamp makes every call on the same local day append to the same file,
            // and a new file starts once the date changes.
            return Path.Combine(_logFolder, _logFileName + DateTime.Now.ToString("yyyyMMdd") + ".txt");
        }

        public static void LogToFileResponse(string json)
        {
            CheckLogFolder();

            string fileName = GetFileName();

            try 
            {
                // AppendText creates the file when it is missing and appends otherwise, so entries
                // build up in call order, each under a dashed separator.
                using (StreamWriter w = new FileInfo(fileName).AppendText())
                {
                    w.WriteLine("----------------------------------------------");
                    w.WriteLine(DateTime.Now.ToString() + " Response");
                    w.WriteLine(json);
                }
            }
            catch 
            {
                ShowExceptionWrite(fileName);
            }
        }

        public static void LogToFileRequest(string uri, string json)
        {
            CheckLogFolder();
            DeleteOldLogFiles();

            string fileName = GetFileName();

            try 
            {
                using (StreamWriter w = new FileInfo(fileName).AppendText())
                {
                    w.WriteLine("----------------------------------------------");
                    w.WriteLine(DateTime.Now.ToString() + " Request");
                    w.WriteLine(uri);
                    w.WriteLine(json);
                }
            }
            catch 
            {
                ShowExceptionWrite(fileName);
            }
        }

        private static void DeleteOldLogFiles()
        {
            string fileDeleteFileName = "";

            try 
            {
                // Files created more than three months ago are deleted. The catch sits outside the
                // loop, so the first failed delete ends pruning for that call, and the message
                // names the file it stopped on.
                foreach (string logFileName in Directory.GetFiles(_logFolder, _logFileName + "*.txt"))
                {
                    FileInfo logFile = new FileInfo(logFileName);
                    if (logFile.CreationTime < DateTime.Now.AddMonths(-3))
                    {
                        fileDeleteFileName = logFileName;
                        logFile.Delete();
                    }
                }
            }
            catch
            {
                MessageBox.Show("Cannot delete Worldline log file " + fileDeleteFileName, "Worldline log", MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        private static void ShowExceptionWrite(string logFileName)
        {
             MessageBox.Show("Cannot write to Worldline log file " + logFileName, "Worldline log", MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
    }
}
