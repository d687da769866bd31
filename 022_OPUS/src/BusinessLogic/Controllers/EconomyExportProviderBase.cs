using OPUS.BusinessLogic.DA;
using OPUS.BusinessLogic.DA.ADO;
using static OPUS.BusinessLogic.Facade;
using OPUS.BusinessLogic.Helpers;
using OPUS.BusinessLogic.Interfaces;
using OPUS.Main;
using System;
using System.Data;
using System.Data.SqlClient;

namespace OPUS.BusinessLogic.Controllers
{
    /// <summary>
    /// Base export provider; OrganiseAndWriteEcoExportItemLines and PerformExport throw unless a
    /// child provider overrides them.
    /// </summary>
    internal class EconomyExportProviderBase : IEconomyExport
    {
        private int _latestEcoExportID = -1;
        protected SqlTransaction transaction;
        // The connection that the current transaction uses.
        private SqlConnection connection;

        internal dsAccounts dsAccounts { get; private set; }
        internal dsEcoExport dsEcoExport { get; private set; }


        #region Internal methods that are available to child providers


        public virtual int ExpectedNumberOfStepsDuringExport
        {
            get { return 0; }
        }

        public virtual int WriteEcoExportLine(bool isExternal = false)
        {
            DateTime fin_from = this.dsAccounts.FinancialYearFrom;
            DateTime fin_to = this.dsAccounts.FinancialYearTo;
            // The new ID is remembered so RollbackTransaction or Dispose can delete this export if
            // it is never committed.
            this._latestEcoExportID = dsEcoExport.InsertNewEcoExport(fin_from, fin_to, isExternal, 0);
            return this._latestEcoExportID;
        }

        public virtual void OrganiseAndWriteEcoExportItemLines(int ecoExportID, Entities.ExportEconomyAccounts ecoAccountsInfo)
        {
            throw new NotImplementedException(this.ToString() + " does not implement OrganiseAndWriteEcoExportItemLines");
        }

        public virtual dsEcoExport.EcoExportItemRow WriteEcoExportItemLine(int ecoExportID, EconomiAccountInternNo economiAccountInternNo, double amount, string comment)
        {
            // Accounts come from the set loaded in BeginTransaction, so only accounts of the
            // current business can be resolved.
            dsAccounts.AccountRow accountRow = this.dsAccounts.GetAccountRowByInternalNumber(economiAccountInternNo);

            string resp = OpusInformation.ActiveEmployee_LicenceID.ToString();

            dsEcoExport.EcoExportItemRow row = dsEcoExport.InsertNewEcoExportItem(
                ecoExportID,
                accountRow,
                amount,
                comment,
                resp,
                false);

            return row;
        }

        public virtual bool PerformExport(int ecoExportID, Entities.ExportEconomyAccounts ecoAccountsInfo)
        {
            throw new NotImplementedException(this.ToString() + " does not implement PerformExport");
        }

        public virtual bool PerformExport(int ecoExportID, Entities.ExportEconomyAccounts ecoAccountsInfo, DateTime? refDate, string exportNumber = null)
        {
            throw new NotImplementedException(this.ToString() + " does not implement PerformExport");
        }

        public virtual int GetNextEcoExportNumber()
        {
            return dsEcoExport.GetNextEcoExportNumberByBusiness();
        }



        #endregion


        #region IDataAccessObject


        /// <summary>
        /// Calling this again first rolls back an uncommitted export from the previous run, then
        /// opens a fresh connection and reloads the datasets.
        /// </summary>
        public virtual void BeginTransaction()
        {
            // Clean up after any possible previous transactions that may have been running that were not committed or rolledback.
            this.RollbackTransaction();

            // initiate a new Database connection for the given provider implementing the export
            this.connection = Connection.CreateConnection();

            // initiate a new ADO.NET dataset
            this.dsAccounts = new dsAccounts();

            // let the dataset use our connection
            this.dsAccounts.Connection = this.connection;

            // read all accounts associated with current business
            this.dsAccounts.LoadAccountsByBusinessLicense();

            // initiate a new dsEcoExport ADO.NET dataset
            this.dsEcoExport = new dsEcoExport();
            this.dsEcoExport.Connection = this.connection;
        }

        public virtual void CommitTranscation()
        {
            if (this.connection != null)
            {
                if (this.connection.State == ConnectionState.Open)
                {
                    this.connection.Close();
                }
                this.connection.Dispose();
            }
            this.connection = null;
            // Clearing the ID makes the later RollbackTransaction from Dispose keep the committed
            // export.
            _latestEcoExportID = 0;
        }

        public virtual void RollbackTransaction()
        {
            // Remove the export written by the current transaction.
            if (_latestEcoExportID > 0)
            {
                // Only the most recently written export is tracked; an ID of zero or below means
                // nothing to delete.
                DatabaseFactory.ExecuteNonQuery("DELETE FROM EcoExport WHERE EcoExportID = " + _latestEcoExportID.ToString());
                DatabaseFactory.ExecuteNonQuery("DELETE FROM EcoExportItem WHERE EcoExport_ID = " + _latestEcoExportID.ToString());
                _latestEcoExportID = 0;
            }

            if (this.connection != null)
            {
                if (this.connection.State == ConnectionState.Open)
                {
                    this.connection.Close();
                }
                this.connection.Dispose();
            }
            this.connection = null;
        }

        /// <summary>
        /// Streng taget beliggende i interfacet IDisposable.
        /// Frigiverne de ressourcer der er forbundet med instantierne.
        /// Den benyttes i using-metoden: using (IDesposable obj = new IDesposable())...
        /// </summary>
        public void Dispose()
        {
            // Transaktionen fejlede måske
            this.RollbackTransaction();

            // close and dispose of the Accounts Data Set (if an exception occured it might not have been properly closed)
            if (this.dsAccounts != null)
            {
                // Dispose always calls RollbackTransaction, so an export survives only if
                // CommitTranscation ran first.
                this.dsAccounts.Dispose();
            }

            // close and dispose of the Ecox Export Data Set (if an exception occured it might not have been properly closed)
            if (this.dsEcoExport != null)
            {
                this.dsEcoExport.Dispose();
            }
        }

        #endregion
    }
}
