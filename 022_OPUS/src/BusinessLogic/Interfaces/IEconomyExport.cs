/*
 * Economy-export contract that declares the transaction methods itself instead of inheriting them,
 * so it carries no Dispose.
 */
using System;
using OPUS.BusinessLogic.Entities;

namespace OPUS.BusinessLogic.Interfaces
{
    interface IEconomyExport
    {
        int WriteEcoExportLine(bool isExternal = false);
        void OrganiseAndWriteEcoExportItemLines(int ecoExportID, ExportEconomyAccounts ecoAccountsInfo);
        bool PerformExport(int ecoExportID, ExportEconomyAccounts ecoAccountsInfo);
        /// <summary>
        /// Overload adding a nullable reference date and an export number that defaults to null.
        /// </summary>
        bool PerformExport(int ecoExportID, ExportEconomyAccounts ecoAccountsInfo, DateTime? refDate, string exportNumber = null);
        int ExpectedNumberOfStepsDuringExport {get;}
        void BeginTransaction();
        void CommitTranscation();
        void RollbackTransaction();
    }
}
