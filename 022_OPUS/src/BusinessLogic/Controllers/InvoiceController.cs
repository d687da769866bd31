// For 022's SveaFinansController, 007's Journal EHF-reference change, 006's county invoicing screen, 007's Swedish
// invoices' business settings: invoice updates over InvoiceAccessor.
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using OPUS.BusinessLogic.DA.ADO;

namespace OPUS.BusinessLogic.Controllers
{
    public class InvoiceController
    {
        private readonly InvoiceAccessor _accessor = new InvoiceAccessor();

        /// <summary>
        /// Stores a new due date on the invoice.
        /// </summary>
        public void UpdateDueDate(int invoiceID, DateTime dueDate)
        {
            _accessor.UpdateDueDate(invoiceID, dueDate);
        }

        /// <summary>
        /// Stores a new EHF reference on the invoice.
        /// </summary>
        public void UpdateEHFReference(int invoiceID, string ehfReference)
        {
            _accessor.UpdateEHFReference(invoiceID, ehfReference);
        }
   
        /// <summary>
        /// The business row (Business, by its ActorID) with its invoice settings: AccountType, InvoiceNo, DaysToDue ...
        /// </summary>
        public DataTable GetBusinessSettings(int businessID)
        {
            return _accessor.GetBusinessSettings(businessID);
        }

        /// <summary>
        /// One invoice to the county (006's frmCountyInvoicing) of the patients' journal rows in journalIDs, in one
        /// transaction over InvoiceAccessor's pieces: the invoice row (its amount the rows' fees), its code 22000 journal
        /// line (text InvoiceController_CreateInvoice of the invoice number and sum, as 055's scheduler invoice writes it),
        /// and the rows marked invoiced on it. Returns the invoice ID, or 0 with the error text in error.
        /// </summary>
        public int CreateInvoice(List<int> journalIDs, int employeeLicenseID, int businessID, int countyID, int userID, ref string error)
        {
            SqlTransaction sqlTrans = null;
            SqlConnection connection = null;
            try
            {
                DataTable businessSettings = _accessor.GetBusinessSettings(businessID);
                double amount = _accessor.GetAmount(string.Join(",", journalIDs));
                sqlTrans = Facade.Connection.StartTransaction();
                connection = sqlTrans.Connection;
                int faktID = _accessor.CreateInvoiceRow(employeeLicenseID, countyID, amount, businessSettings, sqlTrans, out int invoiceNumber);
                string text = string.Format(Properties.Resources.InvoiceController_CreateInvoice, invoiceNumber, amount.ToString(".00"));
                _accessor.CreateInvoiceJournalRow(employeeLicenseID, countyID, amount, faktID, text, userID, businessSettings, sqlTrans);
                _accessor.StalsaNixRowsInvoiced(journalIDs, faktID, sqlTrans);
                sqlTrans.Commit();
                return faktID;
            }
            catch (Exception ex)
            {
                if (sqlTrans != null && sqlTrans.Connection != null)
                    sqlTrans.Rollback();
                error = ex.Message;
                return 0;
            }
            finally
            {
                if (sqlTrans != null)
                    sqlTrans.Dispose();
                if (connection != null)
                    connection.Dispose();
            }
        }
    }
}
