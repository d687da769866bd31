/*
 * Customer and CustomerSimple present a customer database row as typed properties. Customer reads
 * the row it gets from MainActor (drActor) through OpusConvertDBNull; when there is no row it
 * falls back to 0, "", false or a default DateTime, and its setters write straight into the row.
 * Some state lives only on the object and never reaches the row: the invoice, reminder and
 * text-record flags, the reminder notes and popup flag, and a lazily built CountySettings. The
 * quitted, deceased and moved flags are derived from whether the matching date column holds a
 * value. CustomerSimple is a lighter ICustomerSimple view that keeps its own row in _dr and reads
 * it through the Functions.NotDBNull helpers.
 */
using System;
using System.Data;
using System.Linq;
using OPUS.General;

namespace OPUS.Data.Main
{
    public class Customer : MainActor
    {
        /// <summary>
        /// These flags and the notes below exist only on this object and are never written to the
        /// row, so each new Customer starts with them false or empty.
        /// </summary>
        private bool _hasInvoice = false;
        private bool _hasReminder = false;
        private string _rememberNotes = "";
        private bool _hasTextRecord = false;
        /// <summary>
        /// Cache that CountySetting fills on the first read.
        /// </summary>
        private CountySettings countySetting = null;


        public Customer()
            : base()
        {
        }

        public Customer(DataRow dr)
            : base(dr)
        {
        }

        public int CustomerNumber
        {
            // ADO.NET cannot read the current version of a row in Deleted state, so a deleted row
            // yields 0 here just as a missing one does.
            get { return drActor != null && drActor.RowState != DataRowState.Deleted ? OpusConvertDBNull.NullToInt(drActor["CustomerNo"]) : 0; }
            set { drActor["CustomerNo"] = value; }
        }
        public int RespEmployee_ID
        {
            // These ID getters give 0 when there is no row, but unlike CustomerNumber they do not
            // screen out a Deleted row.
            get { return drActor != null ? OpusConvertDBNull.NullToInt(drActor["RespEmployee_ID"]) : 0; }
            set { drActor["RespEmployee_ID"] = value; }
        }
        public int RespBusiness_ID
        {
            get { return drActor != null ? OpusConvertDBNull.NullToInt(drActor["RespBusiness_ID"]) : 0; }
            set { drActor["RespBusiness_ID"] = value; }
        }
        public int EconomicResp_ID
        {
            get { return drActor != null ? OpusConvertDBNull.NullToInt(drActor["EconomicResp_ID"]) : 0; }
            set { drActor["EconomicResp_ID"] = value; }
        }
        /// <summary>
        /// True once the RegQuitted column holds any value, whatever the date.
        /// </summary>
        // 007's frmNOTrygdRegning (GetEeaBannerLines) reads whether the active customer has a D number: the
        // row's HasDNumber, as Patient reads it.
        public bool HasDNumber
        {
            // Without a row this is false; otherwise the HasDNumber column goes through
            // OpusConvertDBNull.NullToBool.
            get { return drActor != null && OpusConvertDBNull.NullToBool(drActor["HasDNumber"]); }
        }

        public bool HasQuitted
        {
            get
            {
                if (drActor == null)
                    return false;

                // Any stored value counts, whatever the date, and only DBNull means not quitted.
                // Unlike CustomerNumber, a Deleted row is not screened out here.
                if (drActor["RegQuitted"] == DBNull.Value)
                    return false;

                return true;
            }
        }

        public DateTime RegQuitted
        {
            // Without a row the result is new DateTime(), the same value as DateTime.MinValue.
            get { return drActor != null ? OpusConvertDBNull.NullToDate(drActor["RegQuitted"]) : new DateTime(); }
            set { drActor["RegQuitted"] = value; }
        }
        public bool HasDeceased
        {
            get
            {
                try
                {
                    if (drActor == null)
                        return false;

                    // The column is checked first so that a table without RegDeceased gives false
                    // instead of an indexer error. The catch also turns any other failure into
                    // false.
                    if (!drActor.Table.Columns.Contains("RegDeceased"))
                        return false;

                    if (drActor["RegDeceased"] == DBNull.Value)
                        return false;

                    return true;
                }
                catch (Exception ex)
                {
                    return false;
                }
            }
        }
        public DateTime RegDeceased
        {
            // Unlike HasDeceased, this getter does not check that the column exists, so test
            // HasDeceased first when the table may lack RegDeceased.
            get { return drActor != null ? OpusConvertDBNull.NullToDate(drActor["RegDeceased"]) : new DateTime(); }
            set { drActor["RegDeceased"] = value; }
        }
        public bool HasMoved
        {
            get
            {
                if (drActor == null)
                    return false;

                // HasQuitted uses the same rule: any value in RegMoved, even DateTime.MinValue,
                // counts as moved.
                if (drActor["RegMoved"] == DBNull.Value)
                    return false;

                return true;
            }
        }
        public DateTime RegMoved
        {
            get { return drActor != null ? OpusConvertDBNull.NullToDate(drActor["RegMoved"]) : new DateTime(); }
            set { drActor["RegMoved"] = value; }
        }
        public bool HasInvoice
        {
            get { return _hasInvoice; }
            set { _hasInvoice = value; }
        }
        public bool HasReminder
        {
            get { return _hasReminder; }
            set { _hasReminder = value; }
        }
        public bool HasRememberNotes
        {
            get
            {
                // Only the exact empty string counts as no notes. A null stored through
                // RememberNotes is not equal to "", so it makes this true.
                if (_rememberNotes == "")
                    return false;

                return true;
            }
        }
        public bool HasTextRecord
        {
            get { return _hasTextRecord; }
            set { _hasTextRecord = value; }
        }
        public string RememberNotes
        {
            get { return _rememberNotes; }
            set { _rememberNotes = value; }
        }
        /// <summary>
        /// Plain object state like RememberNotes, not stored in the row.
        /// </summary>
        public bool PopupRememberNotes { get; set; }
        public bool HaveNBActor
        {
            get { return drActor != null ? OpusConvertDBNull.NullToBool(drActor["HaveNBActor"]) : false; }
            set { drActor["HaveNBActor"] = value; }
        }
        public bool Protected
        {
            get
            {
                bool isProtected = false;

                // A missing row and a Deleted row both read as not protected, for the same reason
                // as CustomerNumber.
                if (drActor == null)
                    isProtected = false;
                else if (drActor.RowState == DataRowState.Deleted)
                    isProtected = false;
                else
                    isProtected = OpusConvertDBNull.NullToBool(drActor["Protected"]);
                return isProtected;
            }
            set { drActor["Protected"] = value; }
        }
        public byte AddressProtection
        {
            get { return drActor != null ? OpusConvertDBNull.NullToByte(drActor["AddressProtection"]) : (byte)0; }
            set { drActor["AddressProtection"] = value; }
        }
        public bool Locked
        {
            get { return drActor != null ? OpusConvertDBNull.NullToBool(drActor["Locked"]) : false; }
            set { drActor["Locked"] = value; }
        }
        public int Speciality
        {
            get { return drActor != null ? OpusConvertDBNull.NullToInt(drActor["Speciality"]) : 0; }
            set { drActor["Speciality"] = value; }
        }

        public string SocialSecurityOfficeNo
        {
            get { return drActor != null ? OpusConvertDBNull.NullToString(drActor["SocialSecurityOfficeNo"]) : ""; }
            set { drActor["SocialSecurityOfficeNo"] = value; }
        }
        public string EHFReference
        {
            get { return drActor != null ? OpusConvertDBNull.NullToString(drActor["EHFReference"]) : ""; }
            set { drActor["EHFReference"] = value; }
        }
        public string BuyersReference
        {
            get { return drActor != null ? OpusConvertDBNull.NullToString(drActor["BuyersReference"]) : ""; }
            set { drActor["BuyersReference"] = value; }
        }
        public string ExternalXRayID
        {
            get { return drActor != null ? OpusConvertDBNull.NullToString(drActor["ExternalXRayID"]) : ""; }
            set { drActor["ExternalXRayID"] = value; }
        }
        public string MunicipalityCode
        {
            get { return drActor != null ? OpusConvertDBNull.NullToString(drActor["MunicipalityCode"]) : ""; }
            set { drActor["MunicipalityCode"] = value; }
        }

        public CountySettings CountySetting
        {
            get
            {
                // Built once from the ActorID current at the first read and then kept, so a later
                // change to ActorID does not rebuild it.
                if (countySetting == null)
                {
                    countySetting = new CountySettings(this.ActorID);
                }

                return countySetting;
            }
        }
    }


    /// <summary>
    /// Owns a row of its own, set by the DataRow constructor. With the parameterless constructor
    /// _dr stays null, and the guarded getters return 0, "" or DateTime.MinValue.
    /// </summary>
    public class CustomerSimple : ICustomerSimple
    {
        internal DataRow _dr;

        #region Constructors

        public CustomerSimple() { }

        public CustomerSimple(DataRow dr)
        {
            _dr = dr;
        }
        #endregion Constructors

        #region Properties
        public int ActorID
        {
            // Reads go through the Functions.NotDBNull helpers instead of OpusConvertDBNull.
            // Setters write straight to _dr, so they need a row.
            get { return _dr != null ? Functions.NotDBNullInt(_dr["ActorID"]) : 0; }
            set { _dr["ActorID"] = value; }
        }

        public virtual int EconomicResp_ID
        {
            // Fixed at 0 here. The member is virtual, so a subclass can return a real value.
            get { return 0; }
        }

        public int CustomerNumber
        {
            get { return _dr != null ? Functions.NotDBNullInt(_dr["CustomerNo"]) : 0; }
            set { _dr["CustomerNo"] = value; }
        }
        public string FirstName
        {
            get { return _dr != null ? Functions.NotDBNullString(_dr["FirstName"]) : ""; }
            set { _dr["FirstName"] = value; }
        }
        public string LastName
        {
            get { return _dr != null ? Functions.NotDBNullString(_dr["LastName"]) : ""; }
            set { _dr["LastName"] = value; }
        }
        public string DisplayedName
        {
            get { return _dr != null ? Functions.NotDBNullString(_dr["DisplayedName"]) : ""; }
            set { _dr["DisplayedName"] = value; }
        }
        public string Address1
        {
            get { return _dr != null ? Functions.NotDBNullString(_dr["Address1"]) : ""; }
            set { _dr["Address1"] = value; }
        }
        public string Address2
        {
            get { return _dr != null ? Functions.NotDBNullString(_dr["Address2"]) : ""; }
            set { _dr["Address2"] = value; }
        }
        public string PostalCode
        {
            get { return _dr != null ? Functions.NotDBNullString(_dr["PostalCode"]) : ""; }
            set { _dr["PostalCode"] = value; }
        }
        public string City
        {
            get { return _dr != null ? Functions.NotDBNullString(_dr["City"]) : ""; }
            set { _dr["City"] = value; }
        }
        public string PersonalNo
        {
            get { return _dr != null ? Functions.NotDBNullString(_dr["PersonalNo"]) : ""; }
            set { _dr["PersonalNo"] = value; }
        }
        public DateTime BirthDate
        {
            // DBNull becomes DateTime.MinValue. Any other value is unboxed as DateTime, so the
            // column must hold a DateTime.
            get { return _dr != null ? _dr["BirthDate"] == DBNull.Value? DateTime.MinValue : (DateTime)_dr["BirthDate"] : DateTime.MinValue; }
            set { _dr["BirthDate"] = value; }
        }
        public string PasPersNr
        {
            // Reads the same column as PersonalNo but has no null check on _dr, so it needs a row.
            get { return Functions.NotDBNullString(_dr["PersonalNo"]); }
        }

        public string Profession
        {
            get { return _dr != null ? Functions.NotDBNullString(_dr["Profession"]) : ""; }
            set { _dr["Profession"] = value; }
        }

        #endregion Properties
    }



}
