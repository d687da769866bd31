/*
 * Maps one exported invoice row, joined with customer and guardian details, into properties,
 * turning each DBNull in an optional column into null. Customer columns fill the Patient
 * properties, and the personal number is taken from one of two columns depending on the customer
 * number. The row's DataTable is kept in Table. FormatInvoiceNumber then builds the invoice number
 * text from the invoice number, the NoX value and the PL flag.
 */
using System;
using System.Data;
using OPUS.BusinessLogic.Enums;

namespace OPUS.BusinessLogic.Entities
{
    public class ExportedInvoicesEntity
    {
        public Guid _ExportedInvoicesGUID { get; set; }
        public Guid _ExportedInvoiceBatch_GUID { get; set; }
        public int _Betaling_ID { get; set; }
        public int _BusinessActor_ID { get; set; }
        public int? _InvoiceNumber { get; set; }
        public int? _InvoiceNumberNoX { get; set; }
        public bool _isPL { get; set; }
        public string _InvoiceOCR { get; set; }
        public string _PatientNumber { get; set; }
        public string _PatientFirstName { get; set; }
        public string _PatientLastName { get; set; }
        public string _PatientPersonalNumber { get; set; }
        public string _PatientAddress { get; set; }
        public string _PatientAddress2 { get; set; }
        public string _PatientPostalCode { get; set; }
        public string _PatientCity { get; set; }
        public string _PatientPhoneHome { get; set; }
        public string _PatientFax { get; set; }
        public string _GuardianSSN { get; set; }
        public string _GuardianFirstName { get; set; }
        public string _GuardianLastName { get; set; }
        public string _GuardianAddress { get; set; }
        public string _GuardianAddress2 { get; set; }
        public string _GuardianPostalCode { get; set; }
        public string _GuardianCity { get; set; }
        public string _GuardianPhoneHome { get; set; }
        public DateTime? _InvoiceDate { get; set; }
        public double? _InvoiceOrgAmount { get; set; }
        public double? _InvoiceRemainingAmount { get; set; }
        public DateTime? _InvoiceDueDate { get; set; }
        public DateTime? _InvoicePayedDate { get; set; }
        public DateTime? _InvoiceReminderDate { get; set; }
        public string _Sender { get; set; }
        public string _CostCenter { get; set; }
        public string _BusinessOCR { get; set; }
        public short? _StatusBeforeExport { get; set; }
        /// <summary>
        /// The table the source row belongs to, set by the DataRow constructor; it stays null when
        /// the empty constructor is used.
        /// </summary>
        public DataTable Table { get; set; }

        public ExportedInvoicesEntity()
        {
        }

        public ExportedInvoicesEntity(DataRow row)
        {
            // These four key columns are unboxed without a null check, so DBNull in any of them
            // throws InvalidCastException.
            this._ExportedInvoicesGUID = (Guid)row["ExportedInvoicesGUID"];
            this._ExportedInvoiceBatch_GUID = (Guid)row["ExportedInvoiceBatch_GUID"];
            this._Betaling_ID = (int)row["Betaling_ID"];
            this._BusinessActor_ID = (int)row["BusinessActor_ID"];
            this.Table = row.Table;

            // Optional columns follow one pattern: DBNull gives null, and anything else is unboxed
            // to the exact property type, so the column type must match, e.g. StatusBeforeExport
            // must hold a short, not an int.
            if (row["InvoiceNumber"] is System.DBNull) { this._InvoiceNumber = null; } else { this._InvoiceNumber = (int)row["InvoiceNumber"]; }
            if (row["InvoiceOCR"] is System.DBNull) { this._InvoiceOCR = null; } else { this._InvoiceOCR = (string)row["InvoiceOCR"]; }
            if (row["StatusBeforeExport"] is System.DBNull) { this._StatusBeforeExport = null; } else { this._StatusBeforeExport = (short)row["StatusBeforeExport"]; }

            // The Customer name columns feed the Patient name properties, and the same
            // Customer-to-Patient mapping holds for the address and phone columns below.
            if (row["CustomerFirstName"] is System.DBNull) { this._PatientFirstName = null; } else { this._PatientFirstName = (string)row["CustomerFirstName"]; }
            if (row["CustomerLastName"] is System.DBNull) { this._PatientLastName = null; } else { this._PatientLastName = (string)row["CustomerLastName"]; }

            // ToString turns a DBNull CustomerSSN into an empty string, so _PatientNumber is never
            // null here and the branch below is skipped.
            this._PatientNumber = row["CustomerSSN"].ToString();
            var pNo = this._PatientNumber;

            // Stays null unless a number is present and the matching source column is not DBNull.
            this._PatientPersonalNumber = null;

            if (!String.IsNullOrEmpty(pNo))
            {
                // A positive customer number takes CustomerPersonalNumber, while zero or negative
                // takes OrgNo; e.g. "4711" uses CustomerPersonalNumber and "0" uses OrgNo. Text
                // that is not a whole number throws FormatException, and a value beyond the long
                // range throws OverflowException.
                if (long.Parse(pNo) > 0) 
                {
                    if(row["CustomerPersonalNumber"] != DBNull.Value)
                        this._PatientPersonalNumber = (string)row["CustomerPersonalNumber"];
                }
                else
                {
                    if (row["OrgNo"] != DBNull.Value)
                        this._PatientPersonalNumber = (string)row["OrgNo"];
                }
            }


            if (row["CustomerAddress"] is System.DBNull) { this._PatientAddress = null; } else { this._PatientAddress = (string)row["CustomerAddress"]; }
            if (row["CustomerAddress2"] is System.DBNull) { this._PatientAddress2 = null; } else { this._PatientAddress2 = (string)row["CustomerAddress2"]; }
            if (row["CustomerPostalCode"] is System.DBNull) { this._PatientPostalCode = null; } else { this._PatientPostalCode = (string)row["CustomerPostalCode"]; }
            if (row["CustomerCity"] is System.DBNull) { this._PatientCity = null; } else { this._PatientCity = (string)row["CustomerCity"]; }
            if (row["CustomerPhoneHome"] is System.DBNull) { this._PatientPhoneHome = null; } else { this._PatientPhoneHome = (string)row["CustomerPhoneHome"]; }
            if (row["CustomerFax"] is System.DBNull) { this._PatientFax = null; } else { this._PatientFax = (string)row["CustomerFax"]; }

            //Guardian
            if (row["GuardianFirstName"] is System.DBNull) { this._GuardianFirstName = null; } else { this._GuardianFirstName = (string)row["GuardianFirstName"]; }
            if (row["GuardianLastName"] is System.DBNull) { this._GuardianLastName = null; } else { this._GuardianLastName = (string)row["GuardianLastName"]; }
            if (row["GuardianAddress"] is System.DBNull) { this._GuardianAddress = null; } else { this._GuardianAddress = (string)row["GuardianAddress"]; }
            if (row["GuardianAddress2"] is System.DBNull) { this._GuardianAddress2 = null; } else { this._GuardianAddress2 = (string)row["GuardianAddress2"]; }
            if (row["GuardianPostalCode"] is System.DBNull) { this._GuardianPostalCode = null; } else { this._GuardianPostalCode = (string)row["GuardianPostalCode"]; }
            if (row["GuardianCity"] is System.DBNull) { this._GuardianCity = null; } else { this._GuardianCity = (string)row["GuardianCity"]; }
            if (row["GuardianPhoneHome"] is System.DBNull) { this._GuardianPhoneHome = null; } else { this._GuardianPhoneHome = (string)row["GuardianPhoneHome"]; }


            if (row["InvoiceDate"] is System.DBNull) { this._InvoiceDate = null; } else { this._InvoiceDate = (DateTime)row["InvoiceDate"]; }
            if (row["InvoiceOrgAmount"] is System.DBNull) { this._InvoiceOrgAmount = null; } else { this._InvoiceOrgAmount = (double)row["InvoiceOrgAmount"]; }
            if (row["InvoiceRemainingAmount"] is System.DBNull) { this._InvoiceRemainingAmount = null; } else { this._InvoiceRemainingAmount = (double)row["InvoiceRemainingAmount"]; }
            if (row["InvoiceDueDate"] is System.DBNull) { this._InvoiceDueDate = null; } else { this._InvoiceDueDate = (DateTime)row["InvoiceDueDate"]; }
            if (row["InvoicePayedDate"] is System.DBNull) { this._InvoicePayedDate = null; } else { this._InvoicePayedDate = (DateTime)row["InvoicePayedDate"]; }
            if (row["InvoiceReminderDate"] is System.DBNull) { this._InvoiceReminderDate = null; } else { this._InvoiceReminderDate = (DateTime)row["InvoiceReminderDate"]; }
            if (row["Sender"] is System.DBNull) { this._Sender = null; } else { this._Sender = (string)row["Sender"]; }
            if (row["CostCenter"] is System.DBNull) { this._CostCenter = null; } else { this._CostCenter = (string)row["CostCenter"]; }
            if (row["BusinessOCR"] is System.DBNull) { this._BusinessOCR = null; } else { this._BusinessOCR = (string)row["BusinessOCR"]; }

            // NoX is unboxed as a short and widened into the int? property.
            if (row["NoX"] is System.DBNull) { this._InvoiceNumberNoX = null; } else { this._InvoiceNumberNoX = (short)row["NoX"]; }
            // Only the presence of PL matters: any non-null value, even false or zero, sets _isPL
            // to true.
            if (row["PL"] is System.DBNull) { this._isPL = false; } else { this._isPL = true; }


            // Same DBNull rule as above, written as a conditional expression.
            this._GuardianSSN = row["GuardianSSN"] is DBNull ? null : (string)row["GuardianSSN"];


        }

        /// <summary>
        /// Is used eg. for export to excell, file etc
        /// </summary>
        /// <returns></returns>
        public string FormatInvoiceNumber()
        {
            string invNo;

            // The prefixed form needs both a NoX value and the PL flag; e.g. invoice 1005 with NoX
            // 2 and PL set gives "BP-1005-2", while without PL it is just "1005".
            if (this._InvoiceNumberNoX != null && this._isPL == true)
            {
                invNo = "BP-" + this._InvoiceNumber.ToString() + "-" + this._InvoiceNumberNoX.ToString();
            }
            else
            {
                // A null invoice number formats as an empty string, since a nullable's ToString
                // returns "" when it has no value; in the prefixed branch the same gives e.g.
                // "BP--2".
                invNo = this._InvoiceNumber.ToString();
            }

            return invNo;
        }
    }
}
