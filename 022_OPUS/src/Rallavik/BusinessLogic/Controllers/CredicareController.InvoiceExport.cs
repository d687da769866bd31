// Members of CredicareController moved unchanged out of CredicareController.cs: the scheduled (automatic) export.
// They wait for Facade.Economy.InvoiceExport's export engine (ExportInvoices, with EconomyExportProviderBase and its
// typed DataSets) and its scheduled-export queries (GetBusinessWithScheduledInvoiceExport, ...), which stand nowhere.
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Windows.Forms;
using System.Security.Cryptography.X509Certificates;
using System.Text;
using System.Net.Security;
using System.Net;
using System.ServiceModel;
using Chilkat;
using OPUS.BusinessLogic.CredicareWebService;
using System.Data.SqlClient;
using OPUS.BusinessLogic.Helpers;
using OPUS.BusinessLogic.Enums;
using OPUS.BusinessLogic.EventArg;

namespace OPUS.BusinessLogic.Controllers
{
    public partial class CredicareController
    {
        /// <summary>
        /// Businesses with their own schedule run first, then enterprise schedules. An exception in
        /// the first step skips the enterprise step.
        /// </summary>
        public void CredicareAutoExport(int userID)
        {
            try
            {
                AutoExportBusiness(userID);
                AutoExportEnterprise(userID);
            }
            catch (Exception ex)
            {
                WriteLog(ex.ToString());
            }
        }

        private void AutoExportBusiness(int userID)
        {
            DataTable businessWithScheduledInvoiceExport = Facade.Economy.InvoiceExport.GetBusinessWithScheduledInvoiceExport();

            if (businessWithScheduledInvoiceExport.Rows.Count > 0)
            {
                foreach (DataRow dr in businessWithScheduledInvoiceExport.Rows)
                {
                    // Only schedules whose export format is CREDICARE are processed here. Rows for
                    // other formats are ignored.
                    if ((ExportFormatEnum)Enum.ToObject(typeof(ExportFormatEnum), dr["ExportFileType"]) == ExportFormatEnum.CREDICARE)
                    {
                        int blID = (int)dr["BusinessLicenseID"];
                        DateTime exportInvoiceDate = (DateTime)dr["ExportInvoiceDate"];
                        bool rollbackFees = (bool)dr["RollbackFeesForCredicare"];

                        CredicareExportBusiness(blID, exportInvoiceDate, userID, rollbackFees);
                    }
                }
            }
        }

        private void AutoExportEnterprise(int userID)
        {
            DataTable enterpriseWithScheduledInvoiceExport = Facade.Economy.InvoiceExport.GetEnterprisesWithScheduledInvoiceExport();

            if (enterpriseWithScheduledInvoiceExport.Rows.Count > 0)
            {
                foreach (DataRow dr in enterpriseWithScheduledInvoiceExport.Rows)
                {
                    int enterpriseId = (int)dr["ActorID"];
                    List<int> exportingBusinesses = Facade.Economy.InvoiceExport.GetExportingBlids(enterpriseId);

                    if (exportingBusinesses.Count > 0)
                    {
                        // Every business in the enterprise is exported with the enterprise's date
                        // and fee setting, not its own.
                        if ((ExportFormatEnum)Enum.ToObject(typeof(ExportFormatEnum), dr["ExportFileType"]) == ExportFormatEnum.CREDICARE)
                        {
                            DateTime exportInvoiceDate = (DateTime)dr["ExportInvoiceDate"];
                            bool rollbackFees = (bool)dr["RollbackFeesForCredicare"];

                            foreach (int blID in exportingBusinesses)
                            {
                                CredicareExportBusiness(blID, exportInvoiceDate, userID, rollbackFees);
                            }
                        }
                    }
                }
            }
        }

        private void CreditReminderFee(int invoiceID)
        {
            int journalID = Facade.Economy.InvoiceExport.GtalsaNixIDForRollbackFees(invoiceID);

            // -1 means no journal entry to credit, so no event is raised.
            if (journalID != -1)
            {
                CreditFeesForCredicareEventArgs args = new CreditFeesForCredicareEventArgs(journalID);

                if ((CreditFeesForCredicare != null))
                {
                    CreditFeesForCredicare(this, args);
                }
            }
        }

        /// <summary>
        /// Fees are credited before the export so the exported invoices no longer carry them. The
        /// re-export step runs even when no new invoices were found, so earlier unsent batches
        /// still go out. Any exception stops this business only; the caller moves on to the next
        /// one.
        /// </summary>
        private void CredicareExportBusiness(int blID, DateTime exportInvoiceDate, int userID, bool rollbackFees)
        {
            try
            {
                List<int> invoiceIDs = CredicareInvoiceIDs(blID, exportInvoiceDate);

                //invoices found, export and progress
                if (invoiceIDs.Count > 0)
                {
                    // do that former checkbox thing and export all the invoices
                    if (rollbackFees)
                    {
                        foreach (int invoiceID in invoiceIDs)
                        {
                            // The crediting itself is done by whoever handles
                            // CreditFeesForCredicare. With no subscriber, no fee is credited, but
                            // the export still goes ahead.
                            if (Facade.Economy.InvoiceExport.HasInvoiceRemainderFee(invoiceID))
                            {
                                CreditReminderFee(invoiceID);
                            }
                        }
                    }

                    string exportInfo = "";
                    Facade.Economy.InvoiceExport.ExportInvoices(ExportFormatEnum.CREDICARE, "", userID, InvoiceStatusEnum.CREATED, invoiceIDs, out exportInfo);
                }

                //export result, re-export all invoiceIDs in initiated exports
                AutoReExportBatch(blID, exportInvoiceDate);
            }
            catch (Exception ex)
            {
                WriteLog(ex.ToString());
            }
        }

        /// <summary>
        /// Returns the IDs of invoices for one business that qualify under the export date. The
        /// list is empty when none qualify.
        /// </summary>
        private List<int> CredicareInvoiceIDs(int blID, DateTime exportInvoiceDate)
        {
            List<int> selectedInvoiceIDs = new List<int>();

            //only to export down to exportInvoiceDate
            List<int> businessIDs = new List<int>();
            businessIDs.Add(blID);

            DataSet ds = Facade.Economy.InvoiceExport.GetInvoiceRowsForCredicareExport(businessIDs, exportInvoiceDate);
            if (ds.Tables[0].Rows.Count > 0)
            {
                foreach (DataRow dr in ds.Tables[0].Rows)
                {
                    selectedInvoiceIDs.Add((int)dr["ID"]);
                }

            }

            return selectedInvoiceIDs;
        }
    }
}
