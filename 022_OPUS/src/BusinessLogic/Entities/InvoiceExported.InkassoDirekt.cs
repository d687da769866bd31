// The four InkassoDirekt posts that ToInkassoDirektFormat builds (case, debtor, debtor's other address, invoice):
// their fields follow their names and the entity's fields. The record layout of the collection agency stands in no other
// file: each post is its number (InkassoDirektPost) followed by its fields, separated by ';'.
using System;
using System.Globalization;

namespace OPUS.BusinessLogic.Entities
{
    public partial class InvoiceExported
    {
        private static string InkassoPost(InkassoDirektPost post, params object[] fields)
        {
            string[] values = new string[fields.Length + 1];
            values[0] = ((int)post).ToString(CultureInfo.InvariantCulture);
            for (int i = 0; i < fields.Length; i++)
            {
                object f = fields[i];
                if (f is DateTime)
                    values[i + 1] = ((DateTime)f).ToString("yyyyMMdd", CultureInfo.InvariantCulture);
                else if (f is double)
                    values[i + 1] = ((double)f).ToString("0.00", CultureInfo.InvariantCulture);
                else
                    values[i + 1] = f == null ? "" : f.ToString().Replace(";", ",");
            }
            return string.Join(";", values);
        }

        private string CreateÄrendePost()
        {
            return InkassoPost(InkassoDirektPost.ÄRENDE, FormatInvoiceNumber(), _InvoiceOCR, _Sender, _CostCenter, _BusinessOCR);
        }

        private string CreateGäldenärPost()
        {
            return InkassoPost(InkassoDirektPost.GÄLDENÄR, _PatientNumber, _PatientPersonalNumber, _PatientLastName, _PatientFirstName,
                _PatientAddress, _PatientAddress2, _PatientPostalCode, _PatientCity, _PatientPhoneHome);
        }

        private string CreateGäldenärAltAdressPost()
        {
            return InkassoPost(InkassoDirektPost.GÄLDENÄR_ALT_ADRESS, _GuardianSSN, _GuardianLastName, _GuardianFirstName,
                _GuardianAddress, _GuardianAddress2, _GuardianPostalCode, _GuardianCity, _GuardianPhoneHome);
        }

        private string CreateFakturaPost()
        {
            return InkassoPost(InkassoDirektPost.FAKTURA, FormatInvoiceNumber(), _InvoiceDate, _InvoiceDueDate, _InvoiceOrgAmount, _InvoiceRemainingAmount);
        }
    }
}
