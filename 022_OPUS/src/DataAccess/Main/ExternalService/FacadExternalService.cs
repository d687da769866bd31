/*
 * Runs an external export plugin for one patient and returns the path of the data file it asks the
 * plugin to write. GenerateFacadDataFile picks that file: the caller's folder if it exists,
 * otherwise the folder of the running assembly, which the constructor captures. It deletes any
 * earlier copy and derives the plugin path from the given executable path. It then passes the
 * patient fields as quoted, escaped command-line arguments and waits for the plugin to exit. Any
 * exception is logged and null is returned instead of a path.
 */
using OPUS.BusinessLogic.Attributes;
using OPUS.BusinessLogic.Entities;
using Rallavik.BusinessLogic.Helpers;
using OPUS.BusinessLogic.Interfaces;
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Text;

namespace OPUS.DataAccess.Main.ExternalService
{
    [Interfacer]
    public class FacadExternalService : ExternalService
    {
        /// <summary>
        /// Folder of the executing assembly, set once in the constructor and used whenever the
        /// caller's folder does not exist.
        /// </summary>
        private string _outputFolderPath;
        private static ServiceLogger<FacadExternalService> _logger = new ServiceLogger<FacadExternalService>();

        public FacadExternalService()
        {
            _outputFolderPath = GetFacadOutputPath();
        }

        private string GetFacadOutputPath()
        {
            var executingLocation = Assembly.GetExecutingAssembly().Location;
            var outputFolderPath = Path.GetDirectoryName(executingLocation);

            return outputFolderPath;
        }


        public override string Name
        {
            get { throw new NotImplementedException(); }
        }

        public string GenerateFacadDataFile(string patientId, string lastName, string firstName, string pathToFacadeExe,
            string worklistPath, string facadeFolder)
        {
            try
            {
                var tempFileName = GetTempDataFileName(facadeFolder);
                // Clears a file left by an earlier run so an old file is not taken for new output.
                // File.Delete does not throw when the file is absent.
                File.Delete(tempFileName);
                var facadPlugin = new Process();

                facadPlugin.StartInfo.FileName = GetPathToFacadPlugin(pathToFacadeExe);
            
                // The patient id goes unquoted, and the other values are wrapped in quotes. A null
                // patientId throws here, so the method ends in the catch and returns null.
                string args = patientId.ToString()
                    + " \"" + EscapeQuotedArgument(lastName)
                    + "\" \"" + EscapeQuotedArgument(firstName)
                    + "\" \"" + EscapeQuotedArgument(tempFileName)
                    + "\" \"" + EscapeQuotedArgument(worklistPath)
                    + "\" " + "353 333";

                facadPlugin.StartInfo.Arguments = args;

                facadPlugin.StartInfo.WindowStyle = ProcessWindowStyle.Hidden;
                facadPlugin.StartInfo.CreateNoWindow = true;
                facadPlugin.Start();
                // Blocks with no timeout until the plugin process ends, so it has finished before
                // the path is returned.
                facadPlugin.WaitForExit();

                if (facadPlugin.HasExited)
                {
                    facadPlugin.Close();
                }

                return tempFileName;
            }
            catch (Exception e)
            {
                _logger.Error(e);
                return null;
            }
        }

        /// <summary>
        /// Escapes text for use inside double quotes on a Windows command line. Backslashes before
        /// a quote become twice their count plus one, trailing backslashes are doubled, and other
        /// backslashes stay unchanged. For example, a\"b becomes a\\\"b, and C:\dir\ becomes
        /// C:\dir\\ so the closing quote that follows is not escaped.
        /// </summary>
        private static string EscapeQuotedArgument(string value)
        {
            if (string.IsNullOrEmpty(value))
            {
                return value;
            }

            var builder = new StringBuilder();
            int backslashes = 0;
            foreach (char ch in value)
            {
                if (ch == '\\')
                {
                    backslashes++;
                    continue;
                }

                builder.Append('\\', ch == '"' ? backslashes * 2 + 1 : backslashes);
                backslashes = 0;
                builder.Append(ch);
            }
            builder.Append('\\', backslashes * 2);

            return builder.ToString();
        }

        private string GetTempDataFileName(string facadeFolder)
        {
            var outputPath = (Directory.Exists(facadeFolder) == true) ? facadeFolder : _outputFolderPath;

            var result = Path.Combine(outputPath, "FacadData.xml");

            return result;
        }

        public static string GetPathToFacadPlugin(string pathToFacadeExe)
        {
            try
            {
                // Drops the last 30 characters of the given path. A shorter path makes Remove
                // throw, which is logged and yields null.
                var facadeFolder = pathToFacadeExe.Remove(pathToFacadeExe.Length - 30);

                var pathToFacadePlugin = "Misc\\FacadExportCephDataPlugin.exe";

                var result = Path.Combine(facadeFolder, pathToFacadePlugin);

                return result;

            }
            catch (Exception e)
            {
                _logger.Error(e);
                return null;
            }

        }

        private string FormatPatientID(string patientId)
        {
            string day = patientId.Substring(0, 2);
            string month = patientId.Substring(2, 2);
            string year = patientId.Substring(4, 2);
            string rest = patientId.Substring(6);

            patientId = year + month + day + rest;

            return patientId;
        }
    }
}
