/*
 * Upgrades a database one step at a time. Each public method marked with OpusDBAttribute is a
 * step, and its attribute gives the app version, the database version and the builds it applies
 * to. Update gathers the steps by reflection into a SortedList keyed by FullDBVer and keeps those
 * IsPending accepts. It then invokes them in key order. Before each step it sets the step's
 * versions on DM.DB, DM and ObjDataDBVersion. After each step it either records the version in the
 * DBGenerate row or logs the failure and stops. The steps themselves only call DM to create
 * procedures, views, tables, fields, indexes and predefined values, or to run named conversions.
 */
using System;
using System.Collections;
using System.Data.SqlClient;
using System.Collections.Generic;
using System.Reflection;
using OPUS.Main;
using OPUS.General;

namespace OPUS.DataAccess
{
    partial class OpusUpdate
    {
        private DataDBVersion _objDataDBVersion = null;
        private DBFetcher _objDBFetcher = null;
        private DBModifier _objDBModifier = null;
        private MSSQLDM _objMSSQLDM = null;
        private IDM _objDM = null;
        /// <summary>
        /// Exposes the same object as DM, typed as MSSQLDM, for calls Update makes on the concrete
        /// type.
        /// </summary>
        private MSSQLDM MSSQLDM { get { return _objMSSQLDM; } }

        private string _DBName = "";

        /// <summary>
        /// dm must be an MSSQLDM: the cast throws InvalidCastException for any other IDM
        /// implementation.
        /// </summary>
        public OpusUpdate(DataDBVersion objDataDBVersion, IDM dm)
        {
            _objDataDBVersion = objDataDBVersion;
            _objMSSQLDM = (MSSQLDM)dm;
        }

        public DataDBVersion ObjDataDBVersion
        {
            get { return _objDataDBVersion; }
        }

        /// <summary>
        /// The setter applies the same cast as the constructor, so only an MSSQLDM can be assigned
        /// here.
        /// </summary>
        private IDM DM
        {
            get { return _objMSSQLDM; }
            set { _objMSSQLDM = (MSSQLDM)value; }
        }

        /// <summary>
        /// Created on first access. LoginInfo is read from ObjDataDBVersion only at that moment, so
        /// assigning a new LoginInfo later does not reach an existing fetcher. Update replaces the
        /// cached fetcher when it has to create the DBGenerate row.
        /// </summary>
        private DBFetcher DBFetcher
        {
            get
            {
                if (_objDBFetcher == null)
                {
                    _objDBFetcher = new DBFetcher();
                    _objDBFetcher.LoginInfo = ObjDataDBVersion.LoginInfo;
                }
                return _objDBFetcher;
            }
            set
            {
                _objDBFetcher = value;
            }
        }

        /// <summary>
        /// Lazily created like DBFetcher, taking ObjDataDBVersion.LoginInfo once on first access.
        /// </summary>
        private DBModifier DBModifier
        {
            get
            {
                if (_objDBModifier == null)
                {
                    _objDBModifier = new DBModifier();
                    _objDBModifier.LoginInfo = ObjDataDBVersion.LoginInfo;
                }
                return _objDBModifier;
            }
            set
            {
                _objDBModifier = value;
            }
        }

        public string DBName
        {
            get { return _DBName; }
            set { _DBName = value; }
        }

        /// <summary>
        /// Raised by Update before each step and by longer steps at their milestones.
        /// </summary>
        public event OpusUpdateProgressInformationEventHandler OpusUpdateProgressInformation;

        /// <summary>
        /// Checking for null lets Update and the steps report progress when nobody has subscribed,
        /// without a NullReferenceException.
        /// </summary>
        public void SendOpusUpdateProgressInformation(object sender, ProgressEventArgs info)
        {
            if (OpusUpdateProgressInformation != null)
                OpusUpdateProgressInformation(sender, info);
        }

        /// <summary>
        /// Runs every pending step and returns DM.DBGenerateID on every path, whether all steps
        /// succeeded, one reported failure, or one threw. The first failure ends the run, so the
        /// steps after it do not run.
        /// </summary>
        public int Update()
        {

            // These capture the versions before any step overwrites them. lastDBVersion is the
            // start value in each progress event, and lastAppVersion is restored after the loop if
            // the steps lowered the app version.
            int lastDBVersion = 0;
            OpusAppVer lastAppVersion = OpusAppVer.Opus51;
            lastDBVersion = DM.DB.CurrentDBVer;
            lastAppVersion = DM.DB.CurrentAppVer;

            // Steps run in SortedList key order, which is FullDBVer. This is numeric order, not
            // the order the methods appear in the file.
            // Zero means no DBGenerate row exists yet. The app version is read from the database
            // and a row is inserted first, so each later UpdateDBGenerate call has a row to write
            // to.
            if (DM.DBGenerateID == 0)
            {
                _objDBFetcher = new DBFetcher();
                _objDBFetcher.LoginInfo = ObjDataDBVersion.LoginInfo;
                DM.DB.SetCurrentAppVer((OpusAppVer)_objDBFetcher.GetCurrentAppVer());
                DM.InsertDBGenerate(DM.DB.CurrentDBVer);
            }

            OpusDBAttribute opusDBAttribute;
            // Maps an app version (as a short) to a database version, which IsPending compares
            // with a step's DBVer.
            Dictionary<short, short> trackInfo = MSSQLDM.GetOpusUpdateTrackInfo();

            // Enum.GetValues can list one numeric value twice when the enum has aliases. The
            // ContainsKey check keeps Add from throwing on such a repeat.
            foreach(OpusAppVer ver in Enum.GetValues(typeof(OpusAppVer)))
            {
                short verValue = (short)ver;
                if(!trackInfo.ContainsKey(verValue))
                {
                    // An untracked app version is seeded with the current database version. A step
                    // of that app version therefore passes the DBVer clause of IsPending only when
                    // its DBVer is higher. With CurrentDBVer 1120, DBVer 1121 passes and 1119 does
                    // not. Because every defined OpusAppVer gets an entry here, the 32767 fallback
                    // in IsPending is not reached from Update for defined values.
                    trackInfo.Add(verValue, DM.DB.CurrentDBVer);
                }
            }

            foreach (MethodInfo metodInfo in GetPendingSteps(trackInfo))
            {
                opusDBAttribute = (OpusDBAttribute)Attribute.GetCustomAttribute(metodInfo, typeof(OpusDBAttribute));
                {
                        {
                        try
                        {
                            // The step's versions are set in all three places before it runs. The
                            // catch block logs DM.DB.CurrentAppVer and CurrentDBVer, so a failure
                            // is recorded against the failing step. The success path writes the
                            // ObjDataDBVersion values to DBGenerate.
                            DM.DB.SetCurrentAppVer(opusDBAttribute.AppVer);
                            DM.CurrentAppVer = opusDBAttribute.AppVer;
                            ObjDataDBVersion.CurrentAppVer = opusDBAttribute.AppVer;
                            DM.DB.CurrentDBVer = opusDBAttribute.DBVer;
                            DM.CurrentDBVer = opusDBAttribute.DBVer;
                            ObjDataDBVersion.CurrentDBVer = opusDBAttribute.DBVer;
                            // Passes the run's starting version, DM.DB._endDBVer and this step's
                            // version along with the attribute's ProgressInformation text.
                            SendOpusUpdateProgressInformation(this, new ProgressEventArgs(lastDBVersion, DM.DB._endDBVer, DM.CurrentDBVer, opusDBAttribute.ProgressInformation, ""));

                            // MethodInfo.Invoke wraps anything the step throws in a
                            // TargetInvocationException. That is why the catch block inspects
                            // exc.InnerException rather than exc.
                            metodInfo.Invoke(this, null);

                            // With NoLog set, neither the DBGenerate row nor UpdateOK is
                            // consulted. A step that clears UpdateOK without throwing then does
                            // not stop the run.
                            if (!DM.NoLog)
                            {
                                if (DM.DB.UpdateOK)
                                {
                                    // Records the step just completed, then calls
                                    // DM.DB.emptyDBObjects. Both happen only after a step that
                                    // left UpdateOK true.
                                    DM.UpdateDBGenerate((short)ObjDataDBVersion.CurrentAppVer, ObjDataDBVersion.CurrentDBVer);
                                    DM.DB.emptyDBObjects();
                                }
                                else
                                {
                                    // A step that finished without throwing but cleared UpdateOK
                                    // ends the run here, and its version is not written to
                                    // DBGenerate.
                                    return DM.DBGenerateID;
                                }
                            }
                        }
                        catch (Exception exc) // When user gets prompted with Continue option and selects "Stop".
                        {
                            // UpdateOK is cleared for every exception type before the branches
                            // below, so callers reading it after the return see the failure.
                            DM.DB.UpdateOK = false;
                            if (exc.InnerException is OpusException)
                            {
                                // UpdateCanceled is logged as UpdateFailed. The detail is the
                                // OpusException's inner message when there is one; otherwise its
                                // own message is used.
                                OpusException opusExc = (OpusException)exc.InnerException;
                                if (opusExc.ExceptionSubType == OpusExceptionSubType.UpdateCanceled)
                                {
                                    DM.UpdateDBEvents(DM.DBGenerateID, opusExc.Message, DBEventType.UpdateFailed, (opusExc.ErrorNo.ToString()), false, "",
                                        (short)DM.DB.CurrentAppVer, DM.DB.CurrentDBVer, opusExc.InnerException != null ? opusExc.InnerException.Message : opusExc.Message, 0);
                                }
                                //Used in case a previously aborted update is continued, and a create-object fails with "object alredy exists"
                                if (opusExc.ExceptionSubType == OpusExceptionSubType.OriginalUpdateCanceled)
                                {
                                    // This branch reads InnerException.InnerException.Message. An
                                    // OriginalUpdateCanceled exception must therefore carry two
                                    // levels of inner exception when it reaches here.
                                    DM.UpdateDBEvents(DM.DBGenerateID, opusExc.Message, DBEventType.UpdateCanceled, (opusExc.ErrorNo.ToString()), false, "",
                                        (short)DM.DB.CurrentAppVer, DM.DB.CurrentDBVer, opusExc.InnerException.InnerException.Message, 0);
                                }
                                // Every OpusException ends the run. Subtypes other than the two
                                // above return without writing an event.
                                return DM.DBGenerateID;
                            }
                            else if (exc.InnerException is SqlException)
                            {
                                //ErrorMessage logged by OpusDBManager, don't add it again
                                if (!exc.InnerException.Data.Contains("Logged") || ((bool)exc.InnerException.Data["Logged"] == false))
                                {
                                    // When the failing SQL text was attached under "OriginalSql",
                                    // it is appended after the error message. This lets the event
                                    // show both the error and the statement.
                                    string logMessage = exc.InnerException.Message;
                                    if (exc.InnerException.Data.Contains("OriginalSql"))
                                    {
                                        logMessage += Environment.NewLine;
                                        logMessage += "The query/command that failed is:" + Environment.NewLine;
                                        logMessage += exc.InnerException.Data["OriginalSql"].ToString();
                                    }
                                    DM.UpdateDBEvents(DM.DBGenerateID, "An update failed due to incorrect syntax. ", DBEventType.Update, "", false, "",
                                    (short)DM.DB.CurrentAppVer, DM.DB.CurrentDBVer, logMessage, 0);
                                }
                            }
                            else
                            {
                                // Any other exception is logged in full, with the inner
                                // exception's ToString as detail when present. The run then ends
                                // below like the other branches.
                                DM.UpdateDBEvents(DM.DBGenerateID, "An unexpected error occured:\r\n" + exc.ToString(), DBEventType.Update, "", false, "",
                                    (short)DM.DB.CurrentAppVer, DM.DB.CurrentDBVer, exc.InnerException != null ? exc.InnerException.ToString() : exc.ToString(), 0);
                            }
                            return DM.DBGenerateID;
                        }
                    }

                }
            }

            // Steps set the app version to their own AppVer, which can be lower than the version
            // the database had at the start. Enum comparison uses the numeric values. If the start
            // value is higher, it is put back and written with the last completed DB version.
            if (lastAppVersion > DM.DB.CurrentAppVer)
            {
                DM.DB.SetCurrentAppVer(lastAppVersion);
                DM.UpdateDBGenerate((short)lastAppVersion, ObjDataDBVersion.CurrentDBVer);
            }

            return DM.DBGenerateID;
        }

        /// <summary>
        /// Whether Update runs the step for the database of ObjDataDBVersion. Steps of an app
        /// version above the target's are never run. A step runs if its full version is newer
        /// than the database, or its version is newer than the one tracked for its app version
        /// (an untracked app version counts as 32767, so only the full version decides). It must
        /// also share at least one bit with the current build: a Norway-only step is skipped on a
        /// Sweden build.
        /// </summary>
        internal bool IsPending(OpusDBAttribute opusDBAttribute, Dictionary<short, short> trackInfo)
        {
            if (ObjDataDBVersion.AppVer < (short)opusDBAttribute.AppVer)
                return false;
            short dbvTmp = 32767;
            if (trackInfo.ContainsKey((short)opusDBAttribute.AppVer))
            {
                dbvTmp = trackInfo[(short)opusDBAttribute.AppVer];
            }
            // Example: with ObjDataDBVersion.DBVer 1100, a step whose FullDBVer is 1101 passes the
            // version test. A step with FullDBVer 1095, DBVer 1095 and a tracked value of 1100
            // fails it. Either way the bitwise AND with CurrentBuild must be nonzero.
            return (opusDBAttribute.FullDBVer > ObjDataDBVersion.DBVer || (opusDBAttribute.DBVer > dbvTmp)) && (opusDBAttribute.OpusBuild & ObjDataDBVersion.CurrentBuild) > 0;
        }

        /// <summary>
        /// The steps Update runs for the database of ObjDataDBVersion, in the order it runs them.
        /// </summary>
        internal List<MethodInfo> GetPendingSteps(Dictionary<short, short> trackInfo)
        {
            // Steps come out in ascending FullDBVer because GetMethods returns a SortedList. Every
            // method it lists carries an OpusDBAttribute, so IsPending never receives null from
            // here.
            List<MethodInfo> steps = new List<MethodInfo>();
            foreach (MethodInfo mi in GetMethods().GetValueList())
                if (IsPending((OpusDBAttribute)Attribute.GetCustomAttribute(mi, typeof(OpusDBAttribute)), trackInfo))
                    steps.Add(mi);
            return steps;
        }

        /// <summary>
        /// Type.GetMethods without flags returns public methods only, so a step must be public to
        /// be found. The exact type comparison also leaves out attributes derived from
        /// OpusDBAttribute.
        /// </summary>
        private SortedList GetMethods()
        {
            SortedList list = new SortedList();

            foreach (MethodInfo mi in this.GetType().GetMethods())
            {
                foreach (Attribute attribute in Attribute.GetCustomAttributes(mi))
                {
                    if (attribute.GetType() == typeof(OpusDBAttribute))
                    {
                        // SortedList.Add throws ArgumentException on a duplicate key, so every
                        // step needs a FullDBVer no other step uses.
                        list.Add(((OpusDBAttribute)attribute).FullDBVer, mi);
                    }
                }
            }
            return list;
        }


        /// <summary>
        /// Stores the database version read through the lazily created DBFetcher. IsPending
        /// compares each step's FullDBVer against this stored value.
        /// </summary>
        public void GetDBVer()
        {
            ObjDataDBVersion.DBVer = DBFetcher.GetCurrentDBVer();
        }

        /// <summary>
        /// Does nothing unless both the table and the column exist.
        /// </summary>
        private void UpdateExistingColumn(string tableName, string columnName)
        {
            if (DM.ObjectExist(ObjectType.Table, tableName, tableName) && DM.ObjectExist(ObjectType.Column, tableName, columnName))
            {
                DM.UpdateField(tableName, columnName);
            }
        }

        #region OpusDBUpdate

        /// <summary>
        /// The first conversion step. It refuses databases whose start version is above 600999, and
        /// otherwise runs the full table conversion.
        /// </summary>
        [OpusDB(1090, OpusAppVer.Opus60, 1090, OPUS.Main.OpusBuild.General, "Converting databasetables")]
        public void Update1090()
        {
            // The OpusException thrown here reaches Update wrapped by Invoke. Its UpdateCanceled
            // subtype is logged as UpdateFailed with the inner exception's message, and the run
            // stops.
            if (DM.DB.StartDBVer > 600999)
            {
                throw new OpusException("OpusUpdate", OpusExceptionType.UpdateError, OpusExceptionSubType.UpdateCanceled,
                new Exception("DB är för gammal för uppdatering. DBVer måste vara större än 1090"), 1090);
            }

            // Conversions run in the order listed. An exception from any of them skips the rest of
            // this step and ends Update.
            DM.RunConvert("Convert6000DeleteTestPatient");
            DM.RunConvert("Convert6001RenameTables");
            DM.RunConvert("Convert6002RenameTables");
            DM.RunConvert("Convert6003AddSPS");
            DM.RunConvert("Convert6004AddPreDef");
            DM.RunConvert("Convert6005CreateConvertFunctions");
            // This overload carries only a message. It marks the start of the next group of
            // conversions within the single step.
            SendOpusUpdateProgressInformation(this, new ProgressEventArgs("Converting Patients"));
            DM.RunConvert("Convert6006PasientToMainActor");
            DM.RunConvert("Convert6007PasientToMainActorInternal");
            DM.RunConvert("Convert6008PasientToCustomerActorAndPatientActor");
            DM.RunConvert("Convert6009PasientToNoPatientActor");
            DM.RunConvert("Convert6010PasientToSePatientActor");
            DM.RunConvert("Convert6011PasientToImpression");
            DM.RunConvert("Convert6012PasientGammeltEtternavnToPreLastName");
            DM.RunConvert("Convert6014PasientToFiPatientActor");
            DM.RunConvert("Convert6015_PasGrupperActorGroup");
            DM.RunConvert("Convert6021Addresses");
            DM.RunConvert("Convert6022Phone");
            DM.RunConvert("Convert6023Guardian");
            SendOpusUpdateProgressInformation(this, new ProgressEventArgs("Converting Employees/Business"));
            DM.RunConvert("Convert6024Employee");
            DM.RunConvert("Convert6025EmployeeReseptID");
            DM.RunConvert("Convert6026EmployeeReseptIDNo");
            DM.RunConvert("Convert6027Business");
            DM.RunConvert("Convert6028lnkEmployeeBusiness");
            DM.RunConvert("Convert6029CompanyToEconomySettingActor");
            DM.RunConvert("Convert6030Licensfile");
            DM.RunConvert("Convert6031Office");
            DM.RunConvert("Convert6032EmployeePassword");
            DM.RunConvert("Convert6033BusinessPassword");
            DM.RunConvert("Convert6034BusinessToEnterprise");
            SendOpusUpdateProgressInformation(this, new ProgressEventArgs("Converting Journals"));
            DM.RunConvert("Convert6035Journal");
            DM.RunConvert("Convert6037lnkCustomerEmployee");
            DM.RunConvert("Convert6038SisteTVRNr");
            DM.RunConvert("Convert6039_ActorFreeTextRecord");
            DM.RunConvert("Convert6040_ActorRememberNotes");
            SendOpusUpdateProgressInformation(this, new ProgressEventArgs("Converting Insurances"));
            DM.RunConvert("Convert6041_InsuranceListFi");
            DM.RunConvert("Convert6042_InsuranceListNo");
            DM.RunConvert("Convert6043_InsuranceListSe");
            DM.RunConvert("Convert6044_LoginsToUsers");
            DM.RunConvert("Convert6045_JrPreDefToTreatment");
            DM.RunConvert("Convert6046_JrPreDefToEvents");
            DM.RunConvert("Convert6051_CompanySistaOvfID");
            SendOpusUpdateProgressInformation(this, new ProgressEventArgs("Converting Schedule"));
            DM.RunConvert("Convert6060_BookingCategory");
            DM.RunConvert("Convert6061_TimeavtaleToBooking");
            DM.RunConvert("Convert6063_ScheduledTimeToBooking");
            DM.RunConvert("Convert6065_TimeTekst_PreDefBookingText");
            DM.RunConvert("Convert6068_WaitingList");
            DM.RunConvert("Convert6070_Recall");
            DM.RunConvert("Convert6072_ICD10");
            DM.RunConvert("Convert6074_MedPreDefToMedicament");
            DM.RunConvert("Convert6075_HelseToHealth");
            DM.RunConvert("Convert6080SFNo");
            DM.RunConvert("Convert6085_TimerToWorkPeriod");
            DM.RunConvert("Convert6100_ChangeDataTypesinClassic");
            DM.RunConvert("Convert6101_CreateUserFunctions");
            DM.RunConvert("Convert6391_RemoveWorkPeriodsOnHolidays");
        }

        /// <summary>
        /// Checking for the column first means that running the step again does not try to add
        /// RegisteredOffice a second time. The view is recreated either way.
        /// </summary>
        [OpusDB(1091, OpusAppVer.Opus60, 1091)]
        public void Update1091()
        {
            if (!DM.ObjectExist(ObjectType.Column, "EnterpriseActor", "RegisteredOffice"))
                DM.CreateField("EnterpriseActor", "RegisteredOffice");

            DM.CreateView("Enterprise");
        }

        /// <summary>
        /// Norway build only: IsPending skips this step unless CurrentBuild shares the Norway bit.
        /// </summary>
        [OpusDB(1092, OpusAppVer.Opus60, 1092, OpusBuild.Norway)]
        public void Update1092()
        {
            DM.CreateSP("InsertPatientNo");
        }

        [OpusDB(1093, OpusAppVer.Opus60, 1093)]
        public void Update1093()
        {
            DM.CreateSP("SelectHealthFullByPatientID");
        }

        [OpusDB(1094, OpusAppVer.Opus60, 1094)]
        public void Update1094()
        {
            DM.CreateView("Pasient");
            DM.CreateView("Company");
        }

        [OpusDB(1095, OpusAppVer.Opus60, 1095)]
        public void Update1095()
        {
            DM.CreateSP("UpdateNBHealth");
        }

        [OpusDB(1096, OpusAppVer.Opus60, 1096)]
        public void Update1096()
        {
            DM.CreateSP("GetBusinessWithEcoSettings");
            DM.CreateSP("InsertBusiness");
            DM.CreateSP("UpdateBusiness");
        }

        [OpusDB(1097, OpusAppVer.Opus60, 1097)]
        public void Update1097()
        {
            DM.CreateSP("SelectHealthFullByPatientID");
        }

        [OpusDB(1098, OpusAppVer.Opus60, 1098)]
        public void Update1098()
        {
            if (!DM.ObjectExist(ObjectType.PrimaryKey, "lnkUserUserGroup", "PK_lnkUserUserGroup_User_ID_UserGroup_GUID"))
            {
                DM.CreatePrimaryKey("lnkUserUserGroup");
            }
        }

        [OpusDB(1099, OpusAppVer.Opus60, 1099)]
        public void Update1099()
        {
            DM.CreateSP("InsertPatient");
        }

        [OpusDB(1100, OpusAppVer.Opus60, 1100, OPUS.Main.OpusBuild.General)]
        public void Update1100()
        {
            // When PatientHasArrived already exists, the whole step is skipped, including
            // recreating InsertBooking and UpdateBooking.
            if (DM.ObjectExist(ObjectType.Column, "BookingObject", "PatientHasArrived"))
                return;
            DM.DeleteField("BookingObject", "PatientHasArrived");
            DM.CreateField("BookingObject", "PatientHasArrived");
            DM.CreateSP("InsertBooking");
            DM.CreateSP("UpdateBooking");


        }

        [OpusDB(1101, OpusAppVer.Opus60, 1101)]
        public void Update1101()
        {
            DM.CreateView("ClassicPasientCompanyView");
            DM.CreateView("ClassicPasientFirmView");
            DM.CreateView("ClassicPasientWorkerView");
        }

        [OpusDB(1102, OpusAppVer.Opus60, 1102)]
        public void Update1102()
        {
            DM.CreateSP("SelectHealthFullByPatientID");
        }

        /// <summary>
        /// Sweden build only, by the same build test in IsPending.
        /// </summary>
        [OpusDB(1103, OpusAppVer.Opus60, 1103, OpusBuild.Sweden)]
        public void Update1103()
        {
            DM.CreateSP("UpdatePatientSe");
        }

        /// <summary>
        /// Norway build only, like Update1092.
        /// </summary>
        [OpusDB(1104, OpusAppVer.Opus60, 1104, OpusBuild.Norway)]
        public void Update1104()
        {
            DM.CreateSP("UpdatePatientNo");
        }

        [OpusDB(1105, OpusAppVer.Opus60, 1105)]
        public void Update1105()
        {
            DM.CreateSP("UpdatePatient");
            DM.CreateSP("InsertPatient");
        }

        [OpusDB(1106, OpusAppVer.Opus60, 1106)]
        public void Update1106()
        {
            DM.CreateSP("SelectWorkPeriodDynamic");
        }

        [OpusDB(1107, OpusAppVer.Opus60, 1107)]
        public void Update1107()
        {
            // Changes the column to the int field type.
            DM.UpdateField("Health", "SignEmployee_ID", FieldType.opInt);
        }

        [OpusDB(1108, OpusAppVer.Opus60, 1108)]
        public void Update1108()
        {
            DM.CreateSP("InsertHealth");
            DM.CreateSP("UpdateHealth");
        }

        [OpusDB(1109, OpusAppVer.Opus60, 1109)]
        public void Update1109()
        {
            DM.CreateView("ClassicPasientView");
        }

        [OpusDB(1110, OpusAppVer.Opus60, 1110)]
        public void Update1110()
        {
            DM.CreateSP("SelectUserPermissionList");
        }

        [OpusDB(1111, OpusAppVer.Opus60, 1111)]
        public void Update1111()
        {
            DM.CreateSP("InsertPeriod");
        }

        [OpusDB(1112, OpusAppVer.Opus60, 1112)]
        public void Update1112()
        {
            DM.CreateSP("SelectEmployeeList");
            DM.CreateSP("InsertEmployee");
            DM.CreateSP("UpdateEmployee");
        }

        [OpusDB(1115, OpusAppVer.Opus60, 1115)]
        public void Update1115()
        {
            if (!DM.ObjectExist(ObjectType.Column, "Treatment", "Parent_GUID"))
            {
                DM.CreateField("Treatment", "Parent_GUID");
            }
            DM.CreateView("RecordTextView");
        }

        [OpusDB(1116, OpusAppVer.Opus60, 1116)]
        public void Update1116()
        {
            // Adds or updates predefined row 76 of the PermissionEntity table from
            // DM.DB.PreDefinedDataTables.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], 76, true);
        }

        [OpusDB(1117, OpusAppVer.Opus60, 1117)]
        public void Update1117()
        {
            DM.CreateSP("SelectMainDataControlFiller");
        }

        [OpusDB(1118, OpusAppVer.Opus60, 1118)]
        public void Update1118()
        {
            DM.CreateView("TreatmentView");
        }

        [OpusDB(1119, OpusAppVer.Opus60, 1119)]
        public void Update1119()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], 77, true);
        }

        [OpusDB(1120, OpusAppVer.Opus60, 1120)]
        public void Update1120()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 171, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 172, true);              
        }

        [OpusDB(1121, OpusAppVer.Opus60, 1121)]
        public void Update1121()
        {
            DM.CreateView("EmployeeSimple");
            DM.CreateView("Employee");
        }

        [OpusDB(1122, OpusAppVer.Opus60, 1122)]
        public void Update1122()
        {
            DM.CreateSP("SelectPlannerDynamic");
            DM.CreateSP("SelectEmptyEmployee");
            DM.CreateSP("SelectAppointmentEmptyBlockList");
            DM.CreateSP("SelectRecallSetupByPatientID");
        }

        [OpusDB(1123, OpusAppVer.Opus60, 1123)]
        public void Update1123()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["HealthField"], 10, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["HealthField"], 28, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["HealthField"], 29, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["HealthField"], 53, true);
            // After the four HealthField values are written, value 52 is removed.
            DM.DeletePreDefValue("HealthField", 52);
        }

        [OpusDB(1124, OpusAppVer.Opus60, 1124)]
        public void Update1124()
        {
            DM.CreateSP("SelectTodayList");
        }

        [OpusDB(1125, OpusAppVer.Opus60, 1125)]
        public void Update1125()
        {
            DM.CreateSP("SelectEmployeeByID");
        }

        [OpusDB(1126, OpusAppVer.Opus60, 1126)]
        public void Update1126()
        {
            // The column is resized to varchar(50) before InsertEnterprise and UpdateEnterprise
            // are recreated against it.
            DM.UpdateField("EnterpriseActor", "RegisteredOffice", FieldType.opVarchar, 50);
            DM.CreateSP("InsertEnterprise");
            DM.CreateSP("UpdateEnterprise");
        }

        [OpusDB(1127, OpusAppVer.Opus60, 1127)]
        public void Update1127()
        {
            DM.CreateSP("SelectMainDataControlFiller");
            if (!DM.ObjectExist(ObjectType.Column, "EmployeeActor", "PrescriptionID"))
                DM.CreateField("EmployeeActor", "PrescriptionID");
            DM.CreateView("EmployeeSimple");
            // RefreshViews runs last, after the new column and the recreated EmployeeSimple view.
            DM.RefreshViews();
        }

        [OpusDB(1128, OpusAppVer.Opus60, 1128)]
        public void Update1128()
        {
            DM.CreateSP("SelectJournalDataByPatientID");
        }

        [OpusDB(1129, OpusAppVer.Opus60, 1129)]
        public void Update1129()
        {
            // Creates the register table first, then the item table, then the link table.
            DM.CreateTable("MaterialRegister");
            DM.CreateTable("MaterialItem");
            DM.CreateTable("lnkMaterialTreatmentCode");
        }

        [OpusDB(1130, OpusAppVer.Opus60, 1130, OPUS.Main.OpusBuild.General)]
        public void Update1130()
        {
            // Creates the table only. MinNo, MaxNo and UseEmployee_ID are added later by
            // Update1135.
            DM.CreateTable("NumberHolder");
        }

        [OpusDB(1131, OpusAppVer.Opus60, 1131, OPUS.Main.OpusBuild.General)]
        public void Update1131()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 173, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 174, true);
        }

        [OpusDB(1132, OpusAppVer.Opus60, 1132, OPUS.Main.OpusBuild.General)]
        public void Update1132()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], 78, true);
        }
        
        [OpusDB(1133, OpusAppVer.Opus60, 1133)]
        public void Update1133()
        {
            DM.CreateCheckConstraint("EmployeeActor", "CHK_EmployeeActor_EmployeeNo");
        }

        [OpusDB(1134, OpusAppVer.Opus60, 1134, OPUS.Main.OpusBuild.General)]
        public void Update1134()
        {
            // Adds four indexes to WorkPeriod and three to Period.
            DM.CreateIndex("WorkPeriod", "IX_WorkPeriod_Employee_ID");
            DM.CreateIndex("WorkPeriod", "IX_WorkPeriod_Resource_ID");
            DM.CreateIndex("WorkPeriod", "IX_WorkPeriod_PeriodStart");
            DM.CreateIndex("WorkPeriod", "IX_WorkPeriod_PeriodEnd"); 
            DM.CreateIndex("Period", "IX_TablePeriod_PeriodEnd");
            DM.CreateIndex("Period", "IX_TablePeriod_PeriodStart");
            DM.CreateIndex("Period", "IX_TablePeriod_Employee_ID");                        
        }

        [OpusDB(1135, OpusAppVer.Opus60, 1135, OPUS.Main.OpusBuild.General)]
        public void Update1135()
        {
            // Unlike Update1091 and Update1115, these fields are created without an existence
            // check.
            DM.CreateField("NumberHolder", "MinNo");
            DM.CreateField("NumberHolder", "MaxNo");
            DM.CreateField("NumberHolder", "UseEmployee_ID");
            // Convert6013 is not among the conversions in Update1090. It runs here, after
            // NumberHolder has received its three new fields.
            DM.RunConvert("Convert6013PatNummerSerieToNumberHolder");
        }
        [OpusDB(1136, OpusAppVer.Opus60, 1136)]
        public void Update1136()
        {
            // The new SMS columns are added first so that they exist alongside the old ones while
            // Convert6090_SMS runs.
            DM.CreateField("SMS", "Employee_ID");
            DM.CreateField("SMS", "Business_ID");
            DM.CreateField("SMS", "Customer_ID");
            DM.CreateField("SMS", "User_ID");
            DM.CreateField("SMSReply", "Business_ID");
            DM.CreateField("SMSReply", "Customer_ID");
            DM.CreateField("SMSSettings", "Business_ID");
            DM.CreateField("SMSText", "Business_ID");
            DM.CreateField("SMSText", "SendHoursBeforeAppmt");
            DM.CreateField("SMSText", "InUse");


            DM.RunConvert("Convert6090_SMS");

            // Each old column's index is deleted just before the column itself.
            // SMSSettings.SendHoursBeforeAppmt is dropped without an index call because the new
            // SMSText column of that name replaces it.
            DM.DeleteIndex("SMS", "UID");
            DM.DeleteField("SMS", "UID");
            DM.DeleteIndex("SMS", "PID");
            DM.DeleteField("SMS", "PID");
            DM.DeleteIndex("SMS", "BID");
            DM.DeleteField("SMS", "BID");
            DM.DeleteIndex("SMS", "RID");
            DM.DeleteField("SMS", "RID");

            DM.DeleteIndex("SMSReply", "PID");
            DM.DeleteField("SMSReply", "PID");
            DM.DeleteIndex("SMSReply", "RID");
            DM.DeleteField("SMSReply", "RID");
            
            DM.DeleteIndex("SMSSettings", "RID");
            DM.DeleteField("SMSSettings", "RID");
            DM.DeleteField("SMSSettings", "SendHoursBeforeAppmt");

            DM.DeleteIndex("SMSText", "RID");
            DM.DeleteField("SMSText", "RID");

            // New indexes are built on the columns added at the start of the step.
            DM.CreateIndex("SMS", "IX_SMS_Customer_ID");
            DM.CreateIndex("SMS", "IX_SMS_Employee_ID");
            DM.CreateIndex("SMS", "IX_SMS_Business_ID");

            DM.CreateIndex("SMSReply", "IX_SMSReply_Customer_ID");
            DM.CreateIndex("SMSReply", "IX_SMSReply_Business_ID");

            DM.CreateIndex("SMSSettings", "IX_SMSSettings_Business_ID");
        }

        [OpusDB(1137, OpusAppVer.Opus60, 1137)]
        public void Update1137()
        {

            DM.CreateSP("InsertPatient");
            DM.CreateSP("InsertCustomer");
            DM.CreateSP("UpdateCustomer");
            
        }

        [OpusDB(1138, OpusAppVer.Opus60, 1138)]
        public void Update1138()
        {
            DM.CreateSP("SelectSMSSettingsByBusinessID");
        }

        [OpusDB(1139, OpusAppVer.Opus60, 1139)]
        public void Update1139()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], 79, true);
        }

        [OpusDB(1141, OpusAppVer.Opus60, 1141)]
        public void Update1141()
        {
            // Each column is created only when it is missing, so a database that already has one
            // of them still receives the other.
            if (!DM.ObjectExist(ObjectType.Column, "BookingCategory", "IsAvailable"))
            {
                DM.CreateField("BookingCategory", "IsAvailable");
            }
            if (!DM.ObjectExist(ObjectType.Column, "BookingCategory", "ShowInStatistics"))
            {
                DM.CreateField("BookingCategory", "ShowInStatistics");
            }
            
        }

        [OpusDB(1142, OpusAppVer.Opus60, 1142)]
        public void Update1142()
        {
            DM.CreateSP("SelectHealthFullByPatientID"); 
            DM.CreateSP("InsertHealthField");
            DM.CreateSP("UpdateNBHealth");
        }

        [OpusDB(1143, OpusAppVer.Opus60, 1143)]
        public void Update1143()
        {
            // Uses the overload that takes the field definition from DM.DB.Tables rather than a
            // name and type.
            DM.UpdateField(DM.DB.Tables["BookingHistory"].Fields["User_ID"]);
        }

        [OpusDB(1144, OpusAppVer.Opus60, 1144)]
        public void Update1144()
        {
            // The column is added only when it is missing. The Business view and its procedures
            // are recreated either way.
            if (!DM.ObjectExist(ObjectType.Column, "BusinessActor", "ActiveLicense"))
            {
                DM.CreateField("BusinessActor", "ActiveLicense");
            }

            DM.CreateView("Business");
            DM.CreateSP("SelectBusinessByID");
            DM.CreateSP("InsertBusiness");
            DM.CreateSP("UpdateBusiness");
            DM.CreateSP("SelectMainDataControlFiller");
        }

        [OpusDB(1145, OpusAppVer.Opus60, 1145)]
        public void Update1145()
        {
            DM.CreateSP("SelectEmployeeToActivate");
        }

        [OpusDB(1146, OpusAppVer.Opus60, 1146)]
        public void Update1146()
        {
            DM.CreateSP("SelectBookingDynamicByID");
            DM.CreateSP("SelectBookingDynamic");
        }

        [OpusDB(1147, OpusAppVer.Opus60, 1147)]
        public void Update1147()
        {
            DM.CreateSP("UpdateNBHealth");
        }

        [OpusDB(1148, OpusAppVer.Opus60, 1148)]
        public void Update1148()
        {
            DM.CreateSP("GetBusinessWithEcoSettings");
        }

        [OpusDB(1149, OpusAppVer.Opus60, 1149)]
        public void Update1149()
        {
            DM.CreateView("Worker");
        }

        [OpusDB(1150, OpusAppVer.Opus60, 1150)]
        public void Update1150()
        {
            DM.CreateSP("SelectEmployeeByID");
            DM.CreateSP("SelectEmployeeList");
            DM.CreateSP("InsertEmployee");
            DM.CreateSP("UpdateEmployee");
        }

        [OpusDB(1151, OpusAppVer.Opus60, 1151)]
        public void Update1151()
        {
            // Adds the Locked control field to the DBGenerate table.
            DM.CreateControlField("DBGenerate", "Locked");
        }

        [OpusDB(1152, OpusAppVer.Opus60, 1152)]
        public void Update1152()
        {
            DM.CreateSP("DeleteRecordTextView");
        }    
        #endregion OpusDBUpdate
    }
}
