/*
 * Holds the values of one treatment line on a booking as a plain settable record: customer,
 * employee, business and user ids, treatment and price-list GUID strings, a status, a price rate,
 * an amount, a Delete flag and a record id. No property checks or changes what it is given, so any
 * validation is left to the code that fills or reads the record.
 */
namespace OPUS.Data.Main
{
    public class DataBookingTreatmentRecord
    {
        private int _customerID;
        private int _employeeLicenseID;
        private int _businessLicenseID;
        private int _userID;
        /// <summary>
        /// The GUID and status strings start as empty strings rather than null, so a fresh record
        /// reads "" for each of them until a caller assigns something else, including null.
        /// </summary>
        private string _treatmentGUID = "";
        private string _priceListGUID = "";
        private string _insurancePriceListGUID = "";
        private string _status = "";
        /// <summary>
        /// Nullable, so an amount that was never set stays null and can be told apart from an
        /// amount of 0.
        /// </summary>
        private decimal? _amount;
        private OPUS.Main.ePriceRate _priceRate;
        private bool _delete;
        private int _recordID;

        public DataBookingTreatmentRecord() { }

        public int RecordID
        {
            get { return _recordID; }
            set { _recordID = value; }
        }

        public string Status
        {
            get { return _status; }
            set { _status = value; }
        }

        public string InsurancePriceListGUID
        {
            get { return _insurancePriceListGUID; }
            set { _insurancePriceListGUID = value; }
        }

        public string PriceListGUID
        {
            get { return _priceListGUID; }
            set { _priceListGUID = value; }
        }

        public string TreatmentGUID
        {
            get { return _treatmentGUID; }
            set { _treatmentGUID = value; }
        }

        public bool Delete
        {
            get { return _delete; }
            set { _delete = value; }
        }

        public OPUS.Main.ePriceRate PriceRate
        {
            get { return _priceRate; }
            set { _priceRate = value; }
        }

        public int CustomerID
        {
            get { return _customerID; }
            set { _customerID = value; }
        }

        public int UserID
        {
            get { return _userID; }
            set { _userID = value; }
        }

        public int EmployeeLicenseID
        {
            get { return _employeeLicenseID; }
            set { _employeeLicenseID = value; }
        }

        public int BusinessLicenseID
        {
            get { return _businessLicenseID; }
            set { _businessLicenseID = value; }
        }

        public decimal? Amount
        {
            get { return _amount; }
            set { _amount = value; }
        }
    }
}
