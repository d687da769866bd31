/*
 * Writes an accounting export's XML to a file whose full path comes from a per-computer setting,
 * and records that export in the database inside a transaction held in _transaction. Only
 * PerformExport(int, string) and the transaction methods do work; the other interface members
 * throw. After a successful PerformExport the transaction is still open: the caller must call
 * CommitTranscation to keep the rows. RollbackTransaction and Dispose undo the rows and also
 * delete the file at the configured path. Both the writer and the cleanup read the same setting,
 * so they act on the same file.
 */
using Rallavik.BusinessLogic.Helpers;
using OPUS.BusinessLogic.Helpers;
using OPUS.BusinessLogic.Interfaces;
using OPUS.DataAccess.Main;
using System;
using System.Diagnostics;
using System.IO;
using System.Data.SqlClient;
using System.Text;
using OPUS.BusinessLogic.Entities;

namespace OPUS.BusinessLogic.Controllers
{
    using OPUS.Main;
    public class BrilatoEconomyController : IEconomyExport, IDisposable
    {
        private ServiceLogger<BrilatoEconomyController> _logger;
        /// <summary>
        /// Holds the transaction shared by PerformExport, CommitTranscation and
        /// RollbackTransaction; it is null whenever no export is pending.
        /// </summary>
        private SqlTransaction _transaction { get; set; }
        /// <summary>
        /// Creates the logger on first read. The setter lets another instance be assigned.
        /// </summary>
        internal ServiceLogger<BrilatoEconomyController> logger
        {
            get
            {
                if (_logger == null)
                {
                    _logger = new ServiceLogger<BrilatoEconomyController>();
                }

                return _logger;
            }
            set
            {
                _logger = value;
            }
        }


        #region Interface IEconomyExport implementation

        public int WriteEcoExportLine(bool isExternal = false)
        {
            throw new NotImplementedException();
        }

        public void OrganiseAndWriteEcoExportItemLines(int ecoExportID, ExportEconomyAccounts ecoAccountsInfo)
        {
            throw new NotImplementedException();
        }

        public bool PerformExport(int ecoExportID, ExportEconomyAccounts ecoAccountsInfo)
        {
            throw new NotImplementedException();
        }

        public bool PerformExport(int ecoExportID, ExportEconomyAccounts ecoAccountsInfo, DateTime? refDate, string exportNumber = null)
        {
            throw new NotImplementedException();
        }

        public bool PerformExport(int ecoExportID, string xmlString)
        {
            // CleanUpFile reads this same setting, so a rollback deletes exactly the file written
            // below.
            string filepath = (string)Facade.Settings.GetSetting(9000, (byte)OtherSettings.AccountingTransFileFolder, OpusInformation.ActiveComputer_ComputerID, SettingType.Computer);
            // Missing input logs a warning and returns false before any transaction or file
            // exists. For example, a null XML is reported with length "null".
            if (string.IsNullOrEmpty(filepath) || string.IsNullOrEmpty(xmlString) || ecoExportID <= 0)
            {
                string message = string.Format("Problem with input. filepath: '{0}', exportid: '{1}', xml-file length: '{2}'",
                    filepath, ecoExportID, (xmlString == null ? "null" : xmlString.Length.ToString()));
                reportProblem(message, TraceLevel.Warning);
                return false;
            }
            // BeginTransaction first rolls back any earlier pending transaction. That rollback
            // also deletes the file at this path, so it must run before the write below.
            BeginTransaction();
            try
            {
                // Written before the database rows and overwrites an existing file. Characters
                // outside ISO-8859-1 are not kept as written.
                File.WriteAllText(filepath, xmlString, Encoding.GetEncoding("ISO-8859-1"));
                dsOpusEcoExport dsEco = new dsOpusEcoExport();
                // The insert returns the new file ID. The update then stores the file name and the
                // full XML against it, both in the same transaction.
                int ecoFileID = dsEco.InsertFileEcoExport(ecoExportID, _transaction);
                string fileName = Path.GetFileName(filepath);
                dsEco.UpdateFileEcoExport(ecoExportID, fileName, xmlString, ecoFileID, _transaction);
            }
            catch (Exception ex)
            {
                // Undoes the rows and deletes the written file, then logs the error and rethrows.
                RollbackTransaction();
                reportProblem(ex.Message, TraceLevel.Error);
                throw;
            }
            return true;
        }

        public int ExpectedNumberOfStepsDuringExport
        {
            get { throw new NotImplementedException(); }
        }

        public void BeginTransaction()
        {
            RollbackTransaction();
            _transaction = Facade.Connection.StartTransaction();
        }

        /// <summary>
        /// The connection is captured before Commit because a SqlTransaction's Connection is null
        /// once it is committed. Closing and disposing it afterwards ends the connection that
        /// StartTransaction opened.
        /// </summary>
        public void CommitTranscation()
        {
            if (_transaction != null)
            {
                SqlConnection connection = _transaction.Connection;
                _transaction.Commit();
                _transaction.Dispose();
                _transaction = null;
                if (connection != null)
                {
                    if (connection.State == System.Data.ConnectionState.Open)
                    {
                        connection.Close();
                    }
                    connection.Dispose();
                }
            }
        }

        /// <summary>
        /// CleanUpFile runs even when no transaction is open, so every call deletes the configured
        /// file if it exists.
        /// </summary>
        public void RollbackTransaction()
        {
            if (_transaction != null)
            {
                SqlConnection connection = _transaction.Connection;
                _transaction.Rollback();
                _transaction.Dispose();
                _transaction = null;
                if (connection != null)
                {
                    if (connection.State == System.Data.ConnectionState.Open)
                    {
                        connection.Close();
                    }
                    connection.Dispose();
                }
            }
            CleanUpFile();
        }

        #endregion


        #region helpers:
        private void CleanUpFile()
        {
            string filepath = (string)Facade.Settings.GetSetting(9000, (byte)OtherSettings.AccountingTransFileFolder, OpusInformation.ActiveComputer_ComputerID, SettingType.Computer);
            if (!string.IsNullOrEmpty(filepath) && File.Exists(filepath))
            {
                File.Delete(filepath);
            }
        }

        /// <summary>
        /// Error goes to logger.Error, Warning to logger.Warn, and every other level to
        /// logger.Info.
        /// </summary>
        private void reportProblem(string message, TraceLevel level = TraceLevel.Warning)
        {
            string output = "DEBUG";
            switch (level)
            {
                case TraceLevel.Error:
                    logger.Error(message);
                    output += "/ERROR: " + message;
                    break;
                case TraceLevel.Warning:
                    logger.Warn(message);
                    output += "/WARNING: " + message;
                    break;
                case TraceLevel.Off:
                case TraceLevel.Info:
                case TraceLevel.Verbose:
                default:
                    logger.Info(message);
                    output += "/INFO: " + message;
                    break;
            }
        }
        #endregion


        /// <summary>
        /// Any export not yet committed is rolled back here, and its file is deleted.
        /// </summary>
        public void Dispose()
        {
            RollbackTransaction();
            if (_logger != null)
            {
                _logger = null;
            }
        }
    }
}
