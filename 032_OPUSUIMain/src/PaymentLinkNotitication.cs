/*
 * Sends a text message with a payment link for each invoice in an exported invoice batch, for
 * SveaFinans and PayEx exports. SMSNotification chooses the method for the export format. That
 * method loads the batch rows from its controller and skips rows without a positive customer SSN.
 * It texts the guardian's mobile when a guardian SSN is present and stores an SMS only when the
 * number passes CheckMobile and the row has a payment link. The two methods differ only in the
 * controller and query they use.
 */
using System;
using System.Data;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.Enums;
using OPUS.General;

namespace OPUS.UI.Main
{
    public class PaymentLinkNotitication
    {
        public PaymentLinkNotitication()
        { }

        public void SMSNotification(ExportFormatEnum exportFormat, Guid exportedInvoiceBatchGUID, int employeeID, int businessID)
        {
            // Any other export format sends nothing.
            if(exportFormat == ExportFormatEnum.SveaFinans)
                SveaFinansSMS(exportedInvoiceBatchGUID, employeeID, businessID);
            else if(exportFormat == ExportFormatEnum.PayEx)
                PayExSMS(exportedInvoiceBatchGUID, employeeID, businessID);
        }

        private void PayExSMS(Guid exportedInvoiceBatchGUID, int employeeID, int businessID)
        {
            PayExController control = new PayExController();

            DataSet ds = control.GetPayExExportedInvoices(exportedInvoiceBatchGUID);

            foreach (DataRow dr in ds.Tables[0].Rows)
            {
                // Rows whose SSN does not convert to a number above zero are skipped, so no text
                // is prepared for them.
                if (OpusConvertDBNull.NullToInt(dr["CustomerSSN"]) > 0)
                {
                    int customerID = (int)dr["CustomerID"];

                    SMS smsService = new SMS(businessID);

                    string mobilephone = OpusConvertDBNull.NullToString(dr["CustomerPhoneMobile"]);

                    // A non-empty guardian SSN redirects the text to the guardian's mobile, even
                    // when that number is blank; CheckMobile then decides whether it is usable.
                    if (!string.IsNullOrEmpty(OpusConvertDBNull.NullToString(dr["GuardianSSN"])))
                        mobilephone = OpusConvertDBNull.NullToString(dr["GuardianPhoneMobile"]);

                    string checkResult = "";
                    // CheckMobile takes the number by ref, so the number passed on below is
                    // whatever CheckMobile leaves in it.
                    if (smsService.CheckMobile(ref mobilephone, ref checkResult) && dr["PaymentLink"] != DBNull.Value)
                    {
                        // Rows with a DBNull PaymentLink get no text, and the rest
                        // of the batch goes on.
                        Data.Main.DataSMS dsms = smsService.SetupSMSPaymentInfo((int)dr["CustomerID"], mobilephone, employeeID, businessID, DateTime.Now, (string)dr["PaymentLink"]);

                        // The prepared record is saved through UpdateSMS together with the set
                        // fetched for booking id -1.
                        DataSet sms = smsService.GetSMSByBookingID(-1);
                        smsService.UpdateSMS(sms, dsms);
                    }
                }
            }
        }

        private void SveaFinansSMS(Guid exportedInvoiceBatchGUID, int employeeID, int businessID)
        {
            SveaFinansController control = new SveaFinansController();

            DataSet ds = control.GetSveaFinansExportedInvoices(exportedInvoiceBatchGUID);

            // Same row filtering and recipient choice as PayExSMS, applied to the SveaFinans
            // batch.
            foreach (DataRow dr in ds.Tables[0].Rows)
            {
                if (OpusConvertDBNull.NullToInt(dr["CustomerSSN"]) > 0)
                {
                    int customerID = (int)dr["CustomerID"];

                    SMS smsService = new SMS(businessID);

                    string mobilephone = OpusConvertDBNull.NullToString(dr["CustomerPhoneMobile"]);

                    if (!string.IsNullOrEmpty(OpusConvertDBNull.NullToString(dr["GuardianSSN"])))
                        mobilephone = OpusConvertDBNull.NullToString(dr["GuardianPhoneMobile"]);

                    string checkResult = "";
                    if (smsService.CheckMobile(ref mobilephone, ref checkResult) && dr["PaymentLink"] != DBNull.Value)
                    {
                        Data.Main.DataSMS dsms = smsService.SetupSMSPaymentInfo((int)dr["CustomerID"], mobilephone, employeeID, businessID, DateTime.Now, (string)dr["PaymentLink"]);

                        DataSet sms = smsService.GetSMSByBookingID(-1);
                        smsService.UpdateSMS(sms, dsms);
                    }
                }
            }
        }
    }
}
