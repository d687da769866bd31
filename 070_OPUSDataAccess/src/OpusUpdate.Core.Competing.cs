/*
 * Brings an OPUS database schema up to date by running, in ascending version order, every public
 * method of this class that carries an OpusDB attribute and has not yet been applied. Update
 * collects those methods by reflection and filters each by application version, database version
 * and build flags. It keeps the version state on DM.DB, DM and ObjDataDBVersion in step before
 * each method runs, and records success through DM's DBGenerate calls. It logs a failure through
 * UpdateDBEvents and then stops. The numbered UpdateNNNN methods issue the schema changes through
 * the DM object: stored procedures, views, fields, indexes, predefined values and bulk
 * conversions.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using OPUS.BusinessLogic;
using System.Reflection;
using System.Data.SqlClient;
using OPUS.Main;
using OPUS.General;

namespace OPUS.DataAccess
{
    #region OpusUpdate
    
    partial class OpusUpdate
    {
        #region Private variables

        /// <summary>
        /// Source of login info, target and current versions and build flags; set once in the
        /// constructor and read throughout Update.
        /// </summary>
        private DataDBVersion _objDataDBVersion;
        private DBFetcher _objDBFetcher;
        private DBModifier _objDBModifier;
        /// <summary>
        /// Holds the data manager as its concrete MSSQL type, because both the constructor and the
        /// DM setter cast to it; everything else reaches it through the DM property.
        /// </summary>
        private MSSQLDM _objMSSQLDM;
        private IDM _objDM;
        private string _DBName = "";
        #endregion Private variables

        #region Constructor
        /// <summary>
        /// The cast means any IDM that is not an MSSQLDM throws InvalidCastException here, while a
        /// null dm is stored as null and only fails later when DM is used.
        /// </summary>
        public OpusUpdate(DataDBVersion objDataDBVersion, IDM dm) {
            _objDataDBVersion = objDataDBVersion;
            _objMSSQLDM = (MSSQLDM)dm;

        }
        #endregion
        #region Public Properties

        public DataDBVersion ObjDataDBVersion {
            get { return _objDataDBVersion; }
        }
        #endregion Public Properties

        #region Private properties

        /// <summary>
        /// Exposes the stored MSSQLDM through its IDM interface; the setter repeats the
        /// constructor's cast, so the same type rule applies.
        /// </summary>
        private IDM DM {
            get { return _objMSSQLDM; }
            set { _objMSSQLDM = (MSSQLDM)value; }
        }

        /// <summary>
        /// Created lazily on first read and given the login info from ObjDataDBVersion, so
        /// ObjDataDBVersion must be set before this is touched; later reads reuse the same instance
        /// until the setter or Update replaces it.
        /// </summary>
        private DBFetcher DBFetcher {
            get {
                if (_objDBFetcher == null) {
                    _objDBFetcher = new DBFetcher();
                    _objDBFetcher.LoginInfo = ObjDataDBVersion.LoginInfo;
                }

                return _objDBFetcher;
            }
            set { _objDBFetcher = value; }
        }

        /// <summary>
        /// Same lazy pattern as DBFetcher: one DBModifier per instance, carrying ObjDataDBVersion's
        /// login info.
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
            set { _objDBModifier = value; }
        }

        public string DBName
        {
            get { return _DBName; }
            set { _DBName = value; }
        }
        #endregion Private properties

        #region Public Events


        /// <summary>
        /// Progress is reported through this event both by Update, before each step, and by long
        /// steps such as Update1090 between their phases.
        /// </summary>
        public delegate void OpusUpdateProgressInformationEventHandler(object sender, OPUS.General.ProgressEventArgs info);
        public event OpusUpdateProgressInformationEventHandler OpusUpdateProgressInformation;

        /// <summary>
        /// Copying the delegate to a local before the null check means a subscriber removed on
        /// another thread between the check and the call cannot cause a NullReferenceException.
        /// </summary>
        public void SendOpusUpdateProgressInformation(object sender, OPUS.General.ProgressEventArgs info) {
            OpusUpdateProgressInformationEventHandler handler = OpusUpdateProgressInformation;
            if (handler != null)
                handler(sender, info);
        }
        #endregion Public Events

        #region "Update primary functions"

        /// <summary>
        /// Runs every pending update step and returns DM.DBGenerateID. It returns early with that
        /// ID on the first failure, whether the failure is a thrown exception or DM.DB.UpdateOK
        /// left false. Steps run in FullDBVer order because GetMethods returns a SortedList keyed
        /// on it.
        /// </summary>
        public int Update() {
            int Count = 0;
            OpusAppVer AppVer = OpusAppVer.Opus51;

            // The starting DB version becomes the first argument of every progress event, so
            // listeners can measure progress from where this run began.
            Count = DM.DB.CurrentDBVer;
            AppVer = DM.DB.CurrentAppVer;

            // The starting application version is saved so the loop, which switches DM.DB to each
            // step's own AppVer, can be undone after the last step.
            SortedList methods = GetMethods();

            // A zero ID means no DBGenerate record exists for this run yet, so one is inserted
            // with the current DB version before any step executes. The fetcher field is replaced
            // directly here rather than through the lazy property, so any fetcher created earlier
            // is discarded.
            if (DM.DBGenerateID==0)
            {
                _objDBFetcher = new DBFetcher();
                _objDBFetcher.LoginInfo = ObjDataDBVersion.LoginInfo;
                DM.DB.SetCurrentAppVer((OpusAppVer)_objDBFetcher.GetCurrentAppVer());
                DM.InsertDBGenerate(DM.DB.CurrentDBVer);
            }

            // Setting defaults data
            OpusDBAttribute attrib;
            // Maps each application version, as a short, to the DB version it has been updated to.
            // Every OpusAppVer value missing from the stored tracking info is then filled with the
            // current DB version, so each defined app version has an entry before the loop reads
            // the map.
            Dictionary<short, short> appDBVer = MSSQLDM.GetOpusUpdateTrackInfo();
            foreach (OpusAppVer app in Enum.GetValues(typeof(OpusAppVer))) {
                if (!appDBVer.ContainsKey((short)app))
                    appDBVer.Add((short)app, DM.DB.CurrentDBVer);
            }
            
            // Update loop
            foreach (MethodInfo info in methods.GetValueList()) {
                // Every method in the list is known to carry OpusDBAttribute, because GetMethods
                // only adds methods where it found one.
                attrib = (OpusDBAttribute) Attribute.GetCustomAttribute(info, typeof (OpusDBAttribute));

                // Steps written for a newer application version than the one this database is
                // being upgraded for are skipped entirely.
                if (ObjDataDBVersion.AppVer < (short)(OpusAppVer)attrib.AppVer)
                    continue;

                // short.MaxValue is the fallback for an attribute AppVer with no entry in the map.
                // For any step version up to 32767, the "DBVer greater than tracked version" test
                // then fails, and the step is judged only by its FullDBVer.
                short opppDBVer = 32767;
                if (appDBVer.ContainsKey((short)(OpusAppVer)attrib.AppVer))
                    opppDBVer = appDBVer[(short)(OpusAppVer)attrib.AppVer];
                
                //If FullDBVer > then the current Database - try to update.
                if ((attrib.FullDBVer > ObjDataDBVersion.DBVer || attrib.DBVer > opppDBVer) && ((attrib.OpusBuild & ObjDataDBVersion.CurrentBuild) > 0)) {
                    // The test above runs a step when its FullDBVer is newer than
                    // ObjDataDBVersion.DBVer, or its DBVer is newer than the version tracked for
                    // its app, and its build flags share at least one bit with CurrentBuild. For
                    // example, with DBVer 1120, step 1121 runs and step 1110 does not, unless its
                    // app's tracked version is below its DBVer. A Norway-only step is skipped when
                    // CurrentBuild shares no bit with OpusBuild.Norway.
                    try {
                        // The three copies of the current app and DB version are set before the
                        // call because the step methods and DM's logging read them. The catch
                        // block below also uses DM.DB's copies to tag the logged event with the
                        // failing step.
                        DM.DB.SetCurrentAppVer((OpusAppVer)attrib.AppVer);
                        DM.CurrentAppVer = (OpusAppVer)attrib.AppVer;
                        ObjDataDBVersion.CurrentAppVer = (OpusAppVer)attrib.AppVer;
                        
                        DM.DB.CurrentDBVer = attrib.DBVer;
                        DM.CurrentDBVer = attrib.DBVer;
                        ObjDataDBVersion.CurrentDBVer = attrib.DBVer;

                        // The arguments are the starting DB version, DM.DB's end version, the
                        // version of the step about to run, and the attribute's description text.
                        // For steps whose attribute has no description, the text is whatever the
                        // attribute defaults to.
                        SendOpusUpdateProgressInformation(this, new OPUS.General.ProgressEventArgs(Count, DM.DB._endDBVer, (int)DM.CurrentDBVer, attrib.ProgressInformation));
                        // MethodInfo.Invoke wraps anything the step throws in a
                        // TargetInvocationException, which is why the catch block below inspects
                        // ex.InnerException rather than ex itself.
                        info.Invoke(this, null);
                        
                        // With NoLog set, a step's success is not recorded and UpdateOK is not
                        // checked, so the loop continues regardless of DM.DB.UpdateOK.
                        if (!DM.NoLog) {
                            // UpdateOK false without an exception means the DM layer already
                            // handled a SQL failure; the run stops without recording this step. On
                            // success, the DBGenerate row is advanced to this app and DB version
                            // and DM.DB's object cache is cleared before the next step.
                            if (DM.DB.UpdateOK)
                            {
                                DM.UpdateDBGenerate((short)ObjDataDBVersion.CurrentAppVer, ObjDataDBVersion.CurrentDBVer);
                                DM.DB.emptyDBObjects();
                            }
                            else // SQL exception
                                return DM.DBGenerateID;
                        }
                    } catch (Exception ex) {
                        // Marks the run as failed before logging, so anything reading
                        // DM.DB.UpdateOK after Update returns sees the failure.
                        DM.DB.UpdateOK = false;
                        // An OpusException raised inside a step, such as Update1090's Obsolete
                        // check, arrives here as the inner exception. Only the Obsolete and
                        // GetBuildError subtypes are logged; other subtypes still end the run, but
                        // without an event.
                        if (ex.InnerException is OpusException)
                        {
                            OpusException tmpEx = (OpusException)ex.InnerException;
                            if (tmpEx.ExceptionSubType.Equals(OpusExceptionSubType.Obsolete))
                            {
                                DM.UpdateDBEvents(DM.DBGenerateID, tmpEx.Message, DBEventType.VersionError, Convert.ToString(tmpEx.ErrorNo), false, "", (short)DM.DB.CurrentAppVer, (short)DM.DB.CurrentDBVer, tmpEx.InnerException != null ? tmpEx.InnerException.Message : tmpEx.Message);
                            }
                            // For this subtype the detail text is read two levels down, from the
                            // OpusException's inner exception's inner exception.
                            if (tmpEx.ExceptionSubType.Equals(OpusExceptionSubType.GetBuildError))
                            {
                                DM.UpdateDBEvents(DM.DBGenerateID, tmpEx.Message, DBEventType.PreBuildError, Convert.ToString(tmpEx.ErrorNo), false, "", (short)DM.DB.CurrentAppVer, (short)DM.DB.CurrentDBVer, tmpEx.InnerException.InnerException.Message);
                            }

                        }
                        else if (ex.InnerException is SqlException)
                        {
                            // SQL errors already marked with Data["Logged"] = true are not logged
                            // a second time. A missing key, or a false value, leads to a new
                            // event.
                            if (!ex.InnerException.Data.Contains("Logged") || !(bool)ex.InnerException.Data["Logged"]) {
                                string message = ex.InnerException.Message;
                                // When the DM layer attached the failing statement under
                                // "OriginalSql", it is appended to the message, so the logged
                                // event shows both the error and the SQL that caused it.
                                if (ex.InnerException.Data.Contains("OriginalSql"))
                                {
                                    message += Environment.NewLine;
                                    message += "The query/command that failed is:" + Environment.NewLine;
                                    message += ex.InnerException.Data["OriginalSql"].ToString();
                                }
                                DM.UpdateDBEvents(DM.DBGenerateID, "An update failed due to incorrect syntax. ", DBEventType.Update, "", false, "", (short)DM.DB.CurrentAppVer, (short)DM.DB.CurrentDBVer, message);
                            }
                        }
                        else
                        {
                            // Added a general Exception if we get an unexpected Exception.
                            DM.UpdateDBEvents(DM.DBGenerateID, "An unexpected error occured:\r\n" + ex.ToString(), DBEventType.Update, "", false, "", (short)DM.DB.CurrentAppVer, (short)DM.DB.CurrentDBVer, ex.InnerException != null ? ex.InnerException.ToString() : ex.ToString());
                        }
                        // Any exception from a step, logged or not, ends the run here. Later steps
                        // are never attempted, so the next run resumes from the first step that
                        // has not been recorded.
                        return DM.DBGenerateID;
                    }
                }
            }

            // After all steps succeed, DM.DB is left on whichever AppVer the last executed step
            // set. If the starting app version was higher, it is restored and recorded with the
            // final DB version.
            if (AppVer > DM.DB.CurrentAppVer) {
                DM.DB.SetCurrentAppVer(AppVer);
                DM.UpdateDBGenerate((short)AppVer, ObjDataDBVersion.CurrentDBVer);
            }
            
            // On full success, this is the same ID returned by the early exits; the caller tells
            // outcomes apart through DM.DB.UpdateOK rather than through the return value.
            return DM.DBGenerateID;
        }

        #endregion "Update primary functions"

        #region "Update Methods"

        /// <summary>
        /// Builds the ordered step list by scanning this type's public methods for OpusDBAttribute;
        /// private or non-public methods are never found. The SortedList is keyed on FullDBVer, so
        /// iteration runs in ascending version order. Two methods with the same FullDBVer make Add
        /// throw ArgumentException, which means every FullDBVer must be unique.
        /// </summary>
        private SortedList GetMethods()
        {
            SortedList list = new SortedList();

            // The exact type comparison means an attribute derived from OpusDBAttribute would not
            // be picked up.
            foreach (MethodInfo info in GetType().GetMethods())
                foreach (Attribute attr in Attribute.GetCustomAttributes(info))
                    if (attr.GetType() == typeof(OpusDBAttribute))
                        list.Add(((OpusDBAttribute) attr).FullDBVer, info);

            return list;
        }


        #region "GetDBVer"
        /// <summary>
        /// Reads the version stored in the database, through the lazily created DBFetcher, into
        /// ObjDataDBVersion.DBVer, the value Update compares each step's FullDBVer against.
        /// </summary>
        public void GetDBVer()
        {
            ObjDataDBVersion.DBVer = this.DBFetcher.GetCurrentDBVer();
        }
        #endregion

        /// <summary>
        /// Changes the column only when both the table and the column already exist, so calling it
        /// against a database missing either is a no-op.
        /// </summary>
        private void UpdateExistingColumn(string tableName, string columnName) {
            
            if (DM.ObjectExist(ObjectType.Table, tableName, tableName) && DM.ObjectExist(ObjectType.Column, tableName, columnName))
                DM.UpdateField(tableName, columnName);
        }

        /// <summary>
        /// The attribute's description text is what Update sends with this step's progress event;
        /// steps without one pass only the version arguments.
        /// </summary>
        [OpusDB(1090, OpusAppVer.Opus60 , 1090, OPUS.Main.OpusBuild.General, "Converting databasetables")]
        public void Update1090()
        {
            // A StartDBVer above 600999 aborts this step with an OpusException of subtype
            // Obsolete. Update sees it as the inner exception of Invoke's wrapper, logs it as a
            // VersionError event and stops the run.
            if (DM.DB.StartDBVer > 600999)
            {
                Exception ex = new Exception("DB är för gammal för uppdatering. DBVer måste vara större än 1090");
                throw new OPUS.General.OpusException("OpusUpdate", OpusExceptionType.Error, OpusExceptionSubType.Obsolete, ex, 1090);
            }

            // Convert files
            DM.RunConvert("Convert6000DeleteTestPatient");


            // Clinical-tables
            DM.RunConvert("Convert6001RenameTables");
            DM.RunConvert("Convert6002RenameTables");
            DM.RunConvert("Convert6003AddSPS");
            DM.RunConvert("Convert6004AddPreDef");
            DM.RunConvert("Convert6005CreateConvertFunctions");

            // Convert Patient and PatientActor table
            SendOpusUpdateProgressInformation(this, new OPUS.General.ProgressEventArgs("Converting Patients"));
            // The patient conversions run in ascending script order, from the main actor through
            // the Norway, Sweden and Finland patient actors. Convert6013 is not in this list; it
            // runs later in Update1135, once NumberHolder and its new columns exist.
            DM.RunConvert("Convert6006PasientToMainActor");
            DM.RunConvert("Convert6007PasientToMainActorInternal");
            DM.RunConvert("Convert6008PasientToCustomerActorAndPatientActor");
            DM.RunConvert("Convert6009PasientToNoPatientActor");
            DM.RunConvert("Convert6010PasientToSePatientActor");
            DM.RunConvert("Convert6011PasientToImpression");
            DM.RunConvert("Convert6012PasientGammeltEtternavnToPreLastName");
            DM.RunConvert("Convert6014PasientToFiPatientActor");
            DM.RunConvert("Convert6015_PasGrupperActorGroup");

            // Convert Addresses, Guardian, Phone
            DM.RunConvert("Convert6021Addresses");
            DM.RunConvert("Convert6022Phone");
            DM.RunConvert("Convert6023Guardian");

            // Convert Employee and Business
            SendOpusUpdateProgressInformation(this, new OPUS.General.ProgressEventArgs("Converting Employees/Business"));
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

            // Convert Journal
            SendOpusUpdateProgressInformation(this, new OPUS.General.ProgressEventArgs("Converting Journals"));
            DM.RunConvert("Convert6035Journal");
            DM.RunConvert("Convert6037lnkCustomerEmployee");
            DM.RunConvert("Convert6038SisteTVRNr");
            DM.RunConvert("Convert6039_ActorFreeTextRecord");
            DM.RunConvert("Convert6040_ActorRememberNotes");

            // Convert Insurance
            SendOpusUpdateProgressInformation(this, new OPUS.General.ProgressEventArgs("Converting Insurances"));
            DM.RunConvert("Convert6041_InsuranceListFi");
            DM.RunConvert("Convert6042_InsuranceListNo");
            DM.RunConvert("Convert6043_InsuranceListSe");

            // Convert users
            DM.RunConvert("Convert6044_LoginsToUsers");

            // Convert PreDefs
            DM.RunConvert("Convert6045_JrPreDefToTreatment");
            DM.RunConvert("Convert6046_JrPreDefToEvents");

            DM.RunConvert("Convert6051_CompanySistaOvfID");

            // Convert Booking, Recall, Waiting. Medicine
            SendOpusUpdateProgressInformation(this, new OPUS.General.ProgressEventArgs("Converting Schedule"));
            DM.RunConvert("Convert6060_BookingCategory");
            DM.RunConvert("Convert6061_TimeavtaleToBooking");
            DM.RunConvert("Convert6063_ScheduledTimeToBooking");
            DM.RunConvert("Convert6065_TimeTekst_PreDefBookingText");
            DM.RunConvert("Convert6068_WaitingList");
            DM.RunConvert("Convert6070_Recall");
            DM.RunConvert("Convert6072_ICD10");
            DM.RunConvert("Convert6074_MedPreDefToMedicament");
            DM.RunConvert("Convert6075_HelseToHealth");

            // Other converts
            DM.RunConvert("Convert6080SFNo");
            DM.RunConvert("Convert6085_TimerToWorkPeriod");

            // The data type change and the user function creation run last in this step, after
            // every table conversion above has completed.
            DM.RunConvert("Convert6100_ChangeDataTypesinClassic");

            DM.RunConvert("Convert6101_CreateUserFunctions");

        }

        /// <summary>
        /// The guard lets this step be re-run on a database that already has the column; the view
        /// is recreated either way.
        /// </summary>
        [OpusDB(1091, OpusAppVer.Opus60, 1091, OPUS.Main.OpusBuild.General)]
        public void Update1091()
        {
            if (!DM.ObjectExist(ObjectType.Column, "EnterpriseActor", "RegisteredOffice"))
                DM.CreateField("EnterpriseActor", "RegisteredOffice");
            DM.CreateView("Enterprise");
        }
        #region Update InsertPatientNo

        /// <summary>
        /// The Norway build flag means Update runs this step only when CurrentBuild shares a bit
        /// with OpusBuild.Norway; Update1103 does the same for Sweden.
        /// </summary>
        [OpusDB(1092, OpusAppVer.Opus60, 1092, OPUS.Main.OpusBuild.Norway)]
        public void Update1092() {
            DM.CreateSP("InsertPatientNo");
        }
        #endregion
        #region Update Health SP
        /// <summary>
        /// SelectHealthFullByPatientID is also created again in Update1097, Update1102 and
        /// Update1142. An old database runs all four in order, while a newer one runs only the
        /// steps above its version.
        /// </summary>
        [OpusDB(1093, OpusAppVer.Opus60, 1093, OPUS.Main.OpusBuild.General)]
        public void Update1093() {
            DM.CreateSP("SelectHealthFullByPatientID");
        }
        #endregion
        #region Clinical Views
        [OpusDB(1094, OpusAppVer.Opus60, 1094, OPUS.Main.OpusBuild.General)]
        public void Update1094() {
            DM.CreateView("Pasient");
            DM.CreateView("Company");
        }
        #endregion

        #region Update 1095
        [OpusDB(1095, OpusAppVer.Opus60, 1095, OPUS.Main.OpusBuild.General)]
        public void Update1095() {
            DM.CreateSP("UpdateNBHealth");
        }
        #endregion

        #region Update Business 1096
        [OpusDB(1096, OpusAppVer.Opus60, 1096, OPUS.Main.OpusBuild.General)]
        public void Update1096() {
            DM.CreateSP("GetBusinessWithEcoSettings");
            DM.CreateSP("InsertBusiness");
            DM.CreateSP("UpdateBusiness");
        }
        #endregion Update Business

        #region Update 1097
        [OpusDB(1097, OpusAppVer.Opus60, 1097, OPUS.Main.OpusBuild.General)]
        public void Update1097() {
            DM.CreateSP("SelectHealthFullByPatientID");
        }
        #endregion

        #region Update 1098
        [OpusDB(1098, OpusAppVer.Opus60, 1098, OPUS.Main.OpusBuild.General)]
        public void Update1098() {
            // The check uses the full primary key name, so a key on this table under any other
            // name does not stop CreatePrimaryKey from being called.
            if (!DM.ObjectExist(ObjectType.PrimaryKey, "lnkUserUserGroup", "PK_lnkUserUserGroup_User_ID_UserGroup_GUID"))
                DM.CreatePrimaryKey("lnkUserUserGroup");
        }
        #endregion Update 1098

        #region Update 1099 InsertPatient
        [OpusDB(1099, OpusAppVer.Opus60, 1099, OPUS.Main.OpusBuild.General)]
        public void Update1099()
        {
            DM.CreateSP("InsertPatient");
        }
        #endregion Update 1099 InsertPatient

        [OpusDB(1100, OpusAppVer.Opus60, 1100, OPUS.Main.OpusBuild.General)]
        public void Update1100()
        {
            // When the column already exists, the whole step returns early, including the two
            // booking procedures below. They are only recreated when the column is absent.
            if (DM.ObjectExist(ObjectType.Column, "BookingObject", "PatientHasArrived"))
                return;

            // DeleteField runs before CreateField even though the guard above has just found the
            // column missing.
            DM.DeleteField("BookingObject", "PatientHasArrived");
            DM.CreateField("BookingObject", "PatientHasArrived");
            DM.CreateSP("InsertBooking");
            DM.CreateSP("UpdateBooking");
        }

        #region Update Clinical Scheme Views
        [OpusDB(1101, OpusAppVer.Opus60, 1101, OPUS.Main.OpusBuild.General)]
        public void Update1101()
        {
            DM.CreateView("ClassicPasientCompanyView");
            DM.CreateView("ClassicPasientFirmView");
            DM.CreateView("ClassicPasientWorkerView");
        }
        #endregion

        #region Update Health SP
        [OpusDB(1102, OpusAppVer.Opus60, 1102, OPUS.Main.OpusBuild.General)]
        public void Update1102() {
            DM.CreateSP("SelectHealthFullByPatientID");
        }
        #endregion

        #region Update SP UpdatePatientSe
        [OpusDB(1103, OpusAppVer.Opus60, 1103, OPUS.Main.OpusBuild.Sweden)]
        public void Update1103()
        {
            DM.CreateSP("UpdatePatientSe");
        }
        #endregion Update SP UpdatePatientSe

        #region Update SP UpdatePatientNo
        [OpusDB(1104, OpusAppVer.Opus60, 1104, OPUS.Main.OpusBuild.Norway)]
        public void Update1104()
        {
            DM.CreateSP("UpdatePatientNo");
        }
        #endregion Update SP UpdatePatientNo

        #region Update UpdatePatient & InsertPatient
        [OpusDB(1105, OpusAppVer.Opus60, 1105, OPUS.Main.OpusBuild.General)]
        public void Update1105()
        {
            DM.CreateSP("UpdatePatient");
            DM.CreateSP("InsertPatient");
        }
        #endregion Update UpdatePatient & InsertPatient

        #region Update SelectWorkPeriodDynamic
        [OpusDB(1106, OpusAppVer.Opus60, 1106, OPUS.Main.OpusBuild.General)]
        public void Update1106()
        {
            DM.CreateSP("SelectWorkPeriodDynamic");
        }
        #endregion Update SelectWorkPeriodDynamic

        #region Update Health, ChangeDataType Sign_Employee_ID
        [OpusDB(1107, OpusAppVer.Opus60, 1107, OPUS.Main.OpusBuild.General)]
        public void Update1107()
        {
            // Changes the column's type to the opInt field type; the other overloads used later
            // take a size, as in Update1126, or a field definition from DM.DB.Tables, as in
            // Update1143.
            DM.UpdateField("Health", "SignEmployee_ID", FieldType.opInt);
        }
        #endregion Update Health, ChangeDataType Sign_Employee_ID

        #region Update InsertHealth And UpdateHealth To Opus 6.1
        [OpusDB(1108, OpusAppVer.Opus60, 1108, OPUS.Main.OpusBuild.General)]
        public void Update1108()
        {
            DM.CreateSP("InsertHealth");
            DM.CreateSP("UpdateHealth");
        }
        #endregion Update Health / InsertHealth And UpdateHealth To Opus 6.1

        #region Update ClassicPasientView
        [OpusDB(1109, OpusAppVer.Opus60, 1109, OPUS.Main.OpusBuild.General)]
        public void Update1109()
        {
            DM.CreateView("ClassicPasientView");
        }
        #endregion Update ClassicPasientView

        #region Update User Permission
        [OpusDB(1110, OpusAppVer.Opus60, 1110, OPUS.Main.OpusBuild.General)]
        public void Update1110()
        {
            DM.CreateSP("SelectUserPermissionList");
        }
        #endregion Update User Permission

        #region Update InsertPeriod SP
        [OpusDB(1111, OpusAppVer.Opus60, 1111, OPUS.Main.OpusBuild.General)]
        public void Update1111()
        {
            DM.CreateSP("InsertPeriod");
        }
        #endregion Update InsertPeriod SP

        #region Update Employee
        [OpusDB(1112, OpusAppVer.Opus60, 1112, OPUS.Main.OpusBuild.General)]
        public void Update1112()
        {
            DM.CreateSP("SelectEmployeeList");
            DM.CreateSP("InsertEmployee");
            DM.CreateSP("UpdateEmployee");
        }
        #endregion Update Employee

        #region Update Treatment
        [OpusDB(1115, OpusAppVer.Opus60, 1115, OPUS.Main.OpusBuild.General)]
        public void Update1115()
        {
            if (!DM.ObjectExist(ObjectType.Column, "Treatment", "Parent_GUID"))
                DM.CreateField("Treatment", "Parent_GUID");
            DM.CreateView("RecordTextView");
        }
        #endregion

        #region Update PreDefinedValue EntityPermission for FileManager
        [OpusDB(1116, OpusAppVer.Opus60, 1116, OPUS.Main.OpusBuild.General)]
        public void Update1116()
        {
            // Writes predefined row 76 of the PermissionEntity table from DM.DB's predefined data;
            // Update1119, Update1132 and Update1139 do the same for rows 77, 78 and 79.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], 76, true);
        }
        #endregion Update PreDefinedValue EntityPermission for FileManager

        #region Update Patient Control Filler
        [OpusDB(1117, OpusAppVer.Opus60, 1117, OPUS.Main.OpusBuild.General)]
        public void Update1117()
        {
            DM.CreateSP("SelectMainDataControlFiller");
        }
        #endregion Update Patient Control Filler

        #region Update Treatment View
        [OpusDB(1118, OpusAppVer.Opus60, 1118, OPUS.Main.OpusBuild.General)]
        public void Update1118()
        {
            DM.CreateView("TreatmentView");
        }
        #endregion Udpate Treatment View

        #region Add permission Book Meeting
        [OpusDB(1119, OpusAppVer.Opus60, 1119, OPUS.Main.OpusBuild.General)]
        public void Update1119()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], 77, true);
        }
        #endregion Add permission book meeting


        #region Add Website and Email address to employee
        [OpusDB(1120, OpusAppVer.Opus60, 1120, OPUS.Main.OpusBuild.General)]
        public void Update1120()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 171, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 172, true);
        }
        #endregion Add Website and Email address to employee

        #region Update EmployeeSimple View with Comment
        [OpusDB(1121, OpusAppVer.Opus60, 1121, OPUS.Main.OpusBuild.General)]
        public void Update1121()
        {
            DM.CreateView("EmployeeSimple");
            DM.CreateView("Employee");
        }
        #endregion Update EmployeeSimple with comment

        #region Update Planner
        [OpusDB(1122, OpusAppVer.Opus60, 1122, OPUS.Main.OpusBuild.General)]
        public void Update1122()
        {
            DM.CreateSP("SelectPlannerDynamic");
            DM.CreateSP("SelectEmptyEmployee");
            DM.CreateSP("SelectAppointmentEmptyBlockList");
            DM.CreateSP("SelectRecallSetupByPatientID");
        }
        #endregion Update Planner

        #region Update PreDefinedValue HealthFields
        [OpusDB(1123, OpusAppVer.Opus60, 1123, OPUS.Main.OpusBuild.General)]
        public void Update1123()
        {
            // Four HealthField predefined values are written, and then entry 52 is removed by
            // table name rather than through the PreDefinedDataTables lookup.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["HealthField"], 10, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["HealthField"], 28, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["HealthField"], 29, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["HealthField"], 53, true);

            DM.DeletePreDefValue("HealthField", 52);

        }
        #endregion Update PreDefinedValue HealthFields

        #region Update SelectTodayList
        [OpusDB(1124, OpusAppVer.Opus60, 1124, OPUS.Main.OpusBuild.General)]
        public void Update1124()
        {
            DM.CreateSP("SelectTodayList");
        }
        #endregion Update SelectTodayList

        #region Update SelectEmployee
        [OpusDB(1125, OpusAppVer.Opus60, 1125, OPUS.Main.OpusBuild.General)]
        public void Update1125()
        {
            DM.CreateSP("SelectEmployeeByID");
        }
        #endregion Update SelectEmployee

        #region Update EnterpriseActor
        [OpusDB(1126, OpusAppVer.Opus60, 1126, OPUS.Main.OpusBuild.General)]
        public void Update1126()
        {
            // Resizes RegisteredOffice, the column created in Update1091, to varchar(50). The
            // enterprise insert and update procedures are then recreated after the resize.
            DM.UpdateField("EnterpriseActor", "RegisteredOffice", FieldType.opVarchar, 50);
            DM.CreateSP("InsertEnterprise");
            DM.CreateSP("UpdateEnterprise");
        }
        #endregion Update EnterpriseActor

        #region Update SelectMainDataControlFiller, View and Add PrescriptionID
        [OpusDB(1127, OpusAppVer.Opus60, 1127, OPUS.Main.OpusBuild.General)]
        public void Update1127()
        {
            // RefreshViews runs last, after the new PrescriptionID column and the EmployeeSimple
            // view exist, so every other view is refreshed against the final schema.
            DM.CreateSP("SelectMainDataControlFiller");
            if (!DM.ObjectExist(ObjectType.Column, "EmployeeActor", "PrescriptionID"))
                DM.CreateField("EmployeeActor", "PrescriptionID");
            DM.CreateView("EmployeeSimple");
            DM.RefreshViews();
        }
        #endregion Update SelectMainDataControlFiller, View and Add PrescriptionID

        #region Update SelectJournalDataByPatientID for Fime filter
        [OpusDB(1128, OpusAppVer.Opus60, 1128, OPUS.Main.OpusBuild.General)]
        public void Update1128()
        {
            DM.CreateSP("SelectJournalDataByPatientID");
        }
        #endregion Update SelectJournalDataByPatientID for Fime filter

        #region Update MaterialRegister, MaterialItem, lnkMaterialTreatmentCode
        [OpusDB(1129, OpusAppVer.Opus60, 1129, OPUS.Main.OpusBuild.General)]
        public void Update1129()
        {
            // These CreateTable calls are not guarded by ObjectExist, unlike the column additions
            // elsewhere in this file.
            DM.CreateTable("MaterialRegister");
            DM.CreateTable("MaterialItem");
            DM.CreateTable("lnkMaterialTreatmentCode");
        }
        #endregion Update MaterialRegister, MaterialItem, lnkMaterialTreatmentCode

        #region update numberholder
        [OpusDB(1130, OpusAppVer.Opus60, 1130, OPUS.Main.OpusBuild.General)]
        public void Update1130()
        {
            // NumberHolder is created here so that Update1135 can add its range columns and fill
            // it from the old patient number series.
            DM.CreateTable("NumberHolder");
        }
        #endregion

        #region Update PreDefinedValue Business Web and Epost
        [OpusDB(1131, OpusAppVer.Opus60, 1131, OPUS.Main.OpusBuild.General)]
        public void Update1131()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 173, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 174, true);
        }
        #endregion Update PreDefinedValue Business Web and Epost

        #region Update PreDefinedValue EntityPermission for MaterialRegister
        [OpusDB(1132, OpusAppVer.Opus60, 1132, OPUS.Main.OpusBuild.General)]
        public void Update1132()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], 78, true);
        }
        #endregion Update PreDefinedValue EntityPermission for MaterialRegister
        #region Update 1133 Canstraint on EmployeeNo
        [OpusDB(1133, OpusAppVer.Opus60, 1133, OPUS.Main.OpusBuild.General)]
        public void Update1133()
        {
            DM.CreateCheckConstraint("EmployeeActor", "CHK_EmployeeActor_EmployeeNo");
        }
        #endregion Update 1133 Canstraint on EmployeeNo

        #region Update 1134 IndexOn Period and Workperiod
        [OpusDB(1134, OpusAppVer.Opus60, 1134, OPUS.Main.OpusBuild.General)]
        public void Update1134()
        {
            DM.CreateIndex("WorkPeriod", "IX_WorkPeriod_Employee_ID");
            DM.CreateIndex("WorkPeriod", "IX_WorkPeriod_Resource_ID");
            DM.CreateIndex("WorkPeriod", "IX_WorkPeriod_PeriodStart");
            DM.CreateIndex("WorkPeriod", "IX_WorkPeriod_PeriodEnd");
            DM.CreateIndex("Period", "IX_TablePeriod_PeriodEnd");
            DM.CreateIndex("Period", "IX_TablePeriod_PeriodStart");
            DM.CreateIndex("Period", "IX_TablePeriod_Employee_ID");
        }
        #endregion Update 1134 IndexOn Period and Workperiod

        #region Update 1135 Add PatNummerSeries To NumberHolder
        [OpusDB(1135, OpusAppVer.Opus60, 1135, OPUS.Main.OpusBuild.General)]
        public void Update1135()
        {
            // MinNo, MaxNo and UseEmployee_ID are added before Convert6013 runs, so the conversion
            // can write into them.
            DM.CreateField("NumberHolder", "MinNo");
            DM.CreateField("NumberHolder", "MaxNo");
            DM.CreateField("NumberHolder", "UseEmployee_ID");
            DM.RunConvert("Convert6013PatNummerSerieToNumberHolder");
        }
        #endregion Update Add PatNummerSeries To NumberHolder

        #region Update 1136 CreateNewFields
        [OpusDB(1136, OpusAppVer.Opus60, 1136, OPUS.Main.OpusBuild.General)]
        public void Update1136()
        {
            // The new ID columns are created first, Convert6090_SMS runs next, and only then are
            // the old columns dropped. This ordering lets the conversion see both the old and the
            // new columns.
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

            // Each old column's index is dropped before the column itself, because SQL Server does
            // not allow dropping a column that an index still references.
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
            // SendHoursBeforeAppmt is removed from SMSSettings without an index drop; the same
            // column name was added to SMSText above.
            DM.DeleteField("SMSSettings", "SendHoursBeforeAppmt");

            DM.DeleteIndex("SMSText", "RID");
            DM.DeleteField("SMSText", "RID");

            // Indexes on the new ID columns are built only after the old columns are gone and the
            // conversion has filled the new ones.
            DM.CreateIndex("SMS", "IX_SMS_Customer_ID");
            DM.CreateIndex("SMS", "IX_SMS_Employee_ID");
            DM.CreateIndex("SMS", "IX_SMS_Business_ID");

            DM.CreateIndex("SMSReply", "IX_SMSReply_Customer_ID");
            DM.CreateIndex("SMSReply", "IX_SMSReply_Business_ID");

            DM.CreateIndex("SMSSettings", "IX_SMSSettings_Business_ID");
        }
        #endregion Update 1136 CreateNewFields

        #region Update 1137 NewProcForPatAndCust
        [OpusDB(1137, OpusAppVer.Opus60, 1137, OPUS.Main.OpusBuild.General)]
        public void Update1137()
        {
            // InsertPatient is recreated here for the third time, after Update1099 and Update1105,
            // together with the customer insert and update procedures.
            DM.CreateSP("InsertPatient");
            DM.CreateSP("InsertCustomer");
            DM.CreateSP("UpdateCustomer");
        }
        #endregion Update 1137 NewProcForPatAndCust

        #region Update 1138 SelectSMSSettings
        [OpusDB(1138, OpusAppVer.Opus60, 1138, OPUS.Main.OpusBuild.General)]
        public void Update1138()
        {
            DM.CreateSP("SelectSMSSettingsByBusinessID");
        }
        #endregion Update 1138 SelectSMSSettings

        #region Update PermissionEntity SMS
        [OpusDB(1139, OpusAppVer.Opus60, 1139, OPUS.Main.OpusBuild.General)]
        public void Update1139()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], 79, true);
        }
        #endregion Update PermissionEntity SMS

        #region Add Booking category to customer and statistic
        [OpusDB(1141, OpusAppVer.Opus60, 1141, OPUS.Main.OpusBuild.General)]
        public void Update1141()
        {
            if (!DM.ObjectExist(ObjectType.Column, "BookingCategory", "IsAvailable"))
                DM.CreateField("BookingCategory", "IsAvailable");
            if (!DM.ObjectExist(ObjectType.Column, "BookingCategory", "ShowInStatistics"))
                DM.CreateField("BookingCategory", "ShowInStatistics");
        }
        #endregion Add Booking category to customer and statistic

        #region project SPs and Health table changed
        [OpusDB(1142, OpusAppVer.Opus60, 1142, OPUS.Main.OpusBuild.General)]
        public void Update1142()
        {
            DM.CreateSP("SelectHealthFullByPatientID");
            DM.CreateSP("InsertHealthField");
            DM.CreateSP("UpdateNBHealth");
        }
        #endregion project SPs

        #region Changes in DataTypes to make all user_ID compatible with Fx
        [OpusDB(1143, OpusAppVer.Opus60, 1143, OPUS.Main.OpusBuild.General)]
        public void Update1143()
        {
            // This overload takes the field definition from DM.DB.Tables, so the target type of
            // BookingHistory.User_ID comes from that metadata and not from arguments in this file.
            DM.UpdateField(DM.DB.Tables["BookingHistory"].Fields["User_ID"]);
        }
        #endregion Changes in DataTypes to make all user_ID compatible with Fx

        #region Add license to file business for widows update
        [OpusDB(1144, OpusAppVer.Opus60, 1144, OPUS.Main.OpusBuild.General)]
        public void Update1144()
        {

            // Guarded like the other column additions; the Business view and the business
            // procedures that follow are recreated whether or not the column had to be added.
            if (!DM.ObjectExist(ObjectType.Column, "BusinessActor", "ActiveLicense"))
                DM.CreateField("BusinessActor", "ActiveLicense");

            DM.CreateView("Business");
            DM.CreateSP("SelectBusinessByID");
            DM.CreateSP("InsertBusiness");
            DM.CreateSP("UpdateBusiness");

            DM.CreateSP("SelectMainDataControlFiller");
        }
        #endregion Add license to file business for widows update

        #region Add SP for selecting Employee that will be activted
        [OpusDB(1145, OpusAppVer.Opus60, 1145, OPUS.Main.OpusBuild.General)]
        public void Update1145()
        {
            DM.CreateSP("SelectEmployeeToActivate");
        }
        #endregion Add SP for selecting Employee that will be activted

        #region Add User_ID to booking history
        [OpusDB(1146, OpusAppVer.Opus60, 1146, OPUS.Main.OpusBuild.General)]
        public void Update1146()
        {
            DM.CreateSP("SelectBookingDynamicByID");
            DM.CreateSP("SelectBookingDynamic");
        }
        #endregion Add User_ID to booking history

        #region Add SP for non Opus Billing
        [OpusDB(1147, OpusAppVer.Opus60, 1147, OPUS.Main.OpusBuild.General)]
        public void Update1147()
        {
            DM.CreateSP("UpdateNBHealth");
        }
        #endregion Add SP for non Opus Billing

        #region Add SP for non Opus Billing
        [OpusDB(1148, OpusAppVer.Opus60, 1148, OPUS.Main.OpusBuild.General)]
        public void Update1148()
        {
            DM.CreateSP("GetBusinessWithEcoSettings");
        }
        #endregion Add SP for non Opus Billing

        #region Add view worker
        [OpusDB(1149, OpusAppVer.Opus60, 1149, OPUS.Main.OpusBuild.General)]
        public void Update1149()
        {
            DM.CreateView("Worker");

        }
        #endregion Add view worker

        #region Sp for Employee
        [OpusDB(1150, OpusAppVer.Opus60, 1150, OPUS.Main.OpusBuild.General)]
        public void Update1150()
        {
            DM.CreateSP("SelectEmployeeByID");
            DM.CreateSP("SelectEmployeeList");
            DM.CreateSP("InsertEmployee");
            DM.CreateSP("UpdateEmployee");
        }
        #endregion Sp for Employee

        #region Update 1151 for DBGenerate
        [OpusDB(1151, OpusAppVer.Opus60, 1151, OPUS.Main.OpusBuild.General)]
        public void Update1151()
        {
            // Adds the Locked column to DBGenerate, the table that Update writes through
            // InsertDBGenerate and UpdateDBGenerate, using the CreateControlField call rather than
            // CreateField.
            DM.CreateControlField("DBGenerate", "Locked");
        }
        #endregion Update 1151 for DBGenerate

        #region Update 1152 DeleteRecordTextView
        [OpusDB(1152, OpusAppVer.Opus60, 1152, OPUS.Main.OpusBuild.General)]
        public void Update1152()
        {
            // The highest step in this file; a new step needs a public method with an OpusDB
            // attribute whose FullDBVer is unique, or GetMethods throws.
            DM.CreateSP("DeleteRecordTextView");
        }
        #endregion Update 1152 DeleteRecordTextView
    }
    #endregion

    #endregion "Update Methods"
}
