using System;
using System.IO;
using System.Diagnostics;

namespace MeldaRia
{
    public static class FileUtils
    {
        /// <summary>
        /// Gets the version as string of the specified file (if existing)
        /// </summary>
        /// <param name="file"></param>
        /// <returns></returns>
        public static string GetFileVersion(string file)
        {
            // Returns an empty string when the file does not exist; FileVersion itself may also be
            // null if the file has no version resource.
            string result = string.Empty;
            // Strips all double quotes so a quoted path such as "\"C:\\a b\\x.dll\"" still
            // resolves.
            string f = file.Replace("\"", string.Empty);
            if (File.Exists(f))
            {
                FileVersionInfo fileVersionInfo = FileVersionInfo.GetVersionInfo(f);
                result = fileVersionInfo.FileVersion;
            }
            return result;
        }

        /// <summary>
        /// Gets the modified date of the specified file (if existing)
        /// </summary>
        /// <param name="file"></param>
        /// <returns></returns>
        public static DateTime GetFileModifiedDate(string file)
        {
            // DateTime.MinValue marks a missing file, so callers must test for it rather than for
            // null.
            DateTime result = DateTime.MinValue;
            string f = file.Replace("\"", string.Empty);
            if (File.Exists(f))
            {
                // LastWriteTime is in local time, not UTC.
                FileInfo fileInfo = new FileInfo(f);
                result = fileInfo.LastWriteTime;
            }
            return result;
        }
    }
}
