/*
 * Presents an employee row from MainActor as typed properties. Each getter reads drActor through
 * OpusConvertDBNull and falls back to 0, "" or false when there is no row; setters write straight
 * into the row. Two name getters build display text from Title, FirstName and LastName, and both
 * store it in the shared _displayedName field.
 */
using System.Data;
using OPUS.General;

namespace OPUS.Data.Main
{
    public class EmployeeBase : MainActor
    {
        public EmployeeBase()
            : base()
        {
        }

        public EmployeeBase(DataRow dr)
            : base(dr)
        {
        }

        #region properties

        public string DisplayedTitleFirstNameLastName
        {
            get
            {
                // Both display-name getters reset and rebuild _displayedName on every read, so a
                // value set through either setter is replaced by the next read of either getter.
                // Null parts are skipped and the rest are joined with single spaces: Title null,
                // FirstName "Ann" and LastName "Berg" give "Ann Berg".
                _displayedName = "";

                if (Title != null)
                    if (_displayedName == "")
                        _displayedName = Title;
                    else
                        _displayedName = _displayedName + " " + Title;

                // An empty-string part is not skipped. Title "Dr", FirstName "" and LastName
                // "Berg" give "Dr " and then "Dr  Berg", with two spaces.
                if (FirstName != null)
                    if (_displayedName == "")
                        _displayedName = FirstName;
                    else
                        _displayedName = _displayedName + " " + FirstName;

                if (LastName != null)

                    if (_displayedName == "")
                        _displayedName = LastName;
                    else
                        _displayedName = _displayedName + " " + LastName;

                return _displayedName;
            }
            set
            {
                _displayedName = value;
            }
        }

        public string DisplayedFirstNameLastName
        {
            get
            {
                _displayedName = "";

                if (FirstName != null)
                    if (_displayedName == "")
                        _displayedName = FirstName;
                    else
                        _displayedName = _displayedName + " " + FirstName;

                if (LastName != null)
                    if (_displayedName == "")
                        _displayedName = LastName;
                    else
                        _displayedName = _displayedName + " " + LastName;

                return _displayedName;
            }
            set
            {
                _displayedName = value;
            }
        }

        public int ELID
        {
            // ELID maps to the EmployeeLicenseID column.
            get { return drActor != null ? OpusConvertDBNull.NullToInt(drActor["EmployeeLicenseID"]) : 0; }
            set { drActor["EmployeeLicenseID"] = value; }
        }

        public bool WorkPeriodNoBusiness
        {
            get { return drActor != null ? OpusConvertDBNull.NullToBool(drActor["WorkPeriodNoBusiness"]) : false; }
            set { drActor["WorkPeriodNoBusiness"] = value; }
        }

        public string EmployeeNo
        {
            get { return drActor != null ? OpusConvertDBNull.NullToString(drActor["EmployeeNo"]) : ""; }
            set { drActor["EmployeeNo"] = value; }
        }
        public string DisplayedEmployeeNo
        {
            get
            {
                // Pads to exactly three characters by prefixing "000" and keeping the last three.
                // "7" gives "007" and "" gives "000", while "1234" gives "234", so longer numbers
                // lose their leading digits.
                string tmp = "000" + this.EmployeeNo;
                return tmp.Substring(tmp.Length - 3, 3);
            }
        }
        public OPUS.Main.EmployeeType EmployeeType
        {
            get
            {
                if (drActor == null)
                    return OPUS.Main.EmployeeType.Other;
                else
                    return (OPUS.Main.EmployeeType)(byte)OpusConvertDBNull.NullToInt(drActor["EmployeeType"]);
            }
        }

        public short ToothSystem
        {
            get { return drActor != null ? OpusConvertDBNull.NullToShort(drActor["ToothSystem"]) : (short)0; }
            set { drActor["ToothSystem"] = value; }
        }
        public string CountryCode
        {
            get { return drActor != null ? OpusConvertDBNull.NullToString(drActor["CountryCode"]) : ""; }
            set { drActor["CountryCode"] = value; }
        }
        public string ProviderID
        {
            get { return drActor != null ? OpusConvertDBNull.NullToString(drActor["ProviderID"]) : ""; }
            set { drActor["ProviderID"] = value; }
        }
        public string PrescriptionID
        {
            get { return drActor != null ? OpusConvertDBNull.NullToString(drActor["PrescriptionID"]) : ""; }
            set { drActor["PrescriptionID"] = value; }
        }
        public string PrescriptionDKID
        {
            // Always empty, and assignments are discarded; no column backs this value.
            get { return ""; }
            set { }
        }
        public bool UseOwnPriceRange
        {
            get { return drActor != null ? OpusConvertDBNull.NullToBool(drActor["UseOwnPriceRange"]) : false; }
            set { drActor["UseOwnPriceRange"] = value; }
        }
        public bool UseOwnDRItems
        {
            get { return drActor != null ? OpusConvertDBNull.NullToBool(drActor["UseOwnDRItems"]) : false; }
            set { drActor["UseOwnDRItems"] = value; }
        }
        public int Specialist
        {
            get { return drActor != null ? OpusConvertDBNull.NullToInt(drActor["Specialist"]) : 0; }
            set { drActor["Specialist"] = value; }
        }
        #endregion
    }
}
