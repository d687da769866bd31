/*
 * Internal economy-export contract; by extending IDaoBase, every implementer also provides
 * BeginTransaction, CommitTranscation, RollbackTransaction and Dispose.
 */
using OPUS.BusinessLogic.DA.ADO;
using OPUS.BusinessLogic.Helpers;
using OPUS.Main;

namespace OPUS.BusinessLogic.Interfaces
{
    internal interface IEconomyExport : IDaoBase
    {
        int ExpectedNumberOfStepsDuringExport { get; }
        int WriteEcoExportLine(bool isExternal = false);
        void OrganiseAndWriteEcoExportItemLines(int ecoExportID, Entities.ExportEconomyAccounts ecoAccountsInfo);
        /// <summary>
        /// Writes one item line for an account under an export ID and returns the inserted row.
        /// </summary>
        dsEcoExport.EcoExportItemRow WriteEcoExportItemLine(int ecoExportID, EconomiAccountInternNo economiAccountInternNo, double amount, string comment);
        bool PerformExport(int ecoExportID, Entities.ExportEconomyAccounts ecoAccountsInfo);
        int GetNextEcoExportNumber();
    }
}
