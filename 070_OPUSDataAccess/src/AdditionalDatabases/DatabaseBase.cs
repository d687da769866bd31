/*
 * Creates a SQL Server database from script files in the application's startup folder. Create
 * fills the database name, path and collation into a header script and runs it as a scalar query.
 * Only a result of 0 leads on to two numbered scripts, run in turn; any other result returns
 * DatabaseAlreadyExixsts. Subclasses supply just the two file names.
 */
using System;
using System.Windows.Forms;
using OPUS.Main;
using Microsoft.SqlServer.Management.Smo;
using System.IO;
using System.Globalization;

namespace OPUS.DataAccess.AdditionalDatabases
{
    public abstract class DatabaseBase
    {
        /// <summary>
        /// Appended straight to Application.StartupPath, so it has to begin with a path separator,
        /// as the subclasses' names do.
        /// </summary>
        private readonly string _CreateScriptHeaderFilename;
        private readonly string _CreateScriptFilename;

        protected DatabaseBase(string createScriptHeaderFilename, string createScriptFilename)
        {
            _CreateScriptHeaderFilename = createScriptHeaderFilename;
            _CreateScriptFilename = createScriptFilename;
        }

        public DBStatus Create(string serverInstanceName, string databaseName, string databasePath, string cboCollation)
        {
            var dbStatus = DBStatus.OK;

            Server server = new Server(serverInstanceName);

            string strText;
            FileStream fileStream = new FileStream(Application.StartupPath + _CreateScriptHeaderFilename, FileMode.Open);
            StreamReader streamReader = new StreamReader(fileStream);

            strText = streamReader.ReadToEnd();
            streamReader.Close();
            fileStream.Close();

            // Plain text replacement, so every occurrence of each token in the script is replaced,
            // including any inside literals or comments. T-SQL takes a file path only as a string
            // literal, so a quote in the path is doubled.
            strText = strText.Replace("@strDatabase", databaseName);
            strText = strText.Replace("@strPath", databasePath.Replace("'", "''"));
            strText = strText.Replace("@strCollate", cboCollation);

            // ExecuteScalar returns an object and the cast unboxes it, so the header script's
            // first value must be an int.
            if ((int)server.ConnectionContext.ExecuteScalar(strText) == 0)
            {
                for (int i = 1; i <= 2; i++)
                {


                    // With the stem "\\CreateKassaTables" this opens \CreateKassaTables1.txt, then
                    // \CreateKassaTables2.txt. Only @strDatabase is replaced in these scripts, and
                    // an exception from the first script ends the loop before the second runs.
                    fileStream = new FileStream(Application.StartupPath + _CreateScriptFilename + i.ToString(CultureInfo.InvariantCulture) + ".txt", FileMode.Open);
                    streamReader = new StreamReader(fileStream);

                    strText = streamReader.ReadToEnd();
                    streamReader.Close();
                    fileStream.Close();

                    strText = strText.Replace("@strDatabase", databaseName);

                    server.ConnectionContext.ExecuteNonQuery(strText);
                }


            }
            else
            {
                dbStatus = DBStatus.DatabaseAlreadyExixsts;
            }

            return dbStatus;
        }
    }
}
