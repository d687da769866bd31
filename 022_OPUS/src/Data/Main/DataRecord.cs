/*
 * Carries the values of one booking record as settable properties: ids, record and printout texts,
 * codes, status, invoicing, amount, price and insurance codes, a price rate, a treatment date, a
 * test flag and a Delete flag. Most values are nullable, so "not given" can be told apart from
 * zero or false, and the class does no checking of its own.
 */
using System;

namespace OPUS.Data.Main
{
    public class DataRecord
    {
        /// <summary>
        /// Auto-property with no backing field; null until assigned.
        /// </summary>
        public int? StudentActorId { get; set; }
        private int? _customerID;
        private int? _employeeLicenseID;
        private int? _businessLicenseID;
        /// <summary>
        /// Record text, printout text and status start as "", while the price and insurance codes
        /// below have no initializer and start as null, so callers reading these strings must
        /// handle both an empty and a null value.
        /// </summary>
        private string _recordText = "";
        private string _printoutText = "";
        private int? _code;
        private string _status = "";
        private bool? _invoiced;
        private decimal? _amount;
        /// <summary>
        /// Test and ReferencedID are set to null explicitly, which is also the default for nullable
        /// fields.
        /// </summary>
        private bool? _test = null;
        private OPUS.Main.ePriceRate _priceRate;
        private string _priceCode;
        private string _insuranceCode;
        /// <summary>
        /// Unlike the other flags, Delete is a plain bool and reads false when never set.
        /// </summary>
        private bool _delete = false;
        private int? _referencedID = null;
        /// <summary>
        /// CodeX and CodeY are separate nullable codes; either may be set without the other.
        /// </summary>
        private int? _codeX;
        private int? _codeY;
        /// <summary>
        /// Null until set; there is no default date.
        /// </summary>
        private DateTime? _treatmentDate;


        public DataRecord()
        {
        }

        #region Properties

        public bool Delete
        {
            get { return _delete; }
            set { _delete = value; }
        }

        public string PrintoutText
        {
            get { return _printoutText; }
            set { _printoutText = value; }
        }

        public string InsuranceCode
        {
            get { return _insuranceCode; }
            set { _insuranceCode = value; }
        }

        public string PriceCode
        {
            get { return _priceCode; }
            set { _priceCode = value; }
        }

        public OPUS.Main.ePriceRate PriceRate
        {
            get { return _priceRate; }
            set { _priceRate = value; }
        }

        public int? CustomerID
        {
            get { return _customerID; }
            set { _customerID = value; }
        }

        public int? ReferencedID
        {
            get { return _referencedID; }
            set { _referencedID = value; }
        }

        public int? EmployeeLicenseID
        {
            get { return _employeeLicenseID; }
            set { _employeeLicenseID = value; }
        }

        public int? BusinessLicenseID
        {
            get { return _businessLicenseID; }
            set { _businessLicenseID = value; }
        }

        public string RecordText
        {
            get { return _recordText; }
            set { _recordText = value; }
        }

        public int? Code
        {
            get { return _code; }
            set { _code = value; }
        }

        public int? CodeX
        {
            get { return _codeX; }
            set { _codeX = value; }
        }

        public int? CodeY
        {
            get { return _codeY; }
            set { _codeY = value; }
        }

        public string Status
        {
            get { return _status; }
            set { _status = value; }
        }

        public bool? Invoiced
        {
            get { return _invoiced; }
            set { _invoiced = value; }
        }

        public decimal? Amount
        {
            get { return _amount; }
            set { _amount = value; }
        }

        public DateTime? TreatmentDate
        {
            get { return _treatmentDate; }
            set { _treatmentDate = value; }
        }

        public bool? Test
        {
            get { return _test; }
            set { _test = value; }
        }

        #endregion
    }
}
