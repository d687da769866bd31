// For 007's turnover window frmOmsetn and its export history frmOverfor: the export's transaction on the controller's
// side. The window writes the journal marks on its own connection (AdoConExp) and commits or rolls back that first;
// CommitExport/RollbackExport then end the export that this controller opened (the Brilato file export of
// CreateDevis, an Agresso file left open by FillExportEconomyAccounts). The Agresso export's amounts are those of the
// export's own EcoExportItem rows, per internal account, as 007 writes them.
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using OPUS.BusinessLogic.DA;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Interfaces;
using OPUS.Main;

namespace OPUS.BusinessLogic.Controllers
{
    public partial class EconomyController
    {
        // The export whose transaction is still open (null: none).
        private IEconomyExport _openExport;

        /// <summary>The Brilato file export (Facade.Economy.Brilato.PerformExport); its transaction stays open until
        /// CommitExport or RollbackExport.</summary>
        public BrilatoEconomyController Brilato
        {
            get
            {
                var brilato = _openExport as BrilatoEconomyController;
                if (brilato == null)
                {
                    RollbackExport();
                    brilato = new BrilatoEconomyController();
                    _openExport = brilato;
                }
                return brilato;
            }
        }

        /// <summary>Writes the Agresso file of the export from its EcoExportItem amounts. With leaveOpen the transaction
        /// stays open for CommitExport/RollbackExport; otherwise it is committed on success and rolled back on failure.</summary>
        public bool FillExportEconomyAccounts(int ecoExportID, DateTime refDate, bool leaveOpen, string exportNumber)
        {
            RollbackExport();
            var accounts = new ExportEconomyAccounts();
            var parameters = new List<SqlParameter> { new SqlParameter("@EcoExport_ID", ecoExportID) };
            DataSet ds = DatabaseFactory.ExecuteDataSet("SELECT InternalAccount, SUM(Amount) AS Amount FROM EcoExportItem " +
                "WHERE EcoExport_ID = @EcoExport_ID GROUP BY InternalAccount", null, parameters);
            foreach (DataRow row in ds.Tables[0].Rows)
                accounts.IncreaseAmount((EconomiAccountInternNo)Convert.ToInt32(row["InternalAccount"]), Convert.ToDouble(row["Amount"]));

            var agresso = new AgressoController { SpecialCounty = SpecialCounty };
            _openExport = agresso;
            bool ok = false;
            try
            {
                agresso.BeginTransaction();
                ok = agresso.PerformExport(ecoExportID, accounts, refDate, exportNumber);
            }
            finally
            {
                if (!ok)
                    RollbackExport();
                else if (!leaveOpen)
                    CommitExport();
            }
            return ok;
        }

        /// <summary>Writes the Agresso file of an earlier export again (frmOverfor's history), under its export number.</summary>
        public bool ReCreateFile(int ecoExportID, string exportNumber)
        {
            return FillExportEconomyAccounts(ecoExportID, DateTime.Now, false, exportNumber);
        }

        /// <summary>Stores the answer of the receiving system for a sent file (FileEcoExport.ResponseMessage), as the
        /// export's data layer does for its own files.</summary>
        public void UpdateFileEcoExportStatus(int fileEcoExportID, string responseMessage)
        {
            new OPUS.DataAccess.Main.dsOpusEcoExport().UpdateFileEcoExportStatus(Facade.Connection.LoginInfo.ConnectionString, fileEcoExportID, responseMessage);
        }

        /// <summary>Commits the open export, if any.</summary>
        public void CommitExport()
        {
            IEconomyExport export = _openExport;
            _openExport = null;
            if (export != null)
                export.CommitTranscation();
        }

        /// <summary>Rolls the open export back, if any (a file it wrote is removed with it).</summary>
        public void RollbackExport()
        {
            IEconomyExport export = _openExport;
            _openExport = null;
            if (export != null)
                export.RollbackTransaction();
        }
    }
}
