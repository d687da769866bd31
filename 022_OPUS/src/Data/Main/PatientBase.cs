/*
 * Exposes a patient record as typed properties over the inherited DataRow drActor, plus a set of
 * flags held only in memory. Column-backed getters return false, 0, an empty string or
 * DateTime.MinValue when no row is loaded, and setters write straight into the row without that
 * guard. Guardian details come from child rows reached through a relation named Guardian: each
 * getter scans them for the first row of guardian type One or Two whose column is not DBNull.
 * County settings are built from the row's County_ID on first use and cached until that ID
 * changes.
 */
using System;
using System.Data;
using OPUS.General;
using OPUS.Main;

namespace OPUS.Data.Main
{
    /// <summary>
    /// Patient form of Customer: nearly every property reads or writes a named column of drActor,
    /// so the row's table must carry these columns or the DataRow indexer throws.
    /// </summary>
    public class PatientBase : Customer
    {

        /// <summary>
        /// Flags from here to _treatmentDone live only in this object, never in drActor; both
        /// constructors leave them false, and nothing in this class loads or saves them, so callers
        /// must set them after construction.
        /// </summary>
        private bool _hasOrthoAgreement;
        private bool _hasAppointment;
        private bool _hasWaitingList;
        private bool _hasAbsenteeList;
        private bool _hasCancelledList;
        private bool _hasQSList;
        private bool _providerWaring;
        private bool _inlayWaring;
        private bool _treatmentDone;

        /// <summary>
        /// Cache for CountySetting, tied to the County_ID it was built for and replaced when the
        /// row's County_ID no longer matches.
        /// </summary>
        private CountySettings countySetting;


        /// <summary>
        /// Protected, so only derived classes can build a patient with no row; drActor is then
        /// whatever the base constructor leaves, and the getters' null checks cover the case where
        /// no row was attached.
        /// </summary>
        protected PatientBase() :
            base()
        {
            // Runs after the base constructor, so the object reports the patient type once
            // construction finishes.
            this.ActorType = ActorType.Patient;
        }
        /// <summary>
        /// Wraps an existing row; the columns read below must exist in dr's table.
        /// </summary>
        public PatientBase(DataRow dr)
            : base(dr)
        {
            this.ActorType = ActorType.Patient;
        }




        /// <summary>
        /// The list and appointment flags from here to HasOrthoAgreement are plain in-memory
        /// values; reading them never touches drActor.
        /// </summary>
        public bool HasWaitingList
        {
            get { return _hasWaitingList; }
            set { _hasWaitingList = value; }
        }      
        public bool HasAbsenteeList
        {
            get { return _hasAbsenteeList; }
            set { _hasAbsenteeList = value; }
        }
        public bool HasCancelledList
        {
            get { return _hasCancelledList; }
            set { _hasCancelledList = value; }
        }
        public bool HasQSList
        {
            get { return _hasQSList; }
            set { _hasQSList = value; }
        }
        public bool HasAppointment
        {
            get { return _hasAppointment; }
            set { _hasAppointment = value; }
        }
        public bool HasOrthoAgreement
        {
            get { return _hasOrthoAgreement; }
            set { _hasOrthoAgreement = value; }
        }
        /// <summary>
        /// Returns false when no row is loaded; otherwise the column value goes through
        /// OpusConvertDBNull.NullToBool. The setter has no row check, so it needs drActor to be
        /// set.
        /// </summary>
        public bool PRIVILIXImport
        {
            get
            {
                if (drActor == null) return false;
                return OpusConvertDBNull.NullToBool(drActor["PRIVILIXImport"]);
            }
            set { drActor["PRIVILIXImport"] = value; }
        }
        /// <summary>
        /// Same row-backed bool pattern as PRIVILIXImport.
        /// </summary>
        public bool NBHealth
        {
            get
            {
                if (drActor == null) return false;
                return OpusConvertDBNull.NullToBool(drActor["NBHealth"]);
            }
            set { drActor["NBHealth"] = value; }
        }




        /// <summary>
        /// Tells a stored date apart from a missing one by testing for DBNull directly, instead of
        /// comparing the converted date with a sentinel.
        /// </summary>
        public bool HasExaminationDate
        {
            get
            {
                if (drActor == null)
                    return false;

                if (drActor["ExaminationDate"] == System.DBNull.Value)
                    return false;
                else
                    return true;
            }
        }
        /// <summary>
        /// With no row loaded the getter gives DateTime.MinValue; otherwise the column goes through
        /// OpusConvertDBNull.NullToDate.
        /// </summary>
        public DateTime ExaminationDate
        {
            get
            {
                if (drActor == null) return System.DateTime.MinValue;
                return OpusConvertDBNull.NullToDate(drActor["ExaminationDate"]);
            }
            set
            {
                // DateTime.MinValue works as a 'no date' marker: assigning it stores DBNull, so a
                // date read from a patient with no row can be written back and clears the column.
                // Any other value, such as 2020-03-01, is stored as is.
                if (value == System.DateTime.MinValue)
                    drActor["ExaminationDate"] = System.DBNull.Value;
                else
                    drActor["ExaminationDate"] = value; 
            }
        }
        /// <summary>
        /// Same DBNull test as HasExaminationDate, applied to the OPGDate column.
        /// </summary>
        public bool HasOPGDate
        {
            get
            {
                if (drActor == null)
                    return false;

                if (drActor["OPGDate"] == System.DBNull.Value)
                    return false;
                else
                    return true;
            }
        }
        /// <summary>
        /// Same pattern as ExaminationDate: MinValue is returned with no row, and assigning
        /// MinValue clears the column to DBNull.
        /// </summary>
        public DateTime OPGDate
        {
            get
            {
                if (drActor == null) return System.DateTime.MinValue;
                return OpusConvertDBNull.NullToDate(drActor["OPGDate"]);
            }
            set
            {
                if (value == System.DateTime.MinValue)
                    drActor["OPGDate"] = System.DBNull.Value;
                else
                    drActor["OPGDate"] = value;
            }
        }
        /// <summary>
        /// DBNull test for BWDate, as in HasExaminationDate.
        /// </summary>
        public bool HasBWDate
        {
            get
            {
                if (drActor == null)
                    return false;

                if (drActor["BWDate"] == System.DBNull.Value)
                    return false;
                else
                    return true;
            }
        }
        /// <summary>
        /// Same MinValue and DBNull mapping as ExaminationDate, on the BWDate column.
        /// </summary>
        public DateTime BWDate
        {
            get
            {
                if (drActor == null) return System.DateTime.MinValue;
                return OpusConvertDBNull.NullToDate(drActor["BWDate"]);
            }
            set
            {
                if (value == System.DateTime.MinValue)
                    drActor["BWDate"] = System.DBNull.Value;
                else
                    drActor["BWDate"] = value; 
            }
        }
        /// <summary>
        /// DBNull test for XRayDate, as in HasExaminationDate.
        /// </summary>
        public bool HasXRayDate
        {
            get
            {
                if (drActor == null)
                    return false;

                if (drActor["XRayDate"] == System.DBNull.Value)
                    return false;
                else
                    return true;
            }
        }
        /// <summary>
        /// Same MinValue and DBNull mapping as ExaminationDate, on the XRayDate column.
        /// </summary>
        public DateTime XRayDate
        {
            get
            {
                if (drActor == null) return System.DateTime.MinValue;
                return OpusConvertDBNull.NullToDate(drActor["XRayDate"]);
            }
            set
            {
                if (value == System.DateTime.MinValue)
                    drActor["XRayDate"] = System.DBNull.Value;
                else
                    drActor["XRayDate"] = value; 
            }
        }




        /// <summary>
        /// Row-backed bool read through NullToBool; false when no row is loaded.
        /// </summary>
        public bool AnaesthesiaWanted
        {
            get 
            {
                if (drActor == null) return false;
                return OpusConvertDBNull.NullToBool(drActor["AnaesthesiaWanted"]);
            }
            set
            {
                drActor["AnaesthesiaWanted"] = value;
            }
        }
        /// <summary>
        /// In-memory only, like the list flags above; not stored in drActor.
        /// </summary>
        public bool TreatmentDone
        {
            get
            {
                return _treatmentDone;
            }
            set
            {
                _treatmentDone = value;
            }
        }
        /// <summary>
        /// Returns an empty string when no row is loaded; the setter writes whatever string it
        /// gets, including null, into the column.
        /// </summary>
        public string BoxNo
        {
            get
            {
                if (drActor == null) return "";
                return OpusConvertDBNull.NullToString(drActor["BoxNo"]);
            }
            set
            {
                drActor["BoxNo"] = value;
            }
        }
        /// <summary>
        /// Risk values come back as short through NullToShort, and as 0 when no row is loaded. So 0
        /// cannot tell an empty patient apart from a stored 0 without checking drActor.
        /// </summary>
        public short LastCariesRisk
        {
            get
            {
                if (drActor == null) return 0;
                return OpusConvertDBNull.NullToShort(drActor["LastCariesRisk"]);
            }
            set
            {
                drActor["LastCariesRisk"] = value;
            }
        }
        /// <summary>
        /// Same short-valued pattern as LastCariesRisk.
        /// </summary>
        public short LastParodontitisRisk
        {
            get
            {
                if (drActor == null) return 0;
                return OpusConvertDBNull.NullToShort(drActor["LastParodontitisRisk"]);
            }
            set
            {
                drActor["LastParodontitisRisk"] = value;
            }
        }
        /// <summary>
        /// Same short-valued pattern as LastCariesRisk.
        /// </summary>
        public short LastTechnicalRisk
        {
            get
            {
                if (drActor == null) return 0;
                return OpusConvertDBNull.NullToShort(drActor["LastTechnicalRisk"]);
            }
            set
            {
                drActor["LastTechnicalRisk"] = value;
            }
        }
        /// <summary>
        /// Same short-valued pattern as LastCariesRisk.
        /// </summary>
        public short LastGeneralRisk
        {
            get
            {
                if (drActor == null) return 0;
                return OpusConvertDBNull.NullToShort(drActor["LastGeneralRisk"]);
            }
            set
            {
                drActor["LastGeneralRisk"] = value;
            }
        }
        /// <summary>
        /// The three Ortho flags are independent row-backed bools; nothing here keeps them
        /// consistent with each other or with the Ortho dates.
        /// </summary>
        public bool OrthoRecord
        {
            get
            {
                if (drActor == null) return false;
                return OpusConvertDBNull.NullToBool(drActor["OrthoRecord"]);
            }
            set
            {
                drActor["OrthoRecord"] = value;
            }
        }
        public bool OrthoRetention
        {
            get
            {
                if (drActor == null) return false;
                return OpusConvertDBNull.NullToBool(drActor["OrthoRetention"]);
            }
            set
            {
                drActor["OrthoRetention"] = value;
            }
        }
        public bool OrthoActive
        {
            get
            {
                if (drActor == null) return false;
                return OpusConvertDBNull.NullToBool(drActor["OrthoActive"]);
            }
            set
            {
                drActor["OrthoActive"] = value;
            }
        }
        /// <summary>
        /// Uses the same MinValue-to-DBNull mapping as ExaminationDate, but there is no matching
        /// Has property, so callers test for DateTime.MinValue instead.
        /// </summary>
        public DateTime OrthoRetDate
        {
            get
            {
                if (drActor == null) return System.DateTime.MinValue;
                return OpusConvertDBNull.NullToDate(drActor["OrthoRetDate"]);
            }
            set
            {
                if (value == System.DateTime.MinValue)
                    drActor["OrthoRetDate"] = System.DBNull.Value;
                else
                    drActor["OrthoRetDate"] = value;
            }
        }
        /// <summary>
        /// Same mapping as OrthoRetDate, on the OrthoActiveDate column.
        /// </summary>
        public DateTime OrthoActiveDate
        {
            get
            {
                if (drActor == null) return System.DateTime.MinValue;
                return OpusConvertDBNull.NullToDate(drActor["OrthoActiveDate"]);
            }
            set
            {
                if (value == System.DateTime.MinValue)
                    drActor["OrthoActiveDate"] = System.DBNull.Value;
                else
                    drActor["OrthoActiveDate"] = value;
            }
        }
        /// <summary>
        /// Returns 0 when no row is loaded; otherwise converted through NullToInt.
        /// </summary>
        public int EconomicResp_ID
        {
            get
            {
                if (drActor == null) return 0;
                return OpusConvertDBNull.NullToInt(drActor["EconomicResp_ID"]);
            }
            set
            {
                drActor["EconomicResp_ID"] = value;
            }
        }
        /// <summary>
        /// DBNull is turned into 0 here before NullToInt is called, so an unset column reads as 0
        /// whatever the converter does.
        /// </summary>
        public int ShowPhone_ID
        {
            get
            {
                if (drActor == null) return 0;
                if (drActor["ShowPhone_ID"] == System.DBNull.Value)
                    return 0;

                return OpusConvertDBNull.NullToInt(drActor["ShowPhone_ID"]);
            }
            set
            {
                drActor["ShowPhone_ID"] = value;
            }
        }
 



        /// <summary>
        /// Walks the patient's Guardian child rows in the order GetChildRows returns them and gives
        /// back the first Home value of a type-One guardian that is not DBNull. For example, if two
        /// type-One rows exist and the first has Home null while the second has 555, the result is
        /// 555. With no match the result is an empty string.
        /// </summary>
        public string Guardian1PhoneHome
        {
            get
            {
                if (drActor == null)
                    return "";

                // Needs a relation named Guardian on drActor's table; the child rows are fetched
                // again on every read, so the result always reflects the current DataSet.
                DataRow[] drArrGuardian = drActor.GetChildRows("Guardian");

                if (drArrGuardian.Length > 0)
                {
                    foreach (DataRow drGuardian in drArrGuardian)
                    {
                        // GuardianType is unboxed straight into eGuardianType, so the column must
                        // hold the enum's underlying type. Rows of the other guardian type are
                        // skipped.
                        if ((eGuardianType)drGuardian["GuardianType"] == eGuardianType.One && drGuardian["Home"] != System.DBNull.Value)                            
                        {
                            return drGuardian["Home"].ToString();
                        }
                    }
                }
                // Reached both when there are no child rows and when no type-One row has a Home
                // value.
                return "";

            }
        }
        /// <summary>
        /// Same first-match scan as Guardian1PhoneHome, on the Work column.
        /// </summary>
        public string Guardian1PhoneWork
        {
            get
            {
                if (drActor == null)
                    return "";

                DataRow[] drArrGuardian = drActor.GetChildRows("Guardian");

                if (drArrGuardian.Length > 0)
                {
                    foreach (DataRow drGuardian in drArrGuardian)
                    {
                        if ((eGuardianType)drGuardian["GuardianType"] == eGuardianType.One && drGuardian["Work"] != System.DBNull.Value)
                        {
                            return drGuardian["Work"].ToString();
                        }
                    }
                }
                return "";

            }
        }
        /// <summary>
        /// Same first-match scan as Guardian1PhoneHome, on the Mobile column.
        /// </summary>
        public string Guardian1Mobile
        {
            get
            {
                if (drActor == null)
                    return "";

                DataRow[] drArrGuardian = drActor.GetChildRows("Guardian");

                if (drArrGuardian.Length > 0)
                {
                    foreach (DataRow drGuardian in drArrGuardian)
                    {
                        if ((eGuardianType)drGuardian["GuardianType"] == eGuardianType.One && drGuardian["Mobile"] != System.DBNull.Value)
                        {
                            return drGuardian["Mobile"].ToString();
                        }
                    }
                }
                return "";

            }
        }
        /// <summary>
        /// Mirror of Guardian1PhoneHome for guardian type Two.
        /// </summary>
        public string Guardian2PhoneHome
        {
            get
            {
                if (drActor == null)
                    return "";

                DataRow[] drArrGuardian = drActor.GetChildRows("Guardian");

                if (drArrGuardian.Length > 0)
                {
                    foreach (DataRow drGuardian in drArrGuardian)
                    {
                        if ((eGuardianType)drGuardian["GuardianType"] == eGuardianType.Two && drGuardian["Home"] != System.DBNull.Value)
                        {
                            return drGuardian["Home"].ToString();
                        }
                    }
                }
                return "";

            }
        }
        /// <summary>
        /// Type Two scan on the Work column.
        /// </summary>
        public string Guardian2PhoneWork
        {
            get
            {
                if (drActor == null)
                    return "";

                DataRow[] drArrGuardian = drActor.GetChildRows("Guardian");

                if (drArrGuardian.Length > 0)
                {
                    foreach (DataRow drGuardian in drArrGuardian)
                    {
                        if ((eGuardianType)drGuardian["GuardianType"] == eGuardianType.Two && drGuardian["Work"] != System.DBNull.Value)
                        {
                            return drGuardian["Work"].ToString();
                        }
                    }
                }
                return "";

            }
        }
        /// <summary>
        /// Type Two scan on the Mobile column.
        /// </summary>
        public string Guardian2Mobile
        {
            get
            {
                if (drActor == null)
                    return "";

                DataRow[] drArrGuardian = drActor.GetChildRows("Guardian");

                if (drArrGuardian.Length > 0)
                {
                    foreach (DataRow drGuardian in drArrGuardian)
                    {
                        if ((eGuardianType)drGuardian["GuardianType"] == eGuardianType.Two && drGuardian["Mobile"] != System.DBNull.Value)
                        {
                            return drGuardian["Mobile"].ToString();
                        }
                    }
                }
                return "";

            }
        }


        /// <summary>
        /// Scans type-One child rows for the first DisplayedName that is not DBNull. Each guardian
        /// property searches on its own, so the name and the phone can come from different type-One
        /// rows when the first row has gaps.
        /// </summary>
        public string Guardian1DisplayedName
        {
            get
            {
                if (drActor == null)
                    return "";

                DataRow[] drArrGuardian = drActor.GetChildRows("Guardian");

                if (drArrGuardian.Length > 0)
                {
                    foreach (DataRow drGuardian in drArrGuardian)
                    {
                        if ((eGuardianType)drGuardian["GuardianType"] == eGuardianType.One && drGuardian["DisplayedName"] != System.DBNull.Value)
                        {
                            return drGuardian["DisplayedName"].ToString();
                        }
                    }
                }
                return "";

            }
        }
        /// <summary>
        /// Type One scan on FirstName.
        /// </summary>
        public string Guardian1FirstName
        {
            get
            {
                if (drActor == null)
                    return "";

                DataRow[] drArrGuardian = drActor.GetChildRows("Guardian");

                if (drArrGuardian.Length > 0)
                {
                    foreach (DataRow drGuardian in drArrGuardian)
                    {
                        if ((eGuardianType)drGuardian["GuardianType"] == eGuardianType.One && drGuardian["FirstName"] != System.DBNull.Value)
                        {
                            return drGuardian["FirstName"].ToString();
                        }
                    }
                }
                return "";

            }
        }
        /// <summary>
        /// Type One scan on LastName.
        /// </summary>
        public string Guardian1LastName
        {
            get
            {
                if (drActor == null)
                    return "";

                DataRow[] drArrGuardian = drActor.GetChildRows("Guardian");

                if (drArrGuardian.Length > 0)
                {
                    foreach (DataRow drGuardian in drArrGuardian)
                    {
                        if ((eGuardianType)drGuardian["GuardianType"] == eGuardianType.One && drGuardian["LastName"] != System.DBNull.Value)
                        {
                            return drGuardian["LastName"].ToString();
                        }
                    }
                }
                return "";

            }
        }
        /// <summary>
        /// Type One scan on Title.
        /// </summary>
        public string Guardian1Title
        {
            get
            {
                if (drActor == null)
                    return "";

                DataRow[] drArrGuardian = drActor.GetChildRows("Guardian");

                if (drArrGuardian.Length > 0)
                {
                    foreach (DataRow drGuardian in drArrGuardian)
                    {
                        if ((eGuardianType)drGuardian["GuardianType"] == eGuardianType.One && drGuardian["Title"] != System.DBNull.Value)
                        {
                            return drGuardian["Title"].ToString();
                        }
                    }
                }
                return "";

            }
        }

        /// <summary>
        /// Returns 0 when no type-One guardian has an ActorID. The value is unboxed as int, so the
        /// column must hold Int32.
        /// </summary>
        public int Guardian1ActorID
        {
            get
            {
                if (drActor == null)
                    return 0;

                DataRow[] drArrGuardian = drActor.GetChildRows("Guardian");

                if (drArrGuardian.Length > 0)
                {
                    foreach (DataRow drGuardian in drArrGuardian)
                    {
                        if ((eGuardianType)drGuardian["GuardianType"] == eGuardianType.One && drGuardian["ActorID"] != System.DBNull.Value)
                        {
                            return (int)drGuardian["ActorID"];
                        }
                    }
                }
                return 0;
            }
        }
        /// <summary>
        /// Unboxes GuardianAccess as bool from the first type-One row where it is set; false both
        /// when no row matches and when the stored value is false.
        /// </summary>
        public bool Guardian1HasAccess
        {
            get
            {
                if (drActor == null)
                    return false;

                DataRow[] drArrGuardian = drActor.GetChildRows("Guardian");

                if (drArrGuardian.Length > 0)
                {
                    foreach (DataRow drGuardian in drArrGuardian)
                    {
                        if ((eGuardianType)drGuardian["GuardianType"] == eGuardianType.One && drGuardian["GuardianAccess"] != System.DBNull.Value)
                        {
                            return (bool)drGuardian["GuardianAccess"];
                        }
                    }
                }
                return false;
            }
        }
        /// <summary>
        /// Reads the HasBeenSet column of the first type-One row where it is not DBNull; false when
        /// nothing matches.
        /// </summary>
        public bool Guardian1AccessUpdated
        {
            get
            {
                if (drActor == null)
                    return false;

                DataRow[] drArrGuardian = drActor.GetChildRows("Guardian");

                if (drArrGuardian.Length > 0)
                {
                    foreach (DataRow drGuardian in drArrGuardian)
                    {
                        if ((eGuardianType)drGuardian["GuardianType"] == eGuardianType.One && drGuardian["HasBeenSet"] != System.DBNull.Value)
                        {
                            return (bool)drGuardian["HasBeenSet"];
                        }
                    }
                }
                return false;
            }
        }

        /// <summary>
        /// Unlike the other guardian getters, this reads a column on the patient row itself, not on
        /// the Guardian child rows.
        /// </summary>
        public bool Guardian1WantBookingSMS
        {
            get
            {
                if (drActor == null)
                    return false;

                // Checks for the column first, so tables without it read as false instead of
                // throwing the way a direct indexer lookup would.
                if (!drActor.Table.Columns.Contains("Guardian1SMS"))
                    return false;
                if (drActor.IsNull("Guardian1SMS"))
                    return false;
                // Field<bool> is safe to call here because the DBNull case has already returned
                // false.
                return drActor.Field<bool>("Guardian1SMS");
            }
        }

        /// <summary>
        /// Type Two counterpart of Guardian1ActorID; 0 when no match, and the column must hold
        /// Int32.
        /// </summary>
        public int Guardian2ActorID
        {
            get
            {
                if (drActor == null)
                    return 0;

                DataRow[] drArrGuardian = drActor.GetChildRows("Guardian");

                if (drArrGuardian.Length > 0)
                {
                    foreach (DataRow drGuardian in drArrGuardian)
                    {
                        if ((eGuardianType)drGuardian["GuardianType"] == eGuardianType.Two && drGuardian["ActorID"] != System.DBNull.Value)
                        {
                            return (int)drGuardian["ActorID"];
                        }
                    }
                }
                return 0;
            }
        }
        /// <summary>
        /// Type Two scan on DisplayedName.
        /// </summary>
        public string Guardian2DisplayedName
        {
            get
            {
                if (drActor == null)
                    return "";

                DataRow[] drArrGuardian = drActor.GetChildRows("Guardian");

                if (drArrGuardian.Length > 0)
                {
                    foreach (DataRow drGuardian in drArrGuardian)
                    {
                        if ((eGuardianType)drGuardian["GuardianType"] == eGuardianType.Two && drGuardian["DisplayedName"] != System.DBNull.Value)
                        {
                            return drGuardian["DisplayedName"].ToString();
                        }
                    }
                }
                return "";

            }
        }
        /// <summary>
        /// Type Two scan on FirstName.
        /// </summary>
        public string Guardian2FirstName
        {
            get
            {
                if (drActor == null)
                    return "";

                DataRow[] drArrGuardian = drActor.GetChildRows("Guardian");

                if (drArrGuardian.Length > 0)
                {
                    foreach (DataRow drGuardian in drArrGuardian)
                    {
                        if ((eGuardianType)drGuardian["GuardianType"] == eGuardianType.Two && drGuardian["FirstName"] != System.DBNull.Value)
                        {
                            return drGuardian["FirstName"].ToString();
                        }
                    }
                }
                return "";

            }
        }
        /// <summary>
        /// Type Two scan on LastName.
        /// </summary>
        public string Guardian2LastName
        {
            get
            {
                if (drActor == null)
                    return "";

                DataRow[] drArrGuardian = drActor.GetChildRows("Guardian");

                if (drArrGuardian.Length > 0)
                {
                    foreach (DataRow drGuardian in drArrGuardian)
                    {
                        if ((eGuardianType)drGuardian["GuardianType"] == eGuardianType.Two && drGuardian["LastName"] != System.DBNull.Value)
                        {
                            return drGuardian["LastName"].ToString();
                        }
                    }
                }
                return "";

            }
        }
        /// <summary>
        /// Type Two scan on Title.
        /// </summary>
        public string Guardian2Title
        {
            get
            {
                if (drActor == null)
                    return "";

                DataRow[] drArrGuardian = drActor.GetChildRows("Guardian");

                if (drArrGuardian.Length > 0)
                {
                    foreach (DataRow drGuardian in drArrGuardian)
                    {
                        if ((eGuardianType)drGuardian["GuardianType"] == eGuardianType.Two && drGuardian["Title"] != System.DBNull.Value)
                        {
                            return drGuardian["Title"].ToString();
                        }
                    }
                }
                return "";

            }
        }

        /// <summary>
        /// Type Two counterpart of Guardian1HasAccess; false when no row matches.
        /// </summary>
        public bool Guardian2HasAccess
        {
            get
            {
                if (drActor == null)
                    return false;

                DataRow[] drArrGuardian = drActor.GetChildRows("Guardian");

                if (drArrGuardian.Length > 0)
                {
                    foreach (DataRow drGuardian in drArrGuardian)
                    {
                        if ((eGuardianType)drGuardian["GuardianType"] == eGuardianType.Two && drGuardian["GuardianAccess"] != System.DBNull.Value)
                        {
                            return (bool)drGuardian["GuardianAccess"];
                        }
                    }
                }
                return false;
            }
        }
        /// <summary>
        /// Type Two counterpart of Guardian1AccessUpdated, reading HasBeenSet.
        /// </summary>
        public bool Guardian2AccessUpdated
        {
            get
            {
                if (drActor == null)
                    return false;

                DataRow[] drArrGuardian = drActor.GetChildRows("Guardian");

                if (drArrGuardian.Length > 0)
                {
                    foreach (DataRow drGuardian in drArrGuardian)
                    {
                        if ((eGuardianType)drGuardian["GuardianType"] == eGuardianType.Two && drGuardian["HasBeenSet"] != System.DBNull.Value)
                        {
                            return (bool)drGuardian["HasBeenSet"];
                        }
                    }
                }
                return false;
            }
        }
        /// <summary>
        /// Same column-existence and DBNull checks as Guardian1WantBookingSMS, on the patient row's
        /// Guardian2SMS column.
        /// </summary>
        public bool Guardian2WantBookingSMS
        {
            get
            {
                if (drActor == null)
                    return false;

                if (!drActor.Table.Columns.Contains("Guardian2SMS"))
                    return false;
                if (drActor.IsNull("Guardian2SMS"))
                    return false;
                return drActor.Field<bool>("Guardian2SMS");
            }
        }


        /// <summary>
        /// Address getters repeat the first-match scan; each field is searched separately, so the
        /// lines of one address can come from different rows of the same guardian type.
        /// </summary>
        public string Guardian1Address1
        {
            get
            {
                if (drActor == null)
                    return "";

                DataRow[] drArrGuardian = drActor.GetChildRows("Guardian");

                if (drArrGuardian.Length > 0)
                {
                    foreach (DataRow drGuardian in drArrGuardian)
                    {
                        if ((eGuardianType)drGuardian["GuardianType"] == eGuardianType.One && drGuardian["Address1"] != System.DBNull.Value)
                        {
                            return drGuardian["Address1"].ToString();
                        }
                    }
                }
                return "";

            }
        }
        /// <summary>
        /// Type One scan on Address2.
        /// </summary>
        public string Guardian1Address2
        {
            get
            {
                if (drActor == null)
                    return "";

                DataRow[] drArrGuardian = drActor.GetChildRows("Guardian");

                if (drArrGuardian.Length > 0)
                {
                    foreach (DataRow drGuardian in drArrGuardian)
                    {
                        if ((eGuardianType)drGuardian["GuardianType"] == eGuardianType.One && drGuardian["Address2"] != System.DBNull.Value)
                        {
                            return drGuardian["Address2"].ToString();
                        }
                    }
                }
                return "";

            }
        }

        /// <summary>
        /// Type Two scan on Address1.
        /// </summary>
        public string Guardian2Address1
        {
            get
            {
                if (drActor == null)
                    return "";

                DataRow[] drArrGuardian = drActor.GetChildRows("Guardian");

                if (drArrGuardian.Length > 0)
                {
                    foreach (DataRow drGuardian in drArrGuardian)
                    {
                        if ((eGuardianType)drGuardian["GuardianType"] == eGuardianType.Two && drGuardian["Address1"] != System.DBNull.Value)
                        {
                            return drGuardian["Address1"].ToString();
                        }
                    }
                }
                return "";

            }
        }
        /// <summary>
        /// Type Two scan on Address2.
        /// </summary>
        public string Guardian2Address2
        {
            get
            {
                if (drActor == null)
                    return "";

                DataRow[] drArrGuardian = drActor.GetChildRows("Guardian");

                if (drArrGuardian.Length > 0)
                {
                    foreach (DataRow drGuardian in drArrGuardian)
                    {
                        if ((eGuardianType)drGuardian["GuardianType"] == eGuardianType.Two && drGuardian["Address2"] != System.DBNull.Value)
                        {
                            return drGuardian["Address2"].ToString();
                        }
                    }
                }
                return "";

            }
        }

        
        /// <summary>
        /// Type One scan on PostalCode.
        /// </summary>
        public string Guardian1PostalCode
        {
            get
            {
                if (drActor == null)
                    return "";

                DataRow[] drArrGuardian = drActor.GetChildRows("Guardian");

                if (drArrGuardian.Length > 0)
                {
                    foreach (DataRow drGuardian in drArrGuardian)
                    {
                        if ((eGuardianType)drGuardian["GuardianType"] == eGuardianType.One && drGuardian["PostalCode"] != System.DBNull.Value)
                        {
                            return drGuardian["PostalCode"].ToString();
                        }
                    }
                }
                return "";

            }
        }
        /// <summary>
        /// Type One scan on City.
        /// </summary>
        public string Guardian1City
        {
            get
            {
                if (drActor == null)
                    return "";

                DataRow[] drArrGuardian = drActor.GetChildRows("Guardian");

                if (drArrGuardian.Length > 0)
                {
                    foreach (DataRow drGuardian in drArrGuardian)
                    {
                        if ((eGuardianType)drGuardian["GuardianType"] == eGuardianType.One && drGuardian["City"] != System.DBNull.Value)
                        {
                            return drGuardian["City"].ToString();
                        }
                    }
                }
                return "";

            }
        }

        /// <summary>
        /// Type Two scan on PostalCode.
        /// </summary>
        public string Guardian2PostalCode
        {
            get
            {
                if (drActor == null)
                    return "";

                DataRow[] drArrGuardian = drActor.GetChildRows("Guardian");

                if (drArrGuardian.Length > 0)
                {
                    foreach (DataRow drGuardian in drArrGuardian)
                    {
                        if ((eGuardianType)drGuardian["GuardianType"] == eGuardianType.Two && drGuardian["PostalCode"] != System.DBNull.Value)
                        {
                            return drGuardian["PostalCode"].ToString();
                        }
                    }
                }
                return "";

            }
        }
        /// <summary>
        /// Type Two scan on City.
        /// </summary>
        public string Guardian2City
        {
            get
            {
                if (drActor == null)
                    return "";

                DataRow[] drArrGuardian = drActor.GetChildRows("Guardian");

                if (drArrGuardian.Length > 0)
                {
                    foreach (DataRow drGuardian in drArrGuardian)
                    {
                        if ((eGuardianType)drGuardian["GuardianType"] == eGuardianType.Two && drGuardian["City"] != System.DBNull.Value)
                        {
                            return drGuardian["City"].ToString();
                        }
                    }
                }
                return "";

            }
        }

        
        /// <summary>
        /// In-memory flag backed by _providerWaring; not stored in the row.
        /// </summary>
        public bool ProviderWarning
        {
            get { return _providerWaring; }
            set { _providerWaring = value; }
        }
        /// <summary>
        /// In-memory flag backed by _inlayWaring; not stored in the row.
        /// </summary>
        public bool InlayWarning
        {
            get { return _inlayWaring; }
            set { _inlayWaring = value; }
        }
        /// <summary>
        /// Row-backed bool on the patient's own SMS column, separate from the per-guardian SMS
        /// columns read above.
        /// </summary>
        public bool SMS
        {
            get
            {
                if (drActor == null) return false;
                return OpusConvertDBNull.NullToBool(drActor["SMS"]);
            }
            set
            {
                drActor["SMS"] = value;
            }
        }
 


        /// <summary>
        /// Returns an empty string when no row is loaded; the setter writes into the column
        /// unchanged.
        /// </summary>
        public string EUCertificateNo
        {
            get
            {
                if (drActor == null) return "";
                return OpusConvertDBNull.NullToString(drActor["EUCertificateNo"]);
            }
            set
            {
                drActor["EUCertificateNo"] = value;
            }
        }
        /// <summary>
        /// Same string pattern as EUCertificateNo.
        /// </summary>
        public string PassportNo
        {
            get
            {
                if (drActor == null) return "";
                return OpusConvertDBNull.NullToString(drActor["PassportNo"]);
            }
            set
            {
                drActor["PassportNo"] = value;
            }
        }



        /// <summary>
        /// Counts as connected only when County_ID converts to a number above 0. For example, 7
        /// gives true, while 0 or a negative value gives false.
        /// </summary>
        public bool ConnectedToCounty
        {
            get
            {
                if (drActor == null) return false;
                int iDen = OpusConvertDBNull.NullToInt(drActor["County_ID"]);
                if (iDen > 0)
                    return true;
                else
                    return false;
            }
        }
        /// <summary>
        /// Returned as a byte through NullToByte; 0 when no row is loaded.
        /// </summary>
        public byte AddressProtection
        {
            get
            {
                if (drActor == null) return 0;
                return OpusConvertDBNull.NullToByte(drActor["AddressProtection"]);
            }
            set
            {
                drActor["AddressProtection"] = value;
            }
        }
        /// <summary>
        /// Returns null whenever ConnectedToCounty is false. Otherwise it gives the cached
        /// CountySettings for the row's current County_ID, building one on first use.
        /// </summary>
        public CountySettings CountySetting
        {
            get
            {
                if (ConnectedToCounty)
                {
                    // Lazy creation on first access for a connected patient.
                    if (countySetting == null)
                        countySetting = new CountySettings(OpusConvertDBNull.NullToInt(drActor["County_ID"]));

                    // Catches a County_ID changed in the row after caching. For example, with a
                    // cache built for county 3 and the row now holding 5, a new CountySettings(5)
                    // replaces it.
                    if (countySetting.County_ID != OpusConvertDBNull.NullToInt(drActor["County_ID"]))
                        countySetting = new CountySettings(OpusConvertDBNull.NullToInt(drActor["County_ID"]));

                    // The cache is kept even when the patient later reads as not connected; the ID
                    // check above runs again on the next connected read.
                    return countySetting;
                }
                else
                    return null;

            }

        }

    }


}
