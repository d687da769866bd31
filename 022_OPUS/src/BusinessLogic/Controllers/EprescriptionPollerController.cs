/*
 * Watches an external e-prescription service through an IPolling source and copies its changes
 * into the local journal and health declaration. The constructor subscribes PollingAction, so each
 * poll hands in a ReadLastVibCaveUpdateResponse that drives two separate checks. When
 * LastVibUpdate changes, the patient's products in use are read, compared with the locally stored
 * prescriptions, and the differences are journalized. When LastCaveUpdate is newer, the cave text
 * is read, ExternalCaveUpdating subscribers may cancel, and the health declaration is created or
 * updated and saved. Two compare dates kept in fields decide whether a poll does any work, and
 * StartPolling seeds the cave date from the database before polling begins.
 */
using log4net;
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using OPUS.BusinessLogic.DA;
using OPUS.BusinessLogic.DA.ADO;
using OPUS.BusinessLogic.Entities.Eprescription;
using OPUS.BusinessLogic.EventArg;
using OPUS.BusinessLogic.Interfaces;
using OPUS.DataAccess.Dental;
using OPUS.DataAccess.Dental.Health;
using OPUS.General;

namespace OPUS.BusinessLogic.Controllers
{
    public class EprescriptionPollerController
    {
        /// <summary>
        /// Records whether the last health save created or changed a declaration;
        /// DoInsertHealthDeclarationAuditRecord reads it to choose the audit message and the isNew
        /// flag.
        /// </summary>
        private enum SaveType
        {
            None,
            New,
            Modified,
            Deleted
        }

        /// <summary>
        /// PropCode and HealthField Code of the property that holds the cave text received from the
        /// service; it is written with that text and kept out of the declaration's own cave check.
        /// </summary>
        private const int CaveFromFmDbCode = 1005;

        private Interfaces.IEprescriptionProxyAdapter _adapter;
        private Interfaces.IPolling _polling;

        /// <summary>
        /// Rebuilt from the patient's stored e-prescription rows on every VIB check and handed to
        /// the comparer.
        /// </summary>
        private List<Prescription> _prescriptionsToCompareWith { get; set; }
        private ExternalServicesController _serviceController { get; set; }

        private readonly int _BID;
        private readonly int _RID;

        private int _customerActorID { get; set; }
        private int _employeeActorID { get; set; }
        private int _userID { get; set; }

        public bool IsPolling { get; set; }

        private static readonly ILog Logger = LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType);

        private LoginInfo _loginInfo { get; set; }

        private EprescriptionAccessor _ePrescriptionAccessor { get; set; }

        /// <summary>
        /// Starts at MinValue so the first poll runs the VIB comparison unless the service itself
        /// reports MinValue.
        /// </summary>
        private DateTime? _lastVibUpdateCompareDate = DateTime.MinValue;

        /// <summary>
        /// Replaced by StartPolling with the latest stored external cave date, and moved forward
        /// before the cave is read, so each reported date is handled once.
        /// </summary>
        private DateTime? _lastCaveUpdateCompareDate = DateTime.MinValue;

        // Used to create new health declaration
        private DataSet _dsHealth { get; set; }
        /// <summary>
        /// A second load of the same health data, read for lookups and comparison while _dsHealth
        /// takes the edits that Save writes.
        /// </summary>
        private DataSet _dsHealthLocked { get; set; }
        private SaveType _saveType { get; set; }

        private ReadCaveResponse _readCaveResponse { get; set; }

        /// <summary>
        /// Full cave description from the last LesCave call; _hasFmCave is true when it is
        /// non-empty, and both go into the 1005 property and the Cave flag.
        /// </summary>
        private string _externalCaveText { get; set; }
        private bool _hasFmCave { get; set; }

        public event EventHandler<System.EventArgs> RecordsAdded;
        public event EventHandler<HealthDeclarationAuditRecordEventArgs> InsertHealthDeclarationAuditRecord;
        public event EventHandler<EPrescriptionAuditRecordEventArgs> InsertEPrescriptionAuditRecord;
        public event EventHandler<ExternalCaveUpdateEventArgs> ExternalCaveUpdating;
        public event EventHandler<ExternalCaveUpdateEventArgs> ExternalCaveUpdated;

        /// <summary>
        /// Subscribes PollingAction at once, so poll updates reach this instance from then on; the
        /// IDs are kept for journal records, new health rows and log messages.
        /// </summary>
        public EprescriptionPollerController(Interfaces.IPolling polling, Interfaces.IEprescriptionProxyAdapter proxyAdapter,
            int BID, int RID, int customerActorID, int employeeActorID, int userID)
        {
            _adapter = proxyAdapter;

            _polling = polling;
            _polling.SubscribeForPollingUpdates(PollingAction);

            _BID = BID;
            _RID = RID;
            _customerActorID = customerActorID;
            _employeeActorID = employeeActorID;
            _userID = userID;

            _loginInfo = Facade.Connection.LoginInfo;
            _serviceController = new ExternalServicesController();
            _ePrescriptionAccessor = new EprescriptionAccessor();
            _prescriptionsToCompareWith = new List<Prescription>();

            IsPolling = false;
        }

        /// <summary>
        /// Loads the stored cave date before the poller starts, so the first poll does not reapply
        /// a cave date that is already saved.
        /// </summary>
        public void StartPolling()
        {
            // Get latest cave date
            _lastCaveUpdateCompareDate = _ePrescriptionAccessor.GetLatestExternalCaveDate(_customerActorID);

            // Start the actual polling
            _polling.Start();
            IsPolling = true;
        }

        public void StopPolling()
        {
            _polling.Stop();
            IsPolling = false;
        }

        /// <summary>
        /// Casts the poll payload to ReadLastVibCaveUpdateResponse, so any other payload type
        /// throws; the prescription check runs before the cave check on each poll.
        /// </summary>
        private void PollingAction(object data)
        {
            ReadLastVibCaveUpdateResponse response = (ReadLastVibCaveUpdateResponse)data;

            CheckForVibUpdate(response);
            CheckForCaveUpdate(response);
        }

        /// <summary>
        /// Exits when LastVibUpdate equals the date last handled; otherwise reads the products in
        /// use, rebuilds the local list from the patient's stored rows and journalizes whatever the
        /// comparer returns.
        /// </summary>
        private void CheckForVibUpdate(ReadLastVibCaveUpdateResponse response)
        {
            // Check for change in LastVibUpdate
            if (_lastVibUpdateCompareDate == response.LastVibUpdate)
            {
                return;
            }

            Entities.Eprescription.ReadProductsInUseResponse newResponse =
                _adapter.LesVarerIBruk(_polling.PollerContext.PatientContext, _polling.PollerContext.User, _polling.PollerContext.Password,
                                   _polling.PollerContext.HerId, false);

            _prescriptionsToCompareWith.Clear();

            // Add last FM prescriptions
            foreach (DataRow row in _ePrescriptionAccessor.GetEprescriptionRecordsForPatient((int)_polling.PollerContext.PatientContext["ActorID"]).Tables[0].Rows)
            {
                Prescription newPresc = new Prescription();

                newPresc.Id = row["ExternalPrescriptionID"].ToString();
                // Each stored row must hold ExternalPrescriptionStatus as an int and CodeX as a
                // short, or these unboxing casts throw.
                newPresc.RegistrationType = (EprescriptionRegistrationType)(int)row["ExternalPrescriptionStatus"];
                newPresc.OpusJournalRecordID = (int)row["DentalRecord_ID"];
                newPresc.LibId = row["LibID"].ToString();
                newPresc.Item = GetPrescriptionFromJournalText(row["JournalText"].ToString());
                newPresc.PrescriptionType = (Entities.Eprescription.EPrescriptionType)(Int16)row["CodeX"];


                _prescriptionsToCompareWith.Add(newPresc);
            }

            // Compare with serice
            ReadProductsInUseResponseComparer comparer = new ReadProductsInUseResponseComparer();
            List<Prescription> prescriptionsToAdd = comparer.GetChangedPrescriptions(_prescriptionsToCompareWith, newResponse);

            if (prescriptionsToAdd.Count > 0)
            {
                AddRecords(prescriptionsToAdd);
            }

            // Recorded only after AddRecords finishes, so if any step above throws, the same date
            // is compared again on the next poll.
            _lastVibUpdateCompareDate = response.LastVibUpdate;
        }

        /// <summary>
        /// Returns the text between the first and last '|', skipping the first bar and the
        /// character after it and also the character before the last bar; with one '|' it takes all
        /// that follows, trimmed. Example: "ab| Ibux |c" has bars at 2 and 9, so Substring(4, 4)
        /// gives "Ibux"; "ab| Ibux" gives Substring(4, 4), trimmed to "Ibux". At least one '|' is
        /// needed because positions[0] is read.
        /// </summary>
        private string GetPrescriptionFromJournalText(string journalText)
        {
            int pos = 0;
            List<int> positions = new List<int>();
            while ((pos = journalText.IndexOf('|', pos)) != -1)
            {
                positions.Add(pos);
                pos++;
            }

            int start = positions[0];
            int end = positions[positions.Count - 1];

            if (start == end)
            {
                return journalText.Substring(start + 2, journalText.Length - start - 2).Trim();
            }
            return journalText.Substring(start + 2, end - start - 3);
        }

        private void CheckForCaveUpdate(ReadLastVibCaveUpdateResponse response)
        {
            // A null LastCaveUpdate becomes MinValue, which never passes the check below while a
            // stored date is set; a null stored date makes the comparison false and lets the
            // update run.
            DateTime lastCaveUpdate = response.LastCaveUpdate ?? DateTime.MinValue;

            // Check for change in LastCaveUpdate
            if (_lastCaveUpdateCompareDate >= lastCaveUpdate)
            {
                return;
            }

            // Advanced before the service call and before subscribers can cancel, so a cancelled
            // or failed update is not retried for the same date.
            _lastCaveUpdateCompareDate = lastCaveUpdate;
            _readCaveResponse = _adapter.LesCave(_polling.PollerContext.PatientContext, _polling.PollerContext.User,
                                                 _polling.PollerContext.Password, _polling.PollerContext.HerId);

            _externalCaveText = _readCaveResponse.GetFullDescription();
            _hasFmCave = !string.IsNullOrEmpty(_externalCaveText);

            // If an ExternalCaveUpdating handler sets Cancel, nothing is saved and
            // ExternalCaveUpdated is not raised.
            ExternalCaveUpdateEventArgs args = new ExternalCaveUpdateEventArgs(_lastCaveUpdateCompareDate, _externalCaveText, false);

            if (ExternalCaveUpdating != null)
            {
                ExternalCaveUpdating(this, args);
                if (args.Cancel)
                {
                    return;
                }
            }

            HandleCaveUpdate();

            if (ExternalCaveUpdated != null)
            {
                ExternalCaveUpdated(this, args);
            }
        }

        /// <summary>
        /// Loads the patient's health data twice, creates a declaration when no Health row exists
        /// or updates the first one otherwise, then saves the changed rows.
        /// </summary>
        private void HandleCaveUpdate()
        {
            HealthFetcher hf = new HealthFetcher();
            hf.LoginInfo = _loginInfo;
            _dsHealth = hf.GetHealthByID(_customerActorID, false, false);
            // Use this "copy" for lookup and comparison to preserve PropCode
            _dsHealthLocked = hf.GetHealthByID(_customerActorID, false, true);

            if (_dsHealth.Tables["Health"].Rows.Count == 0)
            {
                CreateNew();
            }
            else
            {
                UpdateExisting();
            }

            Save();
        }

        /// <summary>
        /// Sets the Cave flag to the declaration's own cave or the service cave and stamps
        /// ExternalCaveDate. It then writes the cave text into the 1005 property, adding that
        /// property only when a HealthField with Code 1005 exists.
        /// </summary>
        private void UpdateExisting()
        {
            _saveType = SaveType.Modified;
            DataRow health = _dsHealth.Tables["Health"].Rows[0];
            int healthId = (int)health["HealthId"];
            bool hasHdCave = HasHealthDeclarationCave(healthId);

            health["Cave"] = HasCave(hasHdCave, _hasFmCave);
            health["ExternalCaveDate"] = _lastCaveUpdateCompareDate;

            // The filter limits the view to this declaration's 1005 property; if one is found, its
            // value and text are overwritten in place.
            DataView dv = new DataView(_dsHealth.Tables["HealthProp"]);
            dv.RowFilter = "PropCode = " + CaveFromFmDbCode.ToString() + " AND Health_ID = " + healthId.ToString();
            if (dv.Count > 0)
            {
                dv[0]["PropValue"] = _hasFmCave;
                dv[0]["PropNB"] = _externalCaveText;
            }
            else
            {
                DataRow[] rows = _dsHealth.Tables["HealthField"].Select("Code = " + CaveFromFmDbCode.ToString());

                if (rows.Length != 0)
                {
                    DataRow newHealthProp = _dsHealth.Tables["HealthProp"].NewRow();
                    newHealthProp["Health_ID"] = healthId;
                    newHealthProp["HealthField_ID"] = rows[0]["HealthFieldID"];
                    newHealthProp["PropCode"] = CaveFromFmDbCode;
                    newHealthProp["PropValue"] = _hasFmCave;
                    newHealthProp["PropNB"] = _externalCaveText;
                    _dsHealth.Tables["HealthProp"].Rows.Add(newHealthProp);
                }
            }
        }

        /// <summary>
        /// Builds a new Health row for the patient, copying notes, properties and medicaments from
        /// the most recent valid declaration when there is one, then applies the service cave to
        /// the 1005 property. A deceased patient, or a patient who already has a Health row, is
        /// logged and skipped, and this step adds no rows.
        /// </summary>
        private void CreateNew()
        {
            if (_polling.PollerContext.PatientContext["RegDeceased"] != DBNull.Value)
            {
                Logger.Error("E-prescription Norway: Cannot create new Health Scheme for a deceased patient (ActorId): " + _customerActorID.ToString());
                return;
            }

            if (_dsHealth.Tables["Health"].Rows.Count > 0)
            {
                Logger.Error("E-prescription Norway: Cannot create new Health Scheme when the current can be used. Patient (ActorId): " + _customerActorID.ToString());
                return;
            }

            bool hasHdCave = false;

            _saveType = SaveType.New;
            DataRow newHealthRow = _dsHealth.Tables["Health"].NewRow();
            DataRowView lastRecord = GetLastRegisteredRow();
            DataRow newHealthPropRow = null;
            DataRow newUseOfMedicamentRow = null;

            DataView dvSysCurrent = new DataView(_dsHealthLocked.Tables["HealthProp"]);
            DataView dvUof = new DataView(_dsHealthLocked.Tables["UseOfMedicament"]);

            // With no earlier declaration, the always-false filter empties both views, so every
            // property below starts at PropValue 0 and no medicament rows are copied.
            if (lastRecord == null)
            {
                dvSysCurrent.RowFilter = "False = True";
                dvUof.RowFilter = "False = True";
            }
            else
            {
                int lastRecordID = (int)lastRecord["HealthId"];
                hasHdCave = HasHealthDeclarationCave(lastRecordID);
            }

            newHealthRow["Patient_ID"] = _customerActorID;
            newHealthRow["Employee_ID"] = _employeeActorID;
            newHealthRow["User_ID"] = _userID;
            newHealthRow["RegDate"] = DateTime.Now;
            newHealthRow["Invalid"] = 0;
            newHealthRow["ExternalCaveDate"] = _lastCaveUpdateCompareDate;
            // The cave flag combines the previous declaration's own cave with the service cave;
            // with no previous declaration only the service cave counts.
            newHealthRow["Cave"] = HasCave(hasHdCave, _hasFmCave);

            if (lastRecord != null)
            {
                newHealthRow["MedicalTreatment"] = Functions.NotDBNullBool(lastRecord["MedicalTreatment"]);
                newHealthRow["MTNotes"] = Functions.NotDBNullString(lastRecord["MTNotes"]);

                if (lastRecord["StateOfHealth"] != DBNull.Value)
                {
                    newHealthRow["StateOfHealth"] = lastRecord["StateOfHealth"];
                }
                newHealthRow["UseOfMedication"] = Functions.NotDBNullString(lastRecord["UseOfMedication"]);
                newHealthRow["Pregnant"] = Functions.NotDBNullString(lastRecord["Pregnant"]);
                newHealthRow["LastTreatment"] = Functions.NotDBNullString(lastRecord["LastTreatment"]);
                newHealthRow["VisitCause"] = Functions.NotDBNullString(lastRecord["VisitCause"]);
                newHealthRow["Notes"] = Functions.NotDBNullString(lastRecord["Notes"]);
                newHealthRow["GeneralPractitionerName"] = Functions.NotDBNullString(lastRecord["GeneralPractitionerName"]);
                newHealthRow["GeneralPractitionerHPR"] = Functions.NotDBNullInt(lastRecord["GeneralPractitionerHPR"]);
            }

            _dsHealth.Tables["Health"].Rows.Add(newHealthRow);

            // One HealthProp is created per HealthField marked InUse; its value and text come from
            // the previous declaration's property for the same field, else PropValue is 0.
            for (int i = 0; i < _dsHealth.Tables["HealthField"].Rows.Count; i++)
            {
                if (Functions.NotDBNullBool(_dsHealth.Tables["HealthField"].Rows[i]["InUse"]))
                {
                    if (lastRecord != null)
                    { dvSysCurrent.RowFilter = "Health_ID = " + lastRecord["HealthID"].ToString() + " AND HealthField_ID = " + _dsHealth.Tables["HealthField"].Rows[i]["HealthFieldID"].ToString(); }

                    newHealthPropRow = _dsHealth.Tables["HealthProp"].NewRow();
                    // The int cast needs the Health table to have filled HealthID when the new row
                    // was added.
                    newHealthPropRow["Health_ID"] = (int)newHealthRow["HealthID"];
                    newHealthPropRow["HealthField_ID"] = _dsHealth.Tables["HealthField"].Rows[i]["HealthFieldID"];
                    newHealthPropRow["PropCode"] = _dsHealth.Tables["HealthField"].Rows[i]["Code"];
                    if (dvSysCurrent.Count > 0)
                    {
                        newHealthPropRow["PropValue"] = dvSysCurrent[0]["PropValue"];
                        newHealthPropRow["PropNB"] = dvSysCurrent[0]["PropNB"];
                    }
                    else
                    {
                        newHealthPropRow["PropValue"] = 0;
                    }

                    // The 1005 property takes the service cave in place of whatever the previous
                    // declaration held.
                    if ((Int16)newHealthPropRow["PropCode"] == CaveFromFmDbCode)
                    {
                        newHealthPropRow["PropValue"] = _hasFmCave;
                        newHealthPropRow["PropNB"] = _externalCaveText;
                    }
                    _dsHealth.Tables["HealthProp"].Rows.Add(newHealthPropRow);
                }
            }

            // Copies every medicament row of the previous declaration onto the new one.
            if (lastRecord != null)
            { dvUof.RowFilter = "Health_ID = " + lastRecord["HealthID"].ToString(); }

            for (int i = 0; i < dvUof.Count; i++)
            {
                newUseOfMedicamentRow = _dsHealth.Tables["UseOfMedicament"].NewRow();
                newUseOfMedicamentRow["Health_ID"] = (int)newHealthRow["HealthID"];
                newUseOfMedicamentRow["Medicament_ID"] = dvUof[i]["Medicament_ID"];
                newUseOfMedicamentRow["MedicamentName"] = dvUof[i]["MedicamentName"];
                newUseOfMedicamentRow["Notes"] = dvUof[i]["Notes"];
                _dsHealth.Tables["UseOfMedicament"].Rows.Add(newUseOfMedicamentRow);
            }
        }

        /// <summary>
        /// True when either the declaration or the service reports a cave.
        /// </summary>
        private bool HasCave(bool hasHdCave, bool fmCave)
        {
            if (hasHdCave || fmCave)
            {
                return true;
            }

            return false;
        }

        /// <summary>
        /// Returns true when the given declaration, in either loaded copy, has a property set to
        /// true whose code belongs to a HealthField flagged GenCave. The 1005 property is excluded
        /// so the service cave cannot feed back into this check. Example: with GenCave codes {12,
        /// 40}, a true property with code 40 gives true, while a true property with code 1005 alone
        /// gives false.
        /// </summary>
        private bool HasHealthDeclarationCave(int healthId)
        {
            List<int> genCaveFields = _dsHealth.Tables["HealthField"].AsEnumerable().Where(x => x.Field<bool>("GenCave")).Select(x => x.Field<int>("Code")).ToList();
            string caveFilter = "Health_ID = " + healthId.ToString() + " AND PropValue = True AND PropCode <> " + CaveFromFmDbCode.ToString();
            DataRow[] rows = _dsHealth.Tables["HealthProp"].Select(caveFilter).Concat(_dsHealthLocked.Tables["HealthProp"].Select(caveFilter)).ToArray();

            for (int i = 0; i < rows.Length; i++)
            {
                Int16 propCode = (Int16)rows[i]["PropCode"];

                if (genCaveFields.Contains(propCode))
                {
                    return true;
                }
            }

            return false;
        }

        /// <summary>
        /// Picks the valid Health row (Invalid null or 0) with the latest RegDate from the locked
        /// copy; on equal dates the earlier row in the view is kept, and null is returned when
        /// there is none.
        /// </summary>
        private DataRowView GetLastRegisteredRow()
        {
            DataRowView selectedRow = null;
            DataView dv = new DataView(_dsHealthLocked.Tables["Health"]);
            dv.RowFilter = "Invalid IS NULL OR Invalid = 0";

            for (int i = 0; i < dv.Count; i++)
            {
                if (selectedRow == null)
                    selectedRow = dv[i];

                if ((DateTime)dv[i]["RegDate"] > (DateTime)selectedRow["RegDate"])
                    selectedRow = dv[i];
            }

            return selectedRow;
        }

        /// <summary>
        /// Writes only changed rows; GetChanges returns null when nothing changed, and then no
        /// audit event is raised. Errors are logged with the patient ID and not rethrown, so
        /// ExternalCaveUpdated still fires after a failed save.
        /// </summary>
        private void Save()
        {
            try
            {
                DataSet updateDS = _dsHealth.GetChanges();

                if (updateDS != null)
                {
                    SaveHealthDeclaration(updateDS);

                    if (_saveType != SaveType.New)
                    { _saveType = SaveType.Modified; }

                    // The audit uses the HealthId of the first Health row among the changes.
                    int healthId = (int)updateDS.Tables["Health"].Rows[0]["HealthId"];

                    DoInsertHealthDeclarationAuditRecord(healthId);
                }
            }
            catch (Exception ex)
            {
                Logger.Error("E-prescription Norway: Error when saving health declaration. Patient ActorId: " + _customerActorID.ToString() + ", error: " + ex.Message);
            }
        }

        /// <summary>
        /// Hands the change set to the dental data facade with the login captured at construction
        /// and returns the facade's result.
        /// </summary>
        public DataSet SaveHealthDeclaration(DataSet updateDataSet)
        {
            OPUS.DataAccess.Dental.Facade dentalFacade = new OPUS.DataAccess.Dental.Facade();
            dentalFacade.LoginInfo = _loginInfo;
            return dentalFacade.SaveDynamicHealth(updateDataSet);
        }

        /// <summary>
        /// Raises the audit event only when it has subscribers; isNew and the message follow
        /// _saveType.
        /// </summary>
        public void DoInsertHealthDeclarationAuditRecord(int healthId)
        {
            if (InsertHealthDeclarationAuditRecord != null)
            {
                bool isNew = false;
                string displayMessage;

                if (_saveType == SaveType.New)
                {
                    isNew = true;
                    displayMessage = "FM inserted new health declaration PatientID " + _customerActorID.ToString();
                }
                else
                {
                    displayMessage = "FM updated health declaration PatientID " + _customerActorID.ToString();
                }

                InsertHealthDeclarationAuditRecord(this, new HealthDeclarationAuditRecordEventArgs(isNew, healthId, displayMessage));
            }
        }

        /// <summary>
        /// For each changed prescription, creates a journal record and then an e-prescription row.
        /// When the row is created, every other journal record tied to the same LibId is hidden,
        /// and the audit event is raised if the journal record ID is positive. RecordsAdded is
        /// raised once after the whole list.
        /// </summary>
        private void AddRecords(List<Prescription> list)
        {
            // Journalize prescriptions from the Service at the end of the journal
            foreach (Prescription item in list)
            {
                int newRecord = _serviceController.CreateEreceptNorwayJournalRecord(item, _BID, _RID,
                                                        (int)_polling.PollerContext.PatientContext["ActorID"],
                                                        _polling.PollerContext.UserID);

                int eprescriptionID = _serviceController.CreateEPrescriptionNorway(item, newRecord);

                if (eprescriptionID > 0)
                {
                    // LibId must parse as a GUID, or Guid.Parse throws and stops the loop.
                    DataSet recordIDs = _ePrescriptionAccessor.GetRecordIDFromPrescriptionID(Guid.Parse(item.LibId));

                    StalsaNixRowsToHidden(recordIDs, newRecord);

                    if (newRecord > 0)
                    {
                        InsertEPrescriptionAuditRecord(this, new EPrescriptionAuditRecordEventArgs(item, newRecord));
                    }
                }
                else
                {
                    Logger.Error("E-prescription Norway: An FM prescription row was not inserted. Patient ActorId: " + _customerActorID.ToString());
                }
            }

            RaiseRecordAdded();
        }

        private void RaiseRecordAdded()
        {
            if (RecordsAdded != null)
                RecordsAdded(this, System.EventArgs.Empty);
        }

        /// <summary>
        /// Marks as hidden each DentalRecord_ID in the first table of recordIDs except newRecord,
        /// so the record just created stays visible.
        /// </summary>
        private void StalsaNixRowsToHidden(DataSet recordIDs, int newRecord)
        {
            JournalAccessor journalAccessor = new JournalAccessor();

            if (recordIDs.Tables[0].Rows.Count > 0)
            {
                foreach (DataRow row in recordIDs.Tables[0].Rows)
                {
                    int journalId = (int)row["DentalRecord_ID"];

                    if (journalId != newRecord)
                    {
                        journalAccessor.SetHiddenOnDentalRecord(journalId);
                    }
                }
            }
        }
    }
}
