/*
 * Reads a national-registry person from the same actor row. It derives the birth date, the
 * trailing digits and the sex from the SSN and Sex columns instead of using the base class's
 * BirthDate and Sex conversions. Each setter in this class has an empty body, so assignments to
 * these properties, including the overridden BirthDate and Sex, have no effect. The four protected
 * string fields hold intermediate values and are overwritten each time their property is read.
 */
using System;
using System.Data;
using OPUS.General;
using OPUS.Main;

namespace OPUS.Data.Main
{
    public class NatRegPerson : MainActor
    {
        #region Constructor
        public NatRegPerson()
            : base()
        {
        }
        public NatRegPerson(DataRow dr)
            : base(dr)
        {
        }
        #endregion
        protected string birthDate = "";
        protected string century = "";
        protected string persNr = "";
        protected string sex = "";
        #region Public Properties
        public string SSN
        {
            get
            {
                if (drActor == null)
                    return "";
                return OpusConvertDBNull.NullToString(drActor["SSN"]);
            }
            set
            {
            }
        }

        public string FamilySSN
        {
            get
            {
                if (drActor == null)
                    return "";
                return OpusConvertDBNull.NullToString(drActor["familySSN"]);
            }
            set
            {
            }
        }

        public override DateTime BirthDate
        {
            get
            {
                if (drActor == null)
                    return DateTime.MinValue;
                // Dashes are removed before the length test, and only a 10-character value is
                // parsed. Characters 0-1, 2-3 and 4-5 become day, month and two-digit year, and
                // the last character picks the century. Example: "0103851234" ends in 4, so the
                // century is "19" and the built string is "1985.03.01".
                birthDate = OpusConvertDBNull.NullToString(drActor["SSN"]);
                birthDate = birthDate.Replace("-", "");
                if (birthDate.Length == 10)
                {
                    switch (birthDate.Substring(9, 1))
                    {
                        //om födelsenumret är avslutat med åtta är personen född på 1800-talet
                        case "8":
                            century = "18";
                            break;
                        //om födelsenumret är avslutat med noll är personen född på 2000-talet
                        case "0":
                            century = "20";
                            break;
                        default:
                            century = "19";
                            break;
                    }

                    birthDate = century + birthDate.Substring(4, 2) + "." + birthDate.Substring(2, 2) + "." + birthDate.Substring(0, 2);
                    // DateTime.Parse interprets the built string under the current culture and
                    // throws FormatException if it cannot read it.
                    return DateTime.Parse(birthDate);
                }
                return DateTime.MinValue;
            }
            set
            {
            }
        }

        public string PersNr
        {
            get
            {
                if (drActor == null)
                    return "";
                persNr = OpusConvertDBNull.NullToString(drActor["SSN"]);
                persNr = persNr.Replace("-", "");
                // Returns the four characters after the six date digits of the dash-stripped SSN,
                // or an empty string for any other length.
                if (persNr.Length == 10)
                {
                    return persNr.Substring(6, 4);
                }
                else
                {
                    return "";
                }
            }
            set
            {
            }
        }

        public override byte Sex
        {
            get
            {
                if (drActor == null)
                    return 0;
                sex = OpusConvertDBNull.NullToString(drActor["Sex"]);
                // The column is read as text rather than as a short as in the base class. Codes 1
                // and 3 map to 1, codes 2 and 4 map to 2, and anything else, including an empty
                // value, maps to 0.
                switch (sex)
                {
                    case "1":
                        return 1;
                    case "2":
                        return 2;
                    case "3":
                        return 1;
                    case "4":
                        return 2;
                    default:
                        return 0;
                }
            }
            set
            {
            }
        }
        #endregion
    }
}
