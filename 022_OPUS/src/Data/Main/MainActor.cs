/*
 * Exposes one actor's columns as typed properties, reading and writing the DataRow held in
 * drActor. Each getter first checks whether drActor is null and returns a default (empty string,
 * zero or an empty DateTime) without touching the row. Otherwise it passes the column value
 * through an OpusConvertDBNull helper, so database nulls come back as defaults. Setters write
 * straight into the row without a null check, so an object must hold a row before anything is
 * assigned. BirthDate and Sex are virtual, and NatRegPerson overrides both.
 */
using System;
using System.Data;
using OPUS.General;
using OPUS.Main;

namespace OPUS.Data.Main
{
    public class MainActor : Actor
    {
        #region Constructor
        /// <summary>
        /// Parameterless constructor open only to subclasses; NatRegPerson's public parameterless
        /// constructor chains here. If the base leaves drActor unset, the null checks in the
        /// getters keep reads returning defaults instead of throwing.
        /// </summary>
        protected MainActor()
            : base()
        {
        }
        /// <summary>
        /// Passes the row to the Actor base; every property below reads and writes it through
        /// drActor.
        /// </summary>
        public MainActor(DataRow dr)
            : base(dr)
        {
        }
        #endregion

        #region Properties
        //DateTime
        public virtual DateTime BirthDate
        {
            get
            {
                // A deleted row is checked as well as a null one, because reading a column of a
                // DataRow in the Deleted state throws DeletedRowInaccessibleException. Both cases
                // return the same value as new DateTime(), which is DateTime.MinValue.
                if (drActor == null)
                    return new DateTime();
                if (drActor.RowState == DataRowState.Deleted)
                    return new DateTime();
                return OpusConvertDBNull.NullToDate(drActor["BirthDate"]);
            }
            set
            {
                // No null or row-state check: assigning on an object without a row throws
                // NullReferenceException, and assigning on a deleted row is rejected by the
                // DataRow itself.
                drActor["BirthDate"] = value;
            }
        }

        //String
        public String Initials
        {
            get
            {
                if (drActor == null)
                    return "";
                return OpusConvertDBNull.NullToString(drActor["Initials"]);
            }
            set
            {
                drActor["Initials"] = value;
            }
        }

        //String
        public String PersonalNo
        {
            get
            {
                if (drActor == null)
                    return "";
                return OpusConvertDBNull.NullToString(drActor["PersonalNo"]);
            }
            set
            {
                drActor["PersonalNo"] = value;
            }
        }

        //Short
        public virtual byte Sex
        {
            get
            {
                if (drActor == null)
                    return 0;
                // The column is converted to a short and then narrowed to byte, so in the default
                // unchecked context a stored value above 255 wraps; for example, 257 reads as 1.
                return (byte)OpusConvertDBNull.NullToShort(drActor["Sex"]);
            }
            set
            {
                // The byte is stored as given. NatRegPerson overrides this property with an empty
                // setter, so on that type an assignment has no effect.
                drActor["Sex"] = value;
            }
        }

        //String
        public String Title
        {
            get
            {
                if (drActor == null)
                    return "";
                return OpusConvertDBNull.NullToString(drActor["Title"]);
            }
            set
            {
                drActor["Title"] = value;
            }
        }
        //String
        public String FirstName
        {
            get
            {
                if (drActor == null)
                    return "";
                return OpusConvertDBNull.NullToString(drActor["FirstName"]);
            }
            set
            {
                drActor["FirstName"] = value;
            }
        }
        //String
        public String LastName
        {
            get
            {
                if (drActor == null)
                    return "";
                return OpusConvertDBNull.NullToString(drActor["LastName"]);
            }
            set
            {
                drActor["LastName"] = value;
            }
        }
        //String
        public String CompanyName
        {
            get
            {
                if (drActor == null)
                    return "";
                return OpusConvertDBNull.NullToString(drActor["CompanyName"]);
            }
            set
            {
                drActor["CompanyName"] = value;
            }
        }

        /// <summary>
        /// hämtar/sätter company registered office
        /// </summary>
        public string RegisteredOffice
        {
            get
            {
                if (drActor == null)
                    return "";
                return OpusConvertDBNull.NullToString(drActor["RegisteredOffice"]);
            }
            set
            {
                drActor["RegisteredOffice"] = value;
            }
        }

        public String OrgNo //CompanyID
        {
            get
            {
                if (drActor == null)
                    return "";
                return OpusConvertDBNull.NullToString(drActor["OrgNo"]);
            }
            set
            {
                drActor["OrgNo"] = value;
            }
        }

        public String Profession
        {
            get
            {
                if (drActor == null)
                    return "";
                return OpusConvertDBNull.NullToString(drActor["Profession"]);
            }
            set
            {
                drActor["Profession"] = value;
            }
        }
        /// <summary>
        /// Read-only: there is no setter, so the value only ever comes from the row as it was
        /// loaded. PreLastName and PreviousLastNameAnyChangeType below work the same way.
        /// </summary>
        public String DisplayedName
        {
            get
            {
                if (drActor == null)
                    return "";
                return OpusConvertDBNull.NullToString(drActor["DisplayedName"]);
            }
        }
        public String DisplayedPersonalNo
        {
            get
            {
                if (drActor == null)
                    return "";
                return OpusConvertDBNull.NullToString(drActor["DisplayedPersonalNo"]);
            }
            set
            {
                drActor["DisplayedPersonalNo"] = value;
            }
        }
        public String PreLastName
        {
            get
            {
                if (drActor == null)
                    return "";
                return OpusConvertDBNull.NullToString(drActor["PreLastName"]);
            }
        }
        public String PreviousLastNameAnyChangeType
        {
            get
            {
                if (drActor == null)
                    return "";
                return OpusConvertDBNull.NullToString(drActor["PreviousLastNameAnyChangeType"]);
            }
        }

        public String EmailExtranet
        {
            get
            {
                if (drActor == null)
                    return "";
                return OpusConvertDBNull.NullToString(drActor["EmailExtranet"]);
            }
            set
            {
                drActor["EmailExtranet"] = value;
            }
        }

        /// <summary>
        /// hämtar/sätter actor national registry id
        /// </summary>
        public string NationalRegistryId
        {
            get
            {
                if (drActor == null)
                    return "";
                return OpusConvertDBNull.NullToString(drActor["NationalRegistryId"]);
            }
            set
            {
                drActor["NationalRegistryId"] = value;
            }
        }

        public string AccountNumber
        {
            get
            {
                if (drActor == null)
                    return "";
                return OpusConvertDBNull.NullToString(drActor["AccountNumber"]);
            }
            set
            {
                drActor["AccountNumber"] = value;
            }
        }

        public int AccountType
        {
            get
            {
                if (drActor == null)
                    return 0;
                // Like BirthDate, a deleted row is tested before the column is read, so a deleted
                // row reports 0 instead of throwing.
                if (drActor.RowState == DataRowState.Deleted)
                    return 0;
                return OpusConvertDBNull.NullToInt(drActor["AccountType"]);
            }
            set
            {
                // Stored as the int itself; the column's type in the DataTable decides whether the
                // assignment is accepted.
                drActor["AccountType"] = value;
            }
        }
        #endregion
    }
}
