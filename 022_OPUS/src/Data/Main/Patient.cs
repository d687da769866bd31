/*
 * Adds patient-specific columns to the actor row that PatientBase holds in drActor, and derives a
 * patient's health group. Most properties follow the pattern of the base classes: a null drActor
 * gives a default, OpusConvertDBNull turns DBNull into that default, and setters write straight to
 * the row. GetHealthGroup keeps certain stored groups and otherwise derives a group from the birth
 * date, a comparison date and whether the public sector applies. For the later age table it takes
 * the D3 upper age from GetMaxAgeD3. The insurance properties read provider, start and end
 * columns, which must exist in the row, because indexing a missing column throws
 * ArgumentException.
 */
using System;
using System.Data;
using OPUS.General;

namespace OPUS.Data.Main
{
    public class Patient : PatientBase
    {
        #region Constructor
        public Patient()
            : base()
        {
        }

        public Patient(DataRow drPatient)
            : base(drPatient)
        {
        }
        #endregion

        #region Public Properties
        public OPUS.Main.eOrthoRefund OrthoRefund
        {
            get
            {
                if (drActor == null)
                    return OPUS.Main.eOrthoRefund.Ref0;
                // DBNull is tested explicitly and mapped to Ref0. Any other integer is cast to the
                // enum without checking that it is a defined member.
                if (drActor["OrthoRefund"] == System.DBNull.Value)
                    return OPUS.Main.eOrthoRefund.Ref0;
                return (OPUS.Main.eOrthoRefund)OpusConvertDBNull.NullToInt(drActor["OrthoRefund"]);
            }
            set
            {
                drActor["OrthoRefund"] = value;
            }
        }
        public string Class
        {
            get
            {
                if (drActor == null)
                    return "";
                return OpusConvertDBNull.NullToString(drActor["Class"]);
            }
            set
            {
                drActor["Class"] = value;
            }
        }

        public int School_ID
        {
            get
            {
                if (drActor == null)
                    return 0;
                return OpusConvertDBNull.NullToInt(drActor["School_ID"]);
            }
            set
            {
                drActor["School_ID"] = value;
            }
        }

        /// <summary>
        /// Hämtar patientens hälsovårdsgrupp (förmånsnivå) utifrån åldern vid jämförelsedatumet.
        /// En redan satt grupp av vissa typer returneras oförändrad.
        /// Från och med 2024-07-01 gäller nya åldersgränser; för offentlig sektor används då D1, D2, D3 och V.
        /// </summary>
        /// <param name="dtmCompare"></param>
        /// <param name="isPublicSector"></param>
        /// <returns></returns>
        public string GetHealthGroup(DateTime dtmCompare, bool isPublicSector)
        {
            // Returns empty when there is no row or when the row's table has no HealthGroup
            // column, so rows from tables without that column give an empty string instead of an
            // ArgumentException from the indexer.
            if (drActor == null)
                return "";

            if (drActor.Table.Columns.Contains("HealthGroup") == false)
                return "";

            // en redan satt hälsovårdsgrupp av dessa typer returneras som den är
            if (drActor["HealthGroup"] != System.DBNull.Value)
            {
                // Only the codes listed in the condition are kept as stored. Any other stored
                // value, such as A1, D or G, falls through and is recomputed from the birth date,
                // as is a null HealthGroup.
                string _returnHealthGroup = drActor["HealthGroup"].ToString();
                if (_returnHealthGroup == "C1" || _returnHealthGroup == "C2" || _returnHealthGroup == "C3" ||
                    _returnHealthGroup == "B" || _returnHealthGroup == "E" ||
                    _returnHealthGroup == "E1" || _returnHealthGroup == "E2" || _returnHealthGroup == "E3" || _returnHealthGroup == "E4" ||
                    _returnHealthGroup == "E5" || _returnHealthGroup == "E6" || _returnHealthGroup == "E7" || _returnHealthGroup == "E8" ||
                    _returnHealthGroup == "E9" ||
                    _returnHealthGroup == "G1" || _returnHealthGroup == "G2" || _returnHealthGroup == "G3" || _returnHealthGroup == "G4" ||
                    _returnHealthGroup == "G5" ||
                    _returnHealthGroup == "T1" || _returnHealthGroup == "T2" ||
                    _returnHealthGroup == "V2" || _returnHealthGroup == "F")
                {
                    return _returnHealthGroup;
                }
            }

            // Without a birth date no group can be derived, so the result is empty.
            if (drActor["BirthDate"] != System.DBNull.Value)
            {
                // Age is the difference of calendar years only, ignoring month and day. Someone
                // born in December and compared in January three years later counts as 3 although
                // still 2. A birth date after the comparison date gives a negative age, which
                // lands in A1.
                Int32 ageInYears = dtmCompare.Year - ((DateTime)drActor["BirthDate"]).Year;

                // Comparison dates before the cutoff built here use the older bands: A1 up to 2,
                // A2 from 3 to 18, D for 19 and 20, then G or F. Later comparison dates use the
                // table in the else branch.
                if (dtmCompare < new DateTime(2024, 7, 1))
                {
                    if (ageInYears <= 2)
                    {
                        return "A1";
                    }
                    else if (ageInYears <= 18)
                    {
                        return "A2";
                    }
                    else if (ageInYears <= 20)
                    {
                        return "D";
                    }
                    else // Age is greater than 20
                    {
                        // Above 20 the outcome depends on the comparison year and the sector.
                        // Public-sector patients can get G under the year-dependent limits below;
                        // everyone else, and public-sector patients outside those limits, get F.
                        Int32 year = dtmCompare.Year;

                        if (year >= 2023)
                        {
                            if (isPublicSector)
                            {
                                // In the newer year band a public-sector patient aged 25 or 26
                                // still gets G while the comparison date is before this second
                                // cutoff. From that cutoff on, the limit drops to 24.
                                if (ageInYears <= 26 && dtmCompare < new DateTime(2023, 3, 27))
                                {
                                    return "G";
                                }
                                if (ageInYears <= 24)
                                {
                                    return "G";
                                }
                            }
                        }
                        else if (year >= 2022)
                        {
                            if (isPublicSector)
                            {
                                // In the preceding year band the public-sector G limit is 22.
                                // Comparison years before that band skip G entirely.
                                if (ageInYears <= 22)
                                {
                                    return "G";
                                }
                            }
                        }
                        // Always true at this point, since this branch is only entered for ages
                        // above 20, so every path without a G result returns F here.
                        if (ageInYears > 20)
                        {
                            return "F";
                        }
                    }
                    return "";
                }
                else // After June 30, 2024
                {
                    // Public sector: A1 up to 2, A2 up to 18, D1 for 19 and 20, D2 from 21 to 24,
                    // D3 up to the limit from GetMaxAgeD3, and V beyond it.
                    if (isPublicSector)
                    {
                        //Hämta maxAge för D3
                        Int16 maxAge = GetMaxAgeD3(dtmCompare);

                        if (ageInYears <= 2)
                        {
                            return "A1";
                        }
                        else if (ageInYears <= 18)
                        {
                            return "A2";
                        }
                        else if (ageInYears <= 20)
                        {
                            return "D1";
                        }
                        else if (ageInYears <= 24)
                        {
                            return "D2";
                        }
                        else if (ageInYears <= maxAge)
                        {
                            return "D3";
                        }
                        else if (ageInYears > maxAge)
                        {
                            return "V";
                        }
                    }
                    else
                    {
                        // Outside the public sector the bands match the older table up to 20, and
                        // anything above 20 is F; D1, D2, D3 and V are never returned here.
                        if (ageInYears <= 2)
                        {
                            return "A1";
                        }
                        else if (ageInYears <= 18)
                        {
                            return "A2";
                        }
                        else if (ageInYears <= 20)
                        {
                            return "D";
                        }
                        else if (ageInYears > 20)
                        {
                            return "F";
                        }
                    }
                    return "";
                }
            }
            return "";
        }

        public short PatientClass
        {
            get
            {
                if (drActor == null)
                    return 0;
                // Converted with NullToShort, so DBNull reads as whatever that helper returns for
                // a missing value.
                return OpusConvertDBNull.NullToShort(drActor["PatientClass"]);
            }
            set
            {
                drActor["PatientClass"] = value;
            }
        }
        public bool NTH
        {
            get
            {
                if (drActor == null)
                    return false;
                return OpusConvertDBNull.NullToBool(drActor["NTH"]);
            }
            set
            {
                drActor["NTH"] = value;
            }
        }
        public bool SpecialDisease
        {
            get
            {
                if (drActor == null)
                    return false;
                return OpusConvertDBNull.NullToBool(drActor["SpecialDisease"]);
            }
            set
            {
                drActor["SpecialDisease"] = value;
            }
        }
        public int SubscriptionID
        {
            get
            {
                if (drActor == null)
                    return 0;
                return OpusConvertDBNull.NullToInt(drActor["SubscriptionID"]);
            }
            set
            {
                drActor["SubscriptionID"] = value;
            }
        }
        public DateTime FreePrescriptionCardDate
        {
            get
            {
                if (drActor == null)
                    return new DateTime();
                // Unlike FreeCardCheckDate this property cannot report an absent value: DBNull
                // reads as whatever NullToDate returns for a missing date.
                return OpusConvertDBNull.NullToDate(drActor["FreePrescriptionCardDate"]);
            }
            set
            {
                drActor["FreePrescriptionCardDate"] = value;
            }
        }
        public DateTime? FreeCardCheckDate
        {
            get
            {
                if (drActor == null)
                    return null;
                // IsNull is checked first, so a database null comes back as null rather than a
                // default date that could be mistaken for a real one.
                if (drActor.IsNull("FreeCardCheckDate"))
                    return null;
                return OpusConvertDBNull.NullToDate(drActor["FreeCardCheckDate"]);
            }
            set
            {
                // A null value is written as DBNull.Value, so setting null and reading back again
                // returns null.
                drActor["FreeCardCheckDate"] = value.HasValue ? value.Value : DBNull.Value;
            }
        }
        public short HandleInsurance
        {
            get
            {
                if (drActor == null)
                    return 0;
                return OpusConvertDBNull.NullToShort(drActor["HandleInsurance"]);
            }
            set
            {
                drActor["HandleInsurance"] = value;
            }
        }
        public bool HasDNumber
        {
            get
            {
                if (drActor == null)
                    return false;
                return OpusConvertDBNull.NullToBool(drActor["HasDNumber"]);
            }
            set
            {
                drActor["HasDNumber"] = value;
            }
        }
        public bool HasHNumber
        {
            get
            {
                if (drActor == null)
                    return false;
                return OpusConvertDBNull.NullToBool(drActor["HasHNumber"]);
            }
            set
            {
                drActor["HasHNumber"] = value;
            }
        }
        public bool HasFHNumber
        {
            get
            {
                if (drActor == null)
                    return false;
                return OpusConvertDBNull.NullToBool(drActor["HasFHNumber"]);
            }
            set
            {
                drActor["HasFHNumber"] = value;
            }
        }

        public bool AcceptsSMSSalesOffers
        {
            get
            {
                if (drActor == null)
                    return false;
                return OpusConvertDBNull.NullToBool(drActor["AcceptsSMSSalesOffers"]);
            }
            set
            {
                drActor["AcceptsSMSSalesOffers"] = value;
            }
        }
        #endregion

        #region Public Properties för tandvårdsförsäkring (THF)
        /// <summary>
        /// True only when a provider is set, a start date exists, and today's local date lies
        /// between start and end, both inclusive. A missing end date means the insurance is
        /// open-ended.
        /// </summary>
        public bool HasTHInsurance
        {
            get
            {
                if (drActor == null)
                    return false;
                if (drActor["InsuranceProvider_ID"] == DBNull.Value)
                    return false;

                bool b = false;
                if (drActor["StartDate"] != DBNull.Value)
                {

                    // Because && binds tighter than ||, the condition reads as (start reached and
                    // no end) or (start reached and end not passed). The EndDate cast is therefore
                    // evaluated only when the start has been reached and EndDate holds a value.
                    // StartDate and EndDate must hold DateTime values for the casts to succeed.
                    if (((DateTime)drActor["StartDate"]).Date <= System.DateTime.Now.Date && drActor["EndDate"] == DBNull.Value ||
                    ((DateTime)drActor["StartDate"]).Date <= System.DateTime.Now.Date && ((DateTime)drActor["EndDate"]).Date >= DateTime.Now.Date)
                        b = true;
                }

                return b;
            }
        }

        public String THInsuranceCompany
        {
            get
            {
                // A null row and DBNull both give an empty string. Otherwise the value is cast
                // straight to String, so the column must hold text.
                if (drActor == null || drActor["InsuranceCompany"] == DBNull.Value)
                    return "";
                return (String)drActor["InsuranceCompany"];
            }
        }
        // For 049's Patient wrapper (PasFreePrescriptionCardNo, PasFKDatoEnd, GreenCard, CertificateNr,
        // PreliminaryAssessmentNr, LastSubscriptionRisk, HasExtraNumber, Country): columns of the patient views
        // (070's OpusSP/OpusView), read and set like the ones above.
        public string FreePrescriptionCardNo
        {
            get
            {
                if (drActor == null)
                    return "";
                return OpusConvertDBNull.NullToString(drActor["FreePrescriptionCardNo"]);
            }
            set
            {
                drActor["FreePrescriptionCardNo"] = value;
            }
        }
        public DateTime FreePrescriptionCardDateEnd
        {
            get
            {
                if (drActor == null)
                    return new DateTime();
                // Converted with NullToDate like FreePrescriptionCardDate, so a missing end date
                // does not read as null.
                return OpusConvertDBNull.NullToDate(drActor["FreePrescriptionCardDateEnd"]);
            }
            set
            {
                drActor["FreePrescriptionCardDateEnd"] = value;
            }
        }
        public string GreenCard
        {
            get
            {
                if (drActor == null)
                    return "";
                return OpusConvertDBNull.NullToString(drActor["GreenCard"]);
            }
            set
            {
                drActor["GreenCard"] = value;
            }
        }
        public string CertificateNr
        {
            get
            {
                if (drActor == null)
                    return "";
                return OpusConvertDBNull.NullToString(drActor["CertificateNr"]);
            }
            set
            {
                drActor["CertificateNr"] = value;
            }
        }
        public string PreliminaryAssessmentNr
        {
            get
            {
                if (drActor == null)
                    return "";
                return OpusConvertDBNull.NullToString(drActor["PreliminaryAssessmentNr"]);
            }
            set
            {
                drActor["PreliminaryAssessmentNr"] = value;
            }
        }
        public short LastSubscriptionRisk
        {
            get
            {
                if (drActor == null)
                    return 0;
                return OpusConvertDBNull.NullToShort(drActor["LastSubscriptionRisk"]);
            }
            set
            {
                drActor["LastSubscriptionRisk"] = value;
            }
        }
        public bool HasSamordNumber
        {
            get
            {
                if (drActor == null)
                    return false;
                // Converted with NullToBool, so DBNull reads as whatever that helper returns for a
                // missing flag.
                return OpusConvertDBNull.NullToBool(drActor["HasSamordNumber"]);
            }
            set
            {
                drActor["HasSamordNumber"] = value;
            }
        }
        public string CountryCode
        {
            get
            {
                if (drActor == null)
                    return "";
                return OpusConvertDBNull.NullToString(drActor["CountryCode"]);
            }
            set
            {
                drActor["CountryCode"] = value;
            }
        }
        #endregion

        /// <summary>
        /// Returns the D3 upper age for a comparison date: 26 for years before the threshold year
        /// and 28 from it on. GetHealthGroup calls it only in the public-sector branch of the later
        /// table.
        /// </summary>
        private Int16 GetMaxAgeD3(DateTime compareDate)
        {
            if (compareDate.Year < 2025)
            {
                return 26;
            }
            else
            {
                return 28;
            }
        }
    }
}
