/*
 * Sends dental journal rows to the e-Archive and keeps a local sync table in step with it, through
 * one lazily created shared instance. A caller loads one row's values into fields with SetData and
 * SetAdditionalData (or SetAdditionalDataTreatmentPlan), then calls AddNewJournalRow,
 * ModifyJournalRow or DeleteJournalRow. These pick a handler from the row's status letter and
 * numeric code range. A handler either edits a tooth's dental status, adds or edits a text or
 * diagnosis content section, or adds or edits a coded treatment. Every handler works on one cached
 * edit response for the open entry, so HandleEntryObject must open or reuse an entry before any
 * row is handled, and SaveEntryObject must commit or cancel it afterwards. Sync passes run from
 * the periodic timer or from a background worker call: both walk the unsent sync-table rows in
 * SyncEArchive_Journal_MainTask, gather failures in a shared error list, react to session error
 * codes and show errors on the host window's thread.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using System.Timers;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.Enums;
using OPUS.BusinessLogic.Enums.Finland;
using OPUS.General;
using OPUS.Global;
using Rallavik.EPrescription.Finnish;
using Rallavik.EPrescription.Finnish.Commands;
using Rallavik.EPrescription.Finnish.Commands.Archive;
using Rallavik.EPrescription.Finnish.Commands.Dental;
using OPUS.UI.General;
using System.ComponentModel;
using OPUS.UI.Main.Properties;
using EditDentalStatusResponse = Rallavik.EPrescription.Finnish.Commands.Dental.EditDentalStatus.Response;
using DeleteDentalTreatmentResponse = Rallavik.EPrescription.Finnish.Commands.Dental.DeleteDentalTreatment.Response;

namespace OPUS.UI.Main
{
    /// <summary>
    /// Keeps every per-row and per-entry value in instance fields, so each method works on whatever
    /// the last SetData, GtalsaNixRowData or sync step left there; the IsSyncronizing flag is what
    /// the two sync entry points check so that only one pass runs at a time.
    /// </summary>
    public class EArchiveFunctions
    {
        /// <summary>
        /// Shared instance; created by the first Instance call and returned by every later one.
        /// </summary>
        private static EArchiveFunctions _instance;

        /// <summary>
        /// Local database access: sync-table rows, journal rows, service events and code lookups
        /// all go through this controller.
        /// </summary>
        private EPrescriptionFiController _dataController;
        /// <summary>
        /// Gateway for all e-Archive calls; taken from the controller's own shared instance, so its
        /// session and IsSyncronizing flag are shared with other users of that instance.
        /// </summary>
        private FinnishEPrescriptionController _eraController;
        /// <summary>
        /// Timer whose elapsed callback is BackgroundTask_PeriodicSyncOfEArchive; a sync pass stops
        /// it while it runs and starts it again afterwards.
        /// </summary>
        private EArchiveSyncTimer _syncTimer;
        /// <summary>
        /// Window used for Invoke and for message boxes; assigned only in
        /// BackgroundTask_SyncEArchive_Journal, so the session prompts and error display need that
        /// method to have run at least once.
        /// </summary>
        private Form _hostWindow;


        // Patient and journal data which are included in every request:
        private Response<EditDentalStatusResponse> _editResponse; // set by HandleEntryObject, used by SaveEntryObject
        /// <summary>
        /// Edit response kept for the pending status ID, so a later row for the same status can
        /// reuse it instead of calling EditDentalStatus again; cleared when an existing saved entry
        /// is opened or when opening the pending status fails.
        /// </summary>
        private Response<EditDentalStatusResponse> _pendingEditResponse;
        /// <summary>
        /// Filled as the out value of each EditDentalStatus call; SaveEntryObject reverts to this
        /// service event after every save, and the pending-entry paths prefer it over
        /// _serviceEventOid when it is not blank.
        /// </summary>
        private string _defaultServiceEventOid = string.Empty;
        /// <summary>
        /// Passed by ref into EditDentalStatus and then replaced by the controller's current
        /// service event OID; stored in the sync table beside the status ID of each sent row.
        /// </summary>
        private string _serviceEventOid = string.Empty;
        /// <summary>
        /// Date of the service event behind the open entry; HandleEntryObject compares its Date
        /// with each row's journal date to decide whether the open entry must be saved and another
        /// one opened for that day.
        /// </summary>
        private DateTime _serviceEventDate = DateTime.Now;
        /// <summary>
        /// Status ID returned by the open edit response; every add, edit, delete and save call to
        /// the e-Archive passes it.
        /// </summary>
        private string _statusId = string.Empty;
        /// <summary>
        /// Status ID of an entry opened for today's new rows; normal passes leave it open, and only
        /// SavePendingEntry on the last sync saves or cancels it. It is also passed to
        /// GetUnsentJournalRows.
        /// </summary>
        private string _pendingStatusId = string.Empty;
        /// <summary>
        /// Status ID taken from the sync row that opened the current edit (empty for a brand new
        /// entry), as opposed to _statusId, which comes back from the e-Archive.
        /// </summary>
        private string _currentStatusId = string.Empty;
        /// <summary>
        /// Entry OID of the open edit; empty means the entry has never been saved, and
        /// SaveEntryObject fills it by ref when it saves.
        /// </summary>
        private string _currentEntryOid = string.Empty;
        /// <summary>
        /// Errors collected during a sync pass; reset at the start of each pass, checked for
        /// session error codes afterwards and shown to the user as one message.
        /// </summary>
        private List<EArchiveErrorItem> _errorMessages;

        // Journal row data; set by SetData method and used by Add/Modify/Delete methods
        private int _journalId;
        private int _bid;
        private int _pid;
        private int _kode;
        /// <summary>
        /// Nullable: GtalsaNixRowData sets it to null when the CodeX column is DBNull, while the
        /// caries and code 12400 handlers read its Value directly.
        /// </summary>
        private int? _codeX;
        private int _codeY;
        private DateTime _date;
        /// <summary>
        /// When it has a value it is used instead of _date as the treatment time sent to the
        /// e-Archive.
        /// </summary>
        private DateTime? _treatmentDate;
        private string _journalText;
        private int _surface;
        /// <summary>
        /// Holds the KELA code returned by GetKelaCodeFromInternalCode, not the raw internal code,
        /// so every later code test and switch sees the translated value.
        /// </summary>
        private string _internalCode;
        private int _toothNo;
        /// <summary>
        /// The two original fields are read from the sync-table row's ToothNo and Surface columns
        /// in SyncEArchive_Journal_MainTask; modify and delete handlers use them to undo the state
        /// written the last time the row was sent.
        /// </summary>
        private int _originalToothNo;
        private int _originalSurface;
        /// <summary>
        /// Single-letter row type; AddNewJournalRow and ModifyExistingJournalRowInEArchive act only
        /// on "U", "D" and "T".
        /// </summary>
        private string _status;
        private string _icd10Code;
        private string _materialText;
        /// <summary>
        /// Teeth covered by the treatment; GetDentalTreatment2 reads its Count, so
        /// SetAdditionalData must run before any treatment is built.
        /// </summary>
        private List<int> _toothNoList;
        private Guid _treatmentGuid;
        /// <summary>
        /// Cast to short and stored in the sync table; SetAdditionalData sets it to -1 for rows
        /// that are not part of a treatment plan.
        /// </summary>
        private TreatmentPlanStatus _treatmentPlanStatus;

        private EArchiveFunctions()
        {
            _dataController = new EPrescriptionFiController();
            _eraController = FinnishEPrescriptionController.Instance();
            // The interval argument 600 and the elapsed handler are handed to EArchiveSyncTimer;
            // the handler runs the periodic interim sync.
            _syncTimer = new EArchiveSyncTimer(600, BackgroundTask_PeriodicSyncOfEArchive);
        }

        public static EArchiveFunctions Instance()
        {
            // Lazy creation on first use; later calls return the same object, so all fields and
            // the timer are shared by every caller.
            if (_instance == null)
            {
                _instance = new EArchiveFunctions();
            }
            return _instance;
        }

        public EArchiveSyncTimer Timer
        {
            get { return _syncTimer; }
        }

        public bool IsSyncronizing
        {
            // Delegates to the e-Archive controller's flag, so a sync started elsewhere through
            // the same controller also blocks passes started here.
            get { return _eraController.IsSyncronizing; }
            set { _eraController.IsSyncronizing = value; }
        }

        /// <summary>
        /// Sets data shared by diagnoses and treatments
        /// </summary>
        public void SetData(int journalId, int bid, int pid, int kode, int codeX, int codeY, DateTime date, DateTime treatmentDate,
            string journalText, int surface, string internalCode, int toothNo, string status, string icd10Code, string materialText)
        {
            _journalId = journalId;
            _bid = bid;
            _pid = pid;
            _kode = kode;
            _codeX = codeX;
            _codeY = codeY;
            _date = date;
            _treatmentDate = treatmentDate;
            _journalText = journalText;
            _surface = surface;
            // The internal code is translated at once; for example the SPC10 or EBB10 cases in
            // AddTreatmentDetails match the translated code, not the raw one.
            _internalCode = GetKelaCodeFromInternalCode(internalCode);
            _toothNo = toothNo;
            _status = status;
            _icd10Code = icd10Code;
            _materialText = materialText;
        }

        /// <summary>
        /// Additional data needed for handling normal treatment:
        /// - list of tooth numbers if the treatment spans across multiple teeth
        /// - treatmentGuid (needed for treatments spanning across multiple teeth)
        /// </summary>
        public void SetAdditionalData(List<int> toothNoList, Guid treatmentGuid = new Guid())
        {
            // With no list, the treatment covers only _toothNo, so SetData (or GtalsaNixRowData)
            // must have set the tooth first; the guid is cleared so the row is not grouped with
            // any other.
            if (toothNoList == null)
            {
                _toothNoList = new List<int>();
                _toothNoList.Add(_toothNo);
                _treatmentGuid = Guid.Empty;
            }
            else
            {
                _toothNoList = toothNoList;
                _treatmentGuid = treatmentGuid;
            }
            // Resets the plan status to -1 on every call, so a plan status from an earlier row
            // does not leak into a normal treatment; SetAdditionalDataTreatmentPlan must therefore
            // be called after this method, not before.
            _treatmentPlanStatus = (TreatmentPlanStatus)(-1);
        }

        public void SetAdditionalDataTreatmentPlan(TreatmentPlanStatus treatmentPlanStatus, Guid treatmentGuid = new Guid())
        {
            // new Guid() equals Guid.Empty, so the default argument keeps whatever guid
            // SetAdditionalData stored.
            if (treatmentGuid != new Guid())
            {
                _treatmentGuid = treatmentGuid;
            }
            _treatmentPlanStatus = treatmentPlanStatus;
        }

        private void ResetErrorMessages()
        {
            _errorMessages = new List<EArchiveErrorItem>();
        }

        public bool AddNewJournalRowToSyncTable()
        {
            // Queues the row without contacting the e-Archive; it carries no status ID, so the
            // next sync pass treats it as not yet inserted and sends it through AddNewJournalRow.
            if (FinnishEPrescriptionController.EArchiveIsActive)
            {
                _dataController.AddJournalRowToSyncTable(_journalId, _pid, _kode, _toothNo
                    , _surface, _treatmentGuid, (short)_treatmentPlanStatus);
                return true;
            }
            return false;
        }

        public bool AddNewJournalRow(bool rowIsInSyncTable = false)
        {
            // Result is false when the row type is not handled, when the e-Archive cannot be used
            // or when the send fails; only the last two cases fall through to the queueing step at
            // the end.
            bool success = false;
            // Filled by ref by the chosen handler with the OID of the created content section or
            // treatment; stays empty for handlers that only change a tooth's dental status.
            string specificOid = string.Empty;

            /*
             * Handle only journal rows of type Diagnosis, Previous treatment or Treatment.
             * Note that a specific row may be handled as a dental content, if the KELA code is not found (for some reason).
             */
            if (_eraController.IsEArchiveOperationsPossible())
            {

                // "U" rows split by code range: 24000–29999 are treated as treatments and
                // 20000–21999 as previous treatments; every early return in this block also skips
                // the fallback queueing below, so such rows never reach the sync table.
                if (_status == "U")
                {
                    if ((_kode >= 24000) && (_kode < 30000))
                    {
                        // Codes 25200 and 24600 are excluded from the treatment range and are not
                        // sent or queued.
                        if (_kode == 25200 || _kode == 24600)
                        {
                            return false;
                        }
                        if (!string.IsNullOrWhiteSpace(_internalCode))
                        {
                            // Technician and laboratory codes are tested before the KELA check, so
                            // such a code is sent as a status text section even when it would also
                            // pass IsKelaCode.
                            if (IsTechnicianCode(_internalCode) ||
                                IsLaboratoryCode(_internalCode))
                            {
                                success = AddAdditionalInformationForToothAsDentalContent(ref specificOid, TitleCodes.Status);
                            }
                            else if (IsKelaCode(_internalCode))
                            {
                                success = AddTreatment(ref specificOid);
                            }
                            else
                            {
                                // A code that is neither technician, laboratory nor KELA is still
                                // sent, as a text section holding the code, the trimmed journal
                                // text and the tooth number.
                                success = AddInformationTextAsDentalContent(ref specificOid, TitleCodes.Status, GetUserDefinedCodeText());
                            }
                        }
                        else
                        {
                            return false;   // no searchable KELA code -> treatment is not delivered to e-Archive
                        }
                    }
                    else if ((_kode >= 20000) && (_kode < 22000))
                    {
                        // Code 21000 is excluded from the previous-treatment range and is not sent
                        // or queued.
                        if (_kode == 21000)
                        {
                            return false;
                        }
                        success = AddPreviousTreatment(ref specificOid);
                    }
                    else
                    {
                        return false;
                    }
                }
                else if ((_status == "D") && (_kode >= 10000 && _kode < 13000) || (_status == "T" && _kode == 12101))
                {
                    success = AddDiagnosis(ref specificOid);
                }
                else
                {
                    return false;     // do nothing - these types can not be handled in e-Archive
                }

                // After a successful send the sync table records the status ID, service event OID
                // and specific OID, which later modify and delete calls look up through
                // HasJournalRowInEArchive.
                if (success)
                {
                    if (rowIsInSyncTable)
                    {
                        // During a sync pass the row already exists in the sync table, so only its
                        // e-Archive IDs are written.
                        _dataController.UpdateJournalRowInSyncTable(_journalId, _statusId, _serviceEventOid, specificOid);
                    }
                    else
                    {
                        _dataController.AddJournalRowToSyncTable(_journalId, _pid, _kode, _toothNo,
                            _surface, _treatmentGuid, _statusId, _serviceEventOid, specificOid);
                    }
                }
            }
            // NB. If success is false due to e-Archive connection or record errors, handling is always continued
            // in the caller method at syncronization of e-Archive. 
            if (!rowIsInSyncTable && !success)
            {
                // The row is queued without IDs for a later sync pass, but only when the e-Archive
                // is active; this also happens when IsEArchiveOperationsPossible returned false
                // and nothing was attempted.
                if (FinnishEPrescriptionController.EArchiveIsActive)
                {
                    _dataController.AddJournalRowToSyncTable(_journalId, _pid, _kode, _toothNo
                        , _surface, _treatmentGuid, (short)_treatmentPlanStatus);
                }
            }

            return success;
        }

        public bool AddNewRelatedJournalRowToSyncTable(Guid treatmentGuid, bool isTreatmentPlan = false)
        {
            // Only _treatmentGuid is set here; tooth, code and surface come from the last SetData,
            // so SetData must be called first for the new row.
            _treatmentGuid = treatmentGuid;
            DataSet ds = _dataController.GetEArchiveRowsFor(treatmentGuid, isTreatmentPlan);
            // Returns false, queueing nothing, when no sync row exists yet for this treatment
            // guid.
            if (ds.Tables[0].Rows.Count == 0)
            {
                return false;
            }

            DataRow dr = ds.Tables[0].Rows[0];
            string statusId = OpusConvertDBNull.NullToString(dr["Status_ID"]);
            string serviceEventOid = OpusConvertDBNull.NullToString(dr["ServiceEvent_OID"]);
            string specificOid = OpusConvertDBNull.NullToString(dr["Specific_OID"]);
            // When the first related row has already been sent, the new row inherits its status
            // ID, service event OID and specific OID, so it joins that treatment without a send of
            // its own; otherwise it is queued plain like the others.
            if (!string.IsNullOrWhiteSpace(statusId))
            {
                _dataController.AddJournalRowToSyncTable(_journalId, _pid, _kode, _toothNo,
                    _surface, _treatmentGuid, statusId, serviceEventOid, specificOid);
            }
            else
            {
                _dataController.AddJournalRowToSyncTable(_journalId, _pid, _kode, _toothNo
                    , _surface, _treatmentGuid, (short)_treatmentPlanStatus);
            }
            return true;
        }

		private bool AddTreatment(ref string specificOid)
        {
            // Fillings on root surface
            if (IsFillingCode(_internalCode) && IsRootSurface(_surface))
            {
                return AddInformationTextAsDentalContent(ref specificOid, TitleCodes.Status, GetRootSurfaceFillingText());
            }
            else if (IsExpiredCode(_internalCode)) // Handle expired codes as user defined codes 
            {
                return AddInformationTextAsDentalContent(ref specificOid, TitleCodes.Status, GetExpiredCodeText());
            }

            SCTreatment2B treatment = null;
            DentalTreatmentDetails treatmentDetails = null;
            // Builds the treatment and optional details from the current fields and _toothNoList;
            // treatmentDetails stays null when AddTreatmentDetails finds nothing to report.
            GetDentalTreatment2(ref treatment, ref treatmentDetails);
            StructuredContentContainer sctreatment = null;
            bool success = _eraController.AddDentalTreatmentToEArchive(_statusId, treatment, treatmentDetails, ref specificOid, ref sctreatment);
            if (!success)
            {
                AddErrorMessage(OperationType.Insert);
                return success;
            }

            // Appending the returned container to the cached treatments is what makes the next
            // treatment in the same entry secondary (EntryHasPrimaryTreatment counts them) and
            // lets GetTreatment find this one by OID later.
            _editResponse.SuccessResult.EditDentalStatus.Treatments.Add(sctreatment);

            return success;
        }

        private string GetUserDefinedCodeText()
        {
            // Example: code "ABC10", journal text "  note " and tooth 16 give "ABC10 note"
            // followed by the tooth suffix ending in "16"; with tooth 0 the suffix is left out.
            // The Trim call needs _journalText to be non-null.
            string text = _internalCode + " " + _journalText.Trim();
            if (_toothNo > 0)
            {
                text += ". Hammas: " + _toothNo.ToString();
            }
            return text;
        }

        private string GetExpiredCodeText()
        {
            // Builds the fixed prefix, the code and trimmed text, then the tooth when positive and
            // the surface names when _surface is positive; for example surface 36 (4 + 32) yields
            // the distal name followed by the mesial name, joined with ", ".
            string text = "Toimenpide jossa poistunut koodi: " + _internalCode + " " + _journalText.Trim() + ". ";
            if (_toothNo > 0)
            {
                text += "Hammas: " + _toothNo.ToString() + ", ";
            }
            if (_surface > 0)
            {
                List<string> surfaceStrings = GetToothSurfaceStrings(_surface);
                string surface = String.Join(", ", surfaceStrings);
                text += "Pinta: " + surface;
            }
            return text;
        }

        private string GetRootSurfaceCariesText()
        {
            // Same text layout as the filling variant, with a different fixed title.
            return GetRootSurfaceText("Juurenpintakaries");
        }

        private string GetRootSurfaceFillingText()
        {
            return GetRootSurfaceText("Juurenpintatäyte");
        }

        private string GetRootSurfaceText(string title)
        {
            // The title is followed by the trimmed journal text; the tooth part is added only for
            // a positive tooth, and the surface part only for a positive surface.
            string text = title + ": " + _journalText.Trim() + ". ";
            if (_toothNo > 0)
            {
                text += "Hammas: " + _toothNo.ToString() + ", ";
            }
            if (_surface > 0)
            {
                // Root surface names depend on the jaw the tooth number falls in, see
                // GetRootSurfaces; for a tooth outside both ranges the list is empty and the
                // surface label ends the text.
                List<string> rootSurfaces = GetRootSurfaces(_toothNo, _surface);
                string surface = String.Join(", ", rootSurfaces);
                text += "Pinta: " + surface;
            }
            return text;
        }

        private bool AddDiagnosis(ref string specificOid)
        {
            // Diagnoses bound to a tooth go through the tooth switch; only diagnoses without a
            // tooth become a diagnosis section here.
            if (_toothNo > 0)
            {
                return AddDiagnosisForTooth(ref specificOid);
            }

            StructuredContentContainer diagnosis = null;
            // An ICD-10 code that is empty or shorter than five characters is sent as plain
            // journal text; five or more characters produce a coded diagnosis, for example a
            // five-character code gets a dot after its third character in GetDiagnosis.
            if ((string.IsNullOrWhiteSpace(_icd10Code)) ||
                (_icd10Code.Length < 5))
            {
                diagnosis = GetTextDiagnosis();
            }
            else
            {
                // GetDiagnosis looks at the cached sections to decide primary or secondary, so the
                // order in which diagnoses are added decides which one becomes primary.
                diagnosis = GetDiagnosis();
            }

            EntrySectionTitle sectionTitle = new EntrySectionTitle(TitleCodes.Diagnosis);
            HealthcareProcessPhase phase = HealthcareProcessPhase.Preparation;
            StructuredContentContainer sccontainer = null;
            bool success = _eraController.AddDentalContentToEArchive(_statusId, diagnosis, phase, sectionTitle, ref specificOid, ref sccontainer);
            if (!success)
            {
                AddErrorMessage(OperationType.Insert);
                return success;
            }

            // The container returned by the e-Archive is turned into a section and appended to the
            // cached content sections, so EntryHasPrimaryDiagnosis, GetDentalContent and later
            // deletes can see it within the same entry.
            EntryContentSection section = sccontainer.ToEntryContentSection(phase, sectionTitle);
            _editResponse.SuccessResult.EditDentalStatus.ContentSections.Add(section);

            return success;
        }

        private bool AddDiagnosisForTooth(ref string specificOid)
        {
            // Routes by code: tooth presence, missing tooth, caries, fracture and defect findings,
            // the supernumerary flag, or a text section; codes not listed return true with nothing
            // sent, so the row counts as handled. The same code lists appear in
            // ModifyDiagnosisForTooth and DeleteDiagnosisForTooth and must be changed together.
            switch (_kode)
            {
                case 10100:
                case 10200:
                    // Both codes call the same setter; SetStatusForToothPrimaryOrPermanentTooth
                    // shifts the tooth number itself for code 10200.
                    return SetStatusForToothPrimaryOrPermanentTooth(_toothNo, true, OperationType.Insert);
                case 10300:
                    return SetStatusForToothSetMissing(_toothNo, true, OperationType.Insert);
                case 10000:
                    return AddDiagnosisForToothSetCaries(ref specificOid);
                case 11002:
                    return SetDiagnosisForToothSetFracture(OperationType.Insert);
                case 11003:
                case 11004:
                case 11005:
                case 11006:
                    return SetDiagnosisForToothSetDefect(OperationType.Insert);
                case 10700:
                    return SetDiagnosisForToothSetSuperfluousTooth(_toothNo, "1", OperationType.Insert);
                case 10400:
                case 10500:
                case 10600:
                case 11000:
                case 11001:
                case 12000:
                case 12100:
                case 12101:
                case 12200:
                case 12300:
                case 12401:
                case 12402:
                case 12403:
                case 12500:
                case 12600:
                    return AddAdditionalInformationForToothAsDentalContent(ref specificOid, TitleCodes.Diagnosis);
                case 12400:
                    // Code 12400 is sent only when CodeX is 4; reading _codeX.Value needs the row
                    // to carry a CodeX value. Other CodeX values return true without sending
                    // anything.
                    if (_codeX.Value == 4)
                    {
                        return AddAdditionalInformationForToothAsDentalContent(ref specificOid, TitleCodes.Diagnosis);
                    }
                    return true;
                default:
                    return true;
            }
        }

        private bool ModifyDiagnosisForTooth(ref string specificOid)
        {
            // Mirrors the add switch with modify handlers; the caries branch receives the stored
            // specific OID because root-surface caries is kept as a text section addressed by that
            // OID.
            switch (_kode)
            {
                case 10100:
                case 10200:
                    return ModifyStatusForToothPrimaryOrPermanentTooth();
                case 10300:
                    return ModifyStatusForToothSetMissing();
                case 10000:
                    return ModifyDiagnosisForToothSetCaries(specificOid);
                case 11002:
                    return ModifyDiagnosisForToothSetFracture();
                case 11003:
                case 11004:
                case 11005:
                case 11006:
                    return ModifyDiagnosisForToothSetDefect();
                case 10700:
                    return ModifyDiagnosisForToothSetSuperfluousTooth();
                case 10400:
                case 10500:
                case 10600:
                case 11000:
                case 11001:
                case 12000:
                case 12100:
                case 12101:
                case 12200:
                case 12300:
                case 12401:
                case 12402:
                case 12403:
                case 12500:
                case 12600:
                    return ModifyAdditionalInformationForToothAsDentalContent(specificOid, TitleCodes.Diagnosis);
                case 12400:
                    if (_codeX.Value == 4)
                    {
                        return ModifyAdditionalInformationForToothAsDentalContent(specificOid, TitleCodes.Diagnosis);
                    }
                    return true;
                default:
                    return true;
            }
        }

        private bool ModifyDiagnosisForToothSetDefect()
        {
            // The removal from the original tooth is saved on its own only when the tooth number
            // changed; when it stays the same, the removal only changes the cached status and the
            // following Set call saves old removal and new finding together in one request.
            bool save = (_originalToothNo != _toothNo);
            bool success = DeleteDiagnosisForToothSetDefect(_originalToothNo, OperationType.Update, save);
            if (success)
            {
                success = SetDiagnosisForToothSetDefect(OperationType.Update);
            }
            return success;
        }

        private bool DeleteDiagnosisForToothSetDefect(int toothNo, OperationType operationType, bool save)
        {
            // GetDentalStatus returns the live cached object, so the removal below changes the
            // open entry directly even when nothing is saved here.
            SCDentalStatus2 dentalStatus = GetDentalStatus(_editResponse, toothNo);
            // The defect code looked up is the one for the current row's code, not a stored
            // original code.
            string code = GetDefectCode(this._kode);
            // Iterates over a copy so that Remove can run inside the loop; only the first finding
            // with the same code and exactly the same face set is removed.
            foreach (SCToothObservationAndFinding finding in dentalStatus.ToothObservationAndFindings.ToArray())
            {
                if (finding.Observation.Code == code)
                {
                    // It is assumed here that a diagnosis exists for all defects on specific surfaces and has been recorded
                    // with full surface combinations. So no need to look for individual surfaces from the findings.
                    List<ToothSurface> surfaces = GetToothSurfaces(_originalSurface);
                    if (IsEqualSurfaces(surfaces, finding.ToothFaces))
                    {
                        dentalStatus.ToothObservationAndFindings.Remove(finding);
                        break;
                    }
                }
            }

            // Without save the result is true and the change waits in the cached entry for a later
            // SetToothStatusInEArchive on the same tooth.
            bool success = true;
            if (save)
            {
                success = _eraController.SetToothStatusInEArchive(_statusId, dentalStatus);
                if (!success)
                {
                    AddErrorMessage(operationType);
                }
            }

            return success;
        }

        private bool SetDiagnosisForToothSetDefect(OperationType operationType)
        {
            SCDentalStatus2 dentalStatus = GetDentalStatus(_editResponse, _toothNo);
            // Any stored value other than prosthesis, including an empty one or missing, is
            // replaced with tooth, so a defect always marks the tooth as present unless it holds a
            // prosthesis.
            if (string.IsNullOrWhiteSpace(dentalStatus.ToothPartOrMissingPart) ||
                (dentalStatus.ToothPartOrMissingPart != ToothPart.Prosthesis.ToString().ToLower()))
            {
                dentalStatus.ToothPartOrMissingPart = ToothPart.Tooth.ToString().ToLower();
            }

            // Faces come from the current _surface bitmask; for example surface 40 (8 + 32) gives
            // occlusal and mesial faces.
            List<SCToothFace> toothFaces = GetToothFacesFromToothSurfaces(GetToothSurfaces());
            string name = _journalText;
            string code = GetDefectCode(this._kode);
            SCToothObservationAndFinding finding = new SCToothObservationAndFinding()
            {
                Observation = new SCNamedCode(CodedSystemType.tooth_observation_and_finding, code) { Name = name },
                ToothFaces = toothFaces
            };

            dentalStatus.ToothObservationAndFindings.Add(finding);

            // The whole tooth status, including any other findings already cached for this tooth,
            // is sent in one request.
            bool success = _eraController.SetToothStatusInEArchive(_statusId, dentalStatus);
            if (!success)
            {
                AddErrorMessage(operationType);
            }
            return success;
        }

        private static List<SCToothFace> GetToothFacesFromToothSurfaces(IEnumerable<ToothSurface> surfaces)
        {
            // One face object per surface, in the order GetToothSurfaces returns them.
            List<SCToothFace> toothFaces = new List<SCToothFace>();
            foreach (ToothSurface surface in surfaces)
            {
                toothFaces.Add(new SCToothFace(surface));
            }
            return toothFaces;
        }

        private string GetDefectCode(int kode)
        {
            // Only the four defect codes have a finding code here; any other code gives an empty
            // string, which matches no stored finding.
            switch (kode)
            {
                case 11003:
                    return "6";
                case 11004:
                    return "3";
                case 11005:
                    return "1";
                case 11006:
                    return "2";
                default:
                    return "";
            }
        }

        private bool ModifyDiagnosisForToothSetSuperfluousTooth()
        {
            // The supernumerary flag is per tooth, so an unchanged tooth number leaves nothing to
            // change in the status.
            if (_toothNo == _originalToothNo)
            {
                // No need to handle the supernumerary tooth here, because the status does not change, the diagnosis text is updated later elsewhere.
                return true;
            }

            // Clears the flag ("0") on the old tooth and then sets it ("1") on the new one; each
            // call sends its own request, and the second runs only when the first succeeded.
            bool success = SetDiagnosisForToothSetSuperfluousTooth(_originalToothNo, "0", OperationType.Update);
            if (success)
            {
                success = SetDiagnosisForToothSetSuperfluousTooth(_toothNo, "1", OperationType.Update);
            }
            return success;
        }

        private bool SetDiagnosisForToothSetSuperfluousTooth(int toothNo, string supernumeraryStatus, OperationType operationType)
        {
            SCDentalStatus2 dentalStatus = GetDentalStatus(_editResponse, toothNo);
            if (string.IsNullOrWhiteSpace(dentalStatus.ToothPartOrMissingPart) ||
                (dentalStatus.ToothPartOrMissingPart != ToothPart.Prosthesis.ToString().ToLower()))
            {
                dentalStatus.ToothPartOrMissingPart = ToothPart.Tooth.ToString().ToLower();
            }

            // Creates an empty face list when none exists, so the status sent never holds a null
            // list of face findings.
            if (dentalStatus.ToothFaceFindings == null)
            {
                dentalStatus.ToothFaceFindings = new List<Rallavik.EPrescription.Finnish.Commands.Dental.SCToothFaceFinding>();
            }

            dentalStatus.SupernumeraryTooth = supernumeraryStatus;

            bool success = _eraController.SetToothStatusInEArchive(_statusId, dentalStatus);
            if (!success)
            {
                AddErrorMessage(operationType);
            }
            return success;
        }

        private bool AddAdditionalInformationForToothAsDentalContent(ref string specificOid, TitleCodes titleCode)
        {
            // Text comes from GetAdditionalInformationText, i.e. tooth, ICD-10 code and journal
            // text.
            return AddInformationTextAsDentalContent(ref specificOid, titleCode, GetAdditionalInformationText());
        }

        private bool AddInformationTextAsDentalContent(ref string specificOid, TitleCodes titleCode, string text)
        {
            SCTextContent diagnosisInfo = new SCTextContent();
            diagnosisInfo.SimpleText = text;

            StructuredContentContainer diagnosis = new StructuredContentContainer();
            // Wraps the text in a container of type "text"; every section added here uses the
            // Preparation phase and the section title passed in.
            diagnosis.Type = StructuredContentType.Text.ToString().ToLower();
            diagnosis.Text = diagnosisInfo;

            EntrySectionTitle sectionTitle = new EntrySectionTitle(titleCode);
            HealthcareProcessPhase phase = HealthcareProcessPhase.Preparation;
            StructuredContentContainer sccontainer = null;
            bool success = _eraController.AddDentalContentToEArchive(_statusId, diagnosis, phase, sectionTitle, ref specificOid, ref sccontainer);
            if (!success)
            {
                AddErrorMessage(OperationType.Insert);
                return success;
            }
            // On success the new section is cached, so a later modify or delete in the same entry
            // can find it by its OID through GetDentalContent.
            EntryContentSection section = sccontainer.ToEntryContentSection(phase, sectionTitle);
            _editResponse.SuccessResult.EditDentalStatus.ContentSections.Add(section);

            return success;
        }

        private bool ModifyAdditionalInformationForToothAsDentalContent(string specificOid, TitleCodes titleCode)
        {
            // Same text as when the section was added, rebuilt from the current field values.
            return ModifyInformationTextAsDentalContent(specificOid, titleCode, GetAdditionalInformationText());
        }

        private bool ModifyInformationTextAsDentalContent(string specificOid, TitleCodes titleCode, string text)
        {
            SCTextContent diagnosisInfo = new SCTextContent();
            diagnosisInfo.SimpleText = text;

            // Looks up the section in the cached entry by the OID stored in the sync table; the
            // section must be present in the entry opened by HandleEntryObject.
            EntrySectionContent sectionContent = GetDentalContent(specificOid);
            sectionContent.Text = diagnosisInfo;
            // Only the text of the existing section is replaced; its OID, type and position in the
            // entry stay as they were.
            bool success = _eraController.EditDentalContentInEArchive(_statusId, sectionContent);
            if (!success)
            {
                AddErrorMessage(OperationType.Update);
            }
            return success;
        }

        private string GetAdditionalInformationText()
        {
            // Example: tooth 36, ICD-10 code "K02" and text "note" give the prefix followed by
            // "36: K02 note"; for laboratory codes the prefix is dropped, tooth 0 leaves out the
            // tooth part and an empty code leaves out the code part.
            string text = "Lisätiedot hampaalle ";
            if (IsLaboratoryCode(_internalCode))
            {
                text = string.Empty;
            }
            if (_toothNo != 0)
            {
                text += _toothNo.ToString() + ": ";
            }
            if (!string.IsNullOrWhiteSpace(_icd10Code))
            {
                text += _icd10Code + " ";
            }
            text += _journalText;
            return text;
        }

        private bool ModifyDiagnosisForToothSetFracture()
        {
            // Same two-step pattern as defects: remove the fracture finding from the original
            // tooth, saving that only when the tooth number changed, then add the new finding and
            // save.
            bool save = (_originalToothNo != _toothNo);
            bool success = DeleteDiagnosisForToothSetFracture(_originalToothNo, OperationType.Update, save);
            if (success)
            {
                success = SetDiagnosisForToothSetFracture(OperationType.Update);
            }
            return success;
        }

        private bool DeleteDiagnosisForToothSetFracture(int toothNo, OperationType operationType, bool save)
        {
            SCDentalStatus2 dentalStatus = GetDentalStatus(_editResponse, toothNo);
            foreach (SCToothObservationAndFinding finding in dentalStatus.ToothObservationAndFindings.ToArray())
            {
                // Fractures use the fixed finding code "11", so only the face set distinguishes
                // two fractures on the same tooth; the first one with an equal face set is
                // removed.
                if (finding.Observation.Code == "11")
                {
                    // It is assumed here that a diagnosis exists for all fractures on specific surfaces and has been recorded
                    // with full surface combinations. So no need to look for individual surfaces from the findings.
                    List<ToothSurface> surfaces = GetToothSurfaces(_originalSurface);
                    if (IsEqualSurfaces(surfaces, finding.ToothFaces))
                    {
                        dentalStatus.ToothObservationAndFindings.Remove(finding);
                        break;
                    }
                }
            }

            bool success = true;
            if (save)
            {
                success = _eraController.SetToothStatusInEArchive(_statusId, dentalStatus);
                if (!success)
                {
                    AddErrorMessage(operationType);
                }
            }

            return success;
        }

        private bool IsEqualSurfaces(List<ToothSurface> surfaces, List<SCToothFace> toothFaces)
        {
            // Compares as sets: the counts must match and every surface must have a face whose
            // Surface equals the lower-cased enum name, for example "distal" for
            // ToothSurface.Distal; order does not matter.
            if (surfaces.Count != toothFaces.Count)
            {
                return false;
            }
            foreach (ToothSurface surface in surfaces)
            {
                if (!toothFaces.Any(face => face.Surface == surface.ToString().ToLower()))
                {
                    return false;
                }
            }
            return true;
        }

        private bool SetDiagnosisForToothSetFracture(OperationType operationType)
        {
            SCDentalStatus2 dentalStatus = GetDentalStatus(_editResponse, _toothNo);
            if (string.IsNullOrWhiteSpace(dentalStatus.ToothPartOrMissingPart) ||
                (dentalStatus.ToothPartOrMissingPart != ToothPart.Prosthesis.ToString().ToLower()))
            {
                dentalStatus.ToothPartOrMissingPart = ToothPart.Tooth.ToString().ToLower();
            }

            List<SCToothFace> toothFaces = GetToothFacesFromToothSurfaces(GetToothSurfaces());
            SCToothObservationAndFinding finding = new SCToothObservationAndFinding()
            {
                Observation = new SCNamedCode(CodedSystemType.tooth_observation_and_finding, "11") { Name = "Fracto" },
                ToothFaces = toothFaces
            };

            dentalStatus.ToothObservationAndFindings.Add(finding);

            bool success = _eraController.SetToothStatusInEArchive(_statusId, dentalStatus);
            if (!success)
            {
                AddErrorMessage(operationType);
            }
            return success;
        }

        private bool ModifyDiagnosisForToothSetCaries(string specificOid)
        {
            // Any bit above the lowest ten makes the surface a root surface: surface 1024 gives
            // 1024 & 1023 = 0, which differs from 1024, so the text branch runs; surface 40 gives
            // 40 & 1023 = 40 and goes on to the face-based caries status.
            if ((_surface & 0x3FF) != _surface) // 0x3FF = 1023
            {
                // root surface
                return ModifyInformationTextAsDentalContent(specificOid, TitleCodes.Status, GetRootSurfaceCariesText());
            }

            // Crown caries are moved by clearing them on the original tooth and surface and then
            // writing them on the new ones; the clear is saved separately only when the tooth
            // number changed.
            bool save = (_originalToothNo != _toothNo);
            bool success = DeleteDiagnosisForToothSetCaries(specificOid, _originalToothNo, _originalSurface, save, OperationType.Update);
            if (success)
            {
                success = AddDiagnosisForToothSetCaries(ref specificOid, OperationType.Update);
            }
            return success;
        }

        private bool DeleteDiagnosisForToothSetCaries(string specificOid, int toothNo, int surface, bool save, OperationType operationType)
        {
            // The root test reads the current row's _surface field, not the surface parameter; for
            // a root surface the whole text section is deleted by OID.
            if ((_surface & 0x3FF) != _surface) // 0x3FF = 1023
            {
                // root surface
                return DoDeleteDentalContent(specificOid);
            }

            SCDentalStatus2 dentalStatus = GetDentalStatus(_editResponse, toothNo);
            List<ToothSurface> surfaces = GetToothSurfaces(surface);

            foreach (ToothSurface surfaceEnum in surfaces)
            {
                // GetToothFaceFinding creates a face when none exists for the surface, so the
                // status must already hold a face list; a face left with no added materials is
                // then removed entirely.
                SCToothFaceFinding finding = GetToothFaceFinding(dentalStatus.ToothFaceFindings, surfaceEnum);
                // Resetting the caries fields keeps faces that still carry fillings or other
                // materials while dropping the caries data from them.
                finding.Caries = "0";
                finding.SecondaryCaries = "0";
                finding.CariesProgression = "";
                finding.CariesActivity = "";
                finding.CariesAdditionalInformation = "";
                if ((finding.ToothAddedMaterials == null) ||
                    (finding.ToothAddedMaterials.Count == 0))
                {
                    dentalStatus.ToothFaceFindings.Remove(finding);
                }
            }

            bool success = true;
            if (save)
            {
                success = _eraController.SetToothStatusInEArchive(_statusId, dentalStatus);
                if (!success)
                {
                    AddErrorMessage(operationType);
                }
            }
            return success;
        }

        private bool AddDiagnosisForToothSetCaries(ref string specificOid, OperationType operationType = OperationType.Insert)
        {
            // Root-surface caries are sent as a status text section, the same path
            // AddNewJournalRow uses for caries on a tooth root.
            if ((_surface & 0x3FF) != _surface) // 0x3FF = 1023
            {
                // root surface
                return AddInformationTextAsDentalContent(ref specificOid, TitleCodes.Status, GetRootSurfaceCariesText());
            }

            SCDentalStatus2 dentalStatus = GetDentalStatus(_editResponse, _toothNo);
            if (string.IsNullOrWhiteSpace(dentalStatus.ToothPartOrMissingPart) ||
                (dentalStatus.ToothPartOrMissingPart != ToothPart.Prosthesis.ToString().ToLower()))
            {
                dentalStatus.ToothPartOrMissingPart = ToothPart.Tooth.ToString().ToLower();
            }

            if (dentalStatus.ToothFaceFindings == null)
            {
                dentalStatus.ToothFaceFindings = new List<Rallavik.EPrescription.Finnish.Commands.Dental.SCToothFaceFinding>();
            }

            // Defaults are set only where empty, so an existing supernumerary value, set by a code
            // 10700 diagnosis, is kept.
            if (dentalStatus.SupernumeraryTooth == null)
            {
                dentalStatus.SupernumeraryTooth = "0";
            }

            // A carious tooth is always marked as erupted with the early mixed dentition stage,
            // overwriting any earlier values on this tooth.
            dentalStatus.EruptedThroughAlveole = "1";
            dentalStatus.DevelopmentStage = ToothDevelopmentStage.EarlyMixedDentition.ToString().ToLower();
            List<ToothSurface> surfaces = GetToothSurfaces();

            foreach (ToothSurface surface in surfaces)
            {
                // Each face from the surface bitmask gets its own finding; one existing finding
                // per surface is reused, so sending the same caries twice does not duplicate
                // faces.
                SCToothFaceFinding finding = GetToothFaceFinding(dentalStatus.ToothFaceFindings, surface);
                finding.Caries = "1";
                finding.GingivalInterface = "0";
                // CodeX selects the progression depth and the secondary caries flag; a CodeX value
                // not listed leaves those two fields as the face already had them. _codeX must
                // have a value.
                switch ((CariesCodeX)_codeX.Value)
                {
                    case CariesCodeX.CariesSuspect:
                        finding.CariesProgression = ToothTissue.Enamel.ToString().ToLower();
                        finding.SecondaryCaries = "0";
                        break;
                    case CariesCodeX.CariesEnamelDentine:
                        finding.CariesProgression = ToothTissue.Enamel.ToString().ToLower();
                        finding.SecondaryCaries = "0";
                        break;
                    case CariesCodeX.CariesEnamelDentineAffected:
                        finding.CariesProgression = ToothTissue.Dentin.ToString().ToLower();
                        finding.SecondaryCaries = "0";
                        break;
                    case CariesCodeX.CariesToMantle:
                        finding.CariesProgression = ToothTissue.DeepDentin.ToString().ToLower();
                        finding.SecondaryCaries = "0";
                        break;
                    case CariesCodeX.CariesToPulp:
                        finding.CariesProgression = ToothTissue.Pulpa.ToString().ToLower();
                        finding.SecondaryCaries = "0";
                        break;
                    case CariesCodeX.CariesSecondary:
                        finding.CariesProgression = ToothTissue.Enamel.ToString().ToLower();
                        finding.SecondaryCaries = "1";
                        break;
                }

                // Activity follows CodeX and CodeY, see GetCariesActivity; the journal text goes
                // to every face's additional information.
                finding.CariesActivity = GetCariesActivity();
                finding.CariesAdditionalInformation = _journalText;
            }

            bool success = _eraController.SetToothStatusInEArchive(_statusId, dentalStatus);
            if (!success)
            {
                AddErrorMessage(operationType);
            }
            return success;
        }

        private string GetCariesActivity()
        {
            // The three deeper caries values are active only when CodeY is 0; secondary caries is
            // always active; every other value, including a null CodeX (nullable comparisons are
            // false), is inactive. Example: CariesToPulp with CodeY 1 gives "inactive".
            if ((_codeX == (int)CariesCodeX.CariesEnamelDentineAffected) ||
                (_codeX == (int)CariesCodeX.CariesToMantle) ||
                (_codeX == (int)CariesCodeX.CariesToPulp))
            {
                if (_codeY == 0)
                {
                    return "active";
                }
            }
            else if (_codeX == (int)CariesCodeX.CariesSecondary)
            {
                return "active";
            }

            return "inactive";
        }

        private bool ModifyStatusForToothSetMissing()
        {
            bool success = true;
            // When the tooth number changed, the old tooth is first marked present again and then
            // the new one marked missing; each step sends its own request.
            if (_originalToothNo != _toothNo)
            {
                success = SetStatusForToothSetMissing(_originalToothNo, false, OperationType.Update);
            }
            if (success)
            {
                success = SetStatusForToothSetMissing(_toothNo, true, OperationType.Update);
            }
            return success;
        }

        private bool SetStatusForToothSetMissing(int toothNo, bool isMissing, OperationType operationType)
        {
            SCDentalStatus2 dentalStatus = GetDentalStatus(_editResponse, toothNo);
            if (isMissing)
            {
                // Missing teeth carry the journal text as additional information; marking a tooth
                // present again clears that text.
                dentalStatus.ToothPartOrMissingPart = ToothPart.Missing.ToString().ToLower();
                dentalStatus.MissingToothAdditionalInformation = this._journalText;
            }
            else
            {
                dentalStatus.ToothPartOrMissingPart = ToothPart.Tooth.ToString().ToLower();
                dentalStatus.MissingToothAdditionalInformation = "";
            }
            bool success = _eraController.SetToothStatusInEArchive(_statusId, dentalStatus);
            if (!success)
            {
                AddErrorMessage(operationType);
            }
            return success;
        }

        private bool ModifyStatusForToothPrimaryOrPermanentTooth()
        {
            bool success = true;
            // Same pattern: the original tooth is set as not erupted only when the number changed,
            // then the current tooth is set as erupted.
            if (_originalToothNo != _toothNo)
            {
                success = SetStatusForToothPrimaryOrPermanentTooth(_originalToothNo, false, OperationType.Update);
            }
            if (success)
            {
                success = SetStatusForToothPrimaryOrPermanentTooth(_toothNo, true, OperationType.Update);
            }
            return success;
        }

        private bool SetStatusForToothPrimaryOrPermanentTooth(int toothNo, bool isErupted, OperationType operationType)
        {
            if (this._kode == 10200)   // permanent tooth
            {
                // Example: tooth 11 with code 10200 is looked up and sent as tooth 51; the shift
                // applies to both the set and the unset call, since both pass through here.
                toothNo += 40; // convert between permanent and primary teeth
            }

            SCDentalStatus2 dentalStatus = GetDentalStatus(_editResponse, toothNo);
            // A prosthesis value is kept; any other value becomes tooth.
            if (string.IsNullOrWhiteSpace(dentalStatus.ToothPartOrMissingPart) ||
                (dentalStatus.ToothPartOrMissingPart != ToothPart.Prosthesis.ToString().ToLower()))
            {
                dentalStatus.ToothPartOrMissingPart = ToothPart.Tooth.ToString().ToLower();
            }

            if (dentalStatus.SupernumeraryTooth == null)
            {
                dentalStatus.SupernumeraryTooth = "0";
            }

            if (isErupted)
            {
                dentalStatus.EruptedThroughAlveole = "1";
                dentalStatus.DevelopmentStage = ToothDevelopmentStage.EarlyMixedDentition.ToString().ToLower();
            }
            else
            {
                // Not erupted also clears the development stage to an empty string.
                dentalStatus.EruptedThroughAlveole = "0";
                dentalStatus.DevelopmentStage = "";
            }

            bool success = _eraController.SetToothStatusInEArchive(_statusId, dentalStatus);
            if (!success)
            {
                AddErrorMessage(operationType);
            }
            return success;
        }

        private StructuredContentContainer GetTextDiagnosis()
        {
            SCTextContent text = new SCTextContent();
            StructuredContentContainer diagnosis = new StructuredContentContainer();

            // The whole journal text, untrimmed, becomes the diagnosis text.
            text.SimpleText = _journalText;

            diagnosis.Type = StructuredContentType.Text.ToString().ToLower();
            diagnosis.Text = text;

            return diagnosis;
        }

        private StructuredContentContainer GetDiagnosis()
        {
            SCDiagnosis2 dg = new SCDiagnosis2();
            StructuredContentContainer diagnosis = new StructuredContentContainer();

            if (_icd10Code.Length > 3)
            {
                // A dot is inserted after the third character, for example "K0210" becomes
                // "K02.10"; the formatted value is written back to _icd10Code, not kept in a local
                // variable.
                _icd10Code = _icd10Code.Substring(0, 3) + "." + _icd10Code.Substring(3);
            }
            dg.Code = new SCNamedCode(CodedSystemType.icd10, _icd10Code);
            dg.Permanence = Permanence.permanent.ToString();
            // The start time is always today's date, not the journal or treatment date.
            dg.StartTime = DateTime.Now.ToString("yyyy-MM-dd");
            dg.Name = _journalText;
            // The first coded diagnosis in an entry becomes primary and every later one secondary;
            // text diagnoses never count, because only sections of type "diagnosis" are checked.
            if (EntryHasPrimaryDiagnosis())
            {
                dg.Primarity = DiagnosisPrimarity.Secondary.ToString().ToLower();
            }
            else
            {
                dg.Primarity = DiagnosisPrimarity.Primary.ToString().ToLower();
            }
            diagnosis.Type = StructuredContentType.Diagnosis.ToString().ToLower();
            diagnosis.Diagnosis2 = dg;
            
            return diagnosis;
        }

        private bool EntryHasPrimaryDiagnosis()
        {
            // Scans the cached content sections of the open entry, including sections added
            // earlier in the same pass.
            foreach (EntryContentSection contentSection in _editResponse.SuccessResult.EditDentalStatus.ContentSections)
            {
                foreach (EntrySectionContent content in contentSection.Contents)
                {
                    if (!string.IsNullOrWhiteSpace(content.Type))
                    {
                        if (content.Type == StructuredContentType.Diagnosis.ToString().ToLower())
                        {
                            if (content.Diagnosis2.Primarity == DiagnosisPrimarity.Primary.ToString().ToLower())
                            {
                                return true;
                            }
                        }
                    }
                }
            }
            return false;
        }

        private bool AddPreviousTreatment(ref string specificOid, OperationType operationType = OperationType.Insert)
        {
            // Filling-type previous treatments are stored as added materials on the tooth faces;
            // prosthetic codes below set a prosthetic structure; the third group becomes a text
            // section.
            if ((_kode == 20000) ||
                (_kode == 20100) ||
                (_kode == 20200) ||
                (_kode == 20300) ||
                (_kode == 20400) ||
                (_kode == 21100) ||
                (_kode == 21200))
            {
                // Root-surface previous fillings go to a status text section, since the face model
                // only covers crown surfaces.
                if ((_surface & 0x3FF) != _surface) // 0x3FF = 1023
                {
                    // root surface
                    return AddInformationTextAsDentalContent(ref specificOid, TitleCodes.Status, GetRootSurfaceFillingText());
                }

                SCDentalStatus2 dentalStatus = GetDentalStatus(_editResponse, _toothNo);
                if (string.IsNullOrWhiteSpace(dentalStatus.ToothPartOrMissingPart) ||
                    (dentalStatus.ToothPartOrMissingPart != ToothPart.Prosthesis.ToString().ToLower()))
                {
                    dentalStatus.ToothPartOrMissingPart = ToothPart.Tooth.ToString().ToLower();
                }

                if (dentalStatus.ToothFaceFindings == null)
                {
                    dentalStatus.ToothFaceFindings = new List<Rallavik.EPrescription.Finnish.Commands.Dental.SCToothFaceFinding>();
                }

                List<ToothSurface> surfaces = GetToothSurfaces();
                foreach (ToothSurface surface in surfaces)
                {
                    // Each face found or created for the surface has its caries data cleared, then
                    // the material is added under the purpose chosen from the code, unless the
                    // same material already sits under that purpose.
                    SCToothFaceFinding finding = GetToothFaceFinding(dentalStatus.ToothFaceFindings, surface);
                    finding.Caries = "0";
                    finding.SecondaryCaries = "";
                    finding.CariesProgression = "";
                    finding.CariesActivity = "";
                    finding.CariesAdditionalInformation = "";

                    ToothAddedMaterialPurpose purpose = GetPurposeType();
                    ToothAddedMaterial material = GetMaterialPreviousTreatment();

                    // GetToothAddedMaterial iterates finding.ToothAddedMaterials, so each face
                    // needs a non-null materials list; a new purpose group is appended when none
                    // matches.
                    SCToothAddedMaterial addedMaterial = GetToothAddedMaterial(finding.ToothAddedMaterials, purpose);
                    AddMaterialIfNotPresent(addedMaterial, material);
                }

                bool success = _eraController.SetToothStatusInEArchive(_statusId, dentalStatus);
                if (!success)
                {
                    AddErrorMessage(operationType);
                }
                return success;
            }
            else if ((_kode == 20500) ||
                     (_kode == 20600) ||
                     (_kode == 20700) ||
                     (_kode == 20800) ||
                     (_kode == 21300))
            {
                SCDentalStatus2 dentalStatus = GetDentalStatus(_editResponse, _toothNo);
                // The prosthetic codes replace the tooth part and structure type; no face data is
                // touched.
                SetToothProstheticStructureType(dentalStatus);
                bool success = _eraController.SetToothStatusInEArchive(_statusId, dentalStatus);
                if (!success)
                {
                    AddErrorMessage(operationType);
                }
                return success;
            }
            else if ((_kode == 20450) ||
                     (_kode == 20900) ||
                     (_kode == 21400) ||
                     (_kode == 21500) ||
                     (_kode == 20460) ||
                     (_kode == 20950))
            {
                return AddAdditionalInformationForToothAsDentalContent(ref specificOid, TitleCodes.Status);
            }

            // Previous-treatment codes not listed in any group count as handled without any
            // request.
            return true;
        }

        private void SetToothProstheticStructureType(SCDentalStatus2 dentalStatus)
        {
            string protesticStructureType = string.Empty;
            ToothPart toothPart = ToothPart.Prosthesis;
            // The structure type string depends only on the code; code 20800 also marks the tooth
            // itself as missing, every other listed code as a prosthesis.
            switch (_kode)
            {
                case 20500:
                    protesticStructureType = "24";
                    break;
                case 20600:
                    protesticStructureType = "1";
                    break;
                case 20700:
                    protesticStructureType = "1";
                    break;
                case 20800:
                    protesticStructureType = "1";
                    toothPart = ToothPart.Missing;
                    break;
                case 21300:
                    protesticStructureType = "22";
                    break;
            }

            dentalStatus.ToothPartOrMissingPart = toothPart.ToString().ToLower();

            CodedSystemType csType = CodedSystemType.tooth_prosthetic_structure_type;

            if (dentalStatus.ToothProstheticStructures == null)
            {
                dentalStatus.ToothProstheticStructures = new List<SCToothProstheticStructure>();
            }

            // Ensures there is at least one structure, then overwrites the type of every structure
            // on the tooth with the same coded value.
            if (dentalStatus.ToothProstheticStructures.Count == 0)
            {
                dentalStatus.ToothProstheticStructures.Add(new SCToothProstheticStructure());
            }

            foreach (SCToothProstheticStructure structure in dentalStatus.ToothProstheticStructures)
            {
                structure.ToothProstheticStructureType = new SCNamedCode(csType, protesticStructureType);
            }
        }

        private void SetDefaultPeriodontalPocketDepth(SCDentalStatus2 dentalStatus)
        {
            // Measurements without a depth type get the depth type and a 0 mm value, so every
            // tooth status fetched through GetDentalStatus carries a complete measurement list.
            if (dentalStatus.PeriodontalPocketMeasurements != null)
            {
                foreach (SCPeriodontalPocketMeasurement periodontalPocketMeasurement in dentalStatus.PeriodontalPocketMeasurements)
                {
                    if (string.IsNullOrWhiteSpace(periodontalPocketMeasurement.PeriodontalPocketDepthType))
                    {
                        periodontalPocketMeasurement.PeriodontalPocketDepthType = PeriodontalPocketDepth.Depth.ToString().ToLower();
                        periodontalPocketMeasurement.PeriodontalPocketDepth = new SCValueUnit() { Unit = "mm", Value = "0" };
                    }
                }
            }
        }

        private SCDentalStatus2 GetDentalStatus(Response<EditDentalStatusResponse> editResponse, int toothNo)
        {
            // Returns the live cached tooth object for the given number; edits on it change the
            // open entry even before any save.
            List<SCDentalStatus2> teeth = editResponse.SuccessResult.EditDentalStatus.Teeth2;
            foreach (SCDentalStatus2 tooth in teeth)
            {
                if (tooth.ToothNumber == toothNo)
                {
                    SetDefaultPeriodontalPocketDepth(tooth);
                    return tooth;
                }
            }

            // A tooth not yet in the entry is created and appended to the cached teeth, so every
            // later save of the entry includes it.
            SCDentalStatus2 dentalStatus = new SCDentalStatus2() { ToothNumber = toothNo };
            teeth.Add(dentalStatus);

            SetDefaultPeriodontalPocketDepth(dentalStatus);
            return dentalStatus;
        }

        private void AddMaterialIfNotPresent(SCToothAddedMaterial addedMaterial, ToothAddedMaterial material)
        {
            // Compares against the lower-cased enum name, so a material is added once per purpose
            // group.
            foreach (SCMaterial existingMaterial in addedMaterial.Materials)
            {
                if (existingMaterial.Value == material.ToString().ToLower())
                {
                    return;
                }
            }
            addedMaterial.Materials.Add(new SCMaterial(material));
        }

        private SCToothAddedMaterial GetToothAddedMaterial(List<SCToothAddedMaterial> list, ToothAddedMaterialPurpose purpose)
        {
            // Get-or-create by purpose name; the new group is appended to the list passed in.
            foreach (SCToothAddedMaterial addedMaterial in list)
            {
                if (addedMaterial.Purpose == purpose.ToString().ToLower())
                {
                    return addedMaterial;
                }
            }
            SCToothAddedMaterial item = new SCToothAddedMaterial(purpose);
            list.Add(item);
            return item;
        }

        private SCToothFaceFinding GetToothFaceFinding(List<SCToothFaceFinding> list, ToothSurface surface)
        {
            // Get-or-create by surface name; a face created here is appended, so even a lookup
            // during a delete adds a face that the caller may then remove.
            foreach (SCToothFaceFinding toothFinding in list)
            {
                if (toothFinding.Surface == surface.ToString().ToLower())
                {
                    return toothFinding;
                }
            }
            SCToothFaceFinding finding = new SCToothFaceFinding(surface);
            list.Add(finding);
            return finding;
        }

        private ToothAddedMaterial GetPatchingMaterial(bool isNormalTreatment)
        {
            // Normal treatments use the treatment material map and previous treatments use the
            // previous-treatment map; both are keyed on the current _kode.
            if (isNormalTreatment)
            {
                return GetPatchingMaterialTreatment();
            }
            else
            {
                return GetMaterialPreviousTreatment();
            }
        }

        private ToothAddedMaterial GetMaterialPreviousTreatment()
        {
            // Unlisted codes fall back to Other, so a previous treatment never yields None.
            switch (this._kode)
            {
                case 20000:
                    return ToothAddedMaterial.Amalgam;
                case 20400:
                    return ToothAddedMaterial.Temporary_material;
                case 20200:
                case 20300:
                    return ToothAddedMaterial.Ceramic;
                case 20100:
                    return ToothAddedMaterial.Other;
                case 21100:
                    return ToothAddedMaterial.Metal;
                case 21200:
                    return ToothAddedMaterial.Microfilm;
                default:
                    return ToothAddedMaterial.Other;
            }
        }

        private ToothAddedMaterial GetPatchingMaterialTreatment()
        {
            // Unlisted codes give None, which AddTreatmentDetails treats as no patching material
            // and DeletePreviousTreatment as nothing to remove.
            switch (this._kode)
            {
                case 29600:
                    return ToothAddedMaterial.Amalgam;
                case 29700:
                    return ToothAddedMaterial.Composite_plastic;
                case 29800:
                    return ToothAddedMaterial.Glass_ionomer;
                case 29850:
                    return ToothAddedMaterial.Microfilm;
                case 24500:
                    return ToothAddedMaterial.Ceramic;
                case 25100:
                case 26000:
                case 26100:
                    return ToothAddedMaterial.Other;
                default:
                    return ToothAddedMaterial.None;
            }
        }

        private ToothAddedMaterialPurpose GetPurposeType()
        {
            // One map serves both previous-treatment and treatment codes; codes not listed get the
            // Other purpose.
            switch (this._kode)
            {
                case 20000:
                case 20100:
                case 20300:
                case 20400:
                case 21200:
                case 26000:
                case 26100:
                case 29600:
                case 29700:
                case 29850:
                    return ToothAddedMaterialPurpose.Filling;
                case 20200:
                case 24500:
                    return ToothAddedMaterialPurpose.OcclusalStructures;
                case 21100:
                case 25100:
                    return ToothAddedMaterialPurpose.MesiaNearsidedRestoration;
                default:
                    return ToothAddedMaterialPurpose.Other;
            }
        }

        private void GetDentalTreatment2(ref SCTreatment2B treatment, ref DentalTreatmentDetails treatmentDetails)
        {
            treatment = new SCTreatment2B();

            // Example: a row with journal date 2 March and treatment date 1 March is sent with
            // time "yyyy-MM-dd" formatted from 1 March; without a treatment date the journal date
            // is used.
            DateTime treatmentDateTime = _treatmentDate.HasValue ? _treatmentDate.Value : _date;

            treatment.Code = new SCNamedCode(CodedSystemType.oral_treatment, _internalCode);
            treatment.Time = treatmentDateTime.ToString("yyyy-MM-dd");
            treatment.State = ArchiveTreatmentState.Performed.ToString().ToLower();
            treatment.Type = ArchiveTreatmentType.Normal.ToString().ToLower();
            treatment.Teeth = new List<SCTreatmentTooth>();

            // The first treatment added to an entry is primary and every later one is secondary.
            if (EntryHasPrimaryTreatment())
            {
                treatment.Primarity = DiagnosisPrimarity.Secondary.ToString().ToLower();
            }
            else
            {
                treatment.Primarity = DiagnosisPrimarity.Primary.ToString().ToLower();
            }

            // A multi-tooth treatment lists each tooth with the code and no surfaces; a
            // one-element list, as built by SetAdditionalData(null), falls through to the
            // single-tooth branch, which adds the surfaces instead. With no tooth the treatment
            // has an empty teeth list.
            if (_toothNoList.Count > 1)
            {
                foreach (int toothNo in _toothNoList)
                {
                    SCTreatmentTooth tooth = new SCTreatmentTooth(toothNo, _internalCode);
                    treatment.Teeth.Add(tooth);
                }
            }
            else if (_toothNo > 0)
            {
                SCTreatmentTooth tooth = new SCTreatmentTooth(_toothNo, "");
                treatment.Teeth.Add(tooth);
                AddSurfacesToTooth(tooth);
            }
            // Details are filled only when some detail applies; otherwise the ref argument keeps
            // the value the caller passed, which is null at every call site.
            AddTreatmentDetails(ref treatmentDetails);
        }

        private bool EntryHasPrimaryTreatment()
        {
            // Counts every cached treatment, so any treatment already in the entry is taken to be
            // the primary one.
            return _editResponse.SuccessResult.EditDentalStatus.Treatments.Count > 0;
        }

        private void AddTreatmentDetails(ref DentalTreatmentDetails treatmentDetails)
        {
            string patchingMaterial = string.Empty;
            string toothCrownType = string.Empty;
            string prosthesisMaterial = string.Empty;

            string rootCanalFillingMaterial = string.Empty;
            string implantId = string.Empty;
            string implantBatchId = string.Empty;

            // Patching material comes from the treatment material map; None leaves the field
            // empty.
            ToothAddedMaterial material = GetPatchingMaterialTreatment();
            if (material != ToothAddedMaterial.None)
            {
                patchingMaterial = material.ToString().ToLower();
            }

            int kode = _kode;
            // For code 24100 the code is looked up from the internal code before the prosthesis
            // switch; if no match exists the lookup returns 24100 again and the switch does
            // nothing.
            if (kode == 24100)
            {
                kode = GetOpusCodeForMiscellaneousRow(_internalCode);
            }
  
            switch (kode)
            {
                case 26200:
                    prosthesisMaterial = ToothAddedMaterial.Ceramic.ToString().ToLower();
                    break;
                case 26300:
                    prosthesisMaterial = ToothAddedMaterial.Ceramic.ToString().ToLower();
                    toothCrownType = ToothCrownType.Supercrown.ToString().ToLower();
                    break;
                case 26600:
                    prosthesisMaterial = ToothAddedMaterial.Ceramic.ToString().ToLower();
                    break;
                case 26400:
                    prosthesisMaterial = ToothAddedMaterial.Ceramic.ToString().ToLower();
                    break;
                case 26500:
                    prosthesisMaterial = ToothAddedMaterial.Ceramic.ToString().ToLower();
                    break;
                case 28200:
                    prosthesisMaterial = ToothAddedMaterial.Ceramic.ToString().ToLower();
                    break;
                case 28300:
                    prosthesisMaterial = ToothAddedMaterial.Ceramic.ToString().ToLower();
                    break;
            }

            // The internal-code switch runs after the code switch, so its values override; for
            // example the EBB10 and EBB11 cases clear any prosthesis material set by the code.
            switch (_internalCode)
            {
                case "EBB10":
                case "EBB11":
                    prosthesisMaterial = "";
                    toothCrownType = ToothCrownType.Supercrown.ToString().ToLower();
                    implantId = "unknown";
                    implantBatchId = "0";
                    break;
                case "SGB10":
                case "SGB20":
                case "SGB30":
                    // The root canal filling material is the free-text material of the journal
                    // row.
                    rootCanalFillingMaterial = _materialText;
                    break;
                case "SPC10":
                case "SPC20":
                case "SPC25":
                case "SPB15":
                case "SPB25":
                    prosthesisMaterial = ToothAddedMaterial.Ceramic.ToString().ToLower();
                    toothCrownType = ToothCrownType.Supercrown.ToString().ToLower();
                    implantId = "unknown";
                    implantBatchId = "0";
                    break;
                case "SPB28":
                    prosthesisMaterial = ToothAddedMaterial.Ceramic.ToString().ToLower();
                    toothCrownType = ToothCrownType.Supercrown.ToString().ToLower();
                    break;
            }

            // A details object is created only when at least one of the six values is not blank,
            // and only the non-blank values are assigned to it.
            if (!string.IsNullOrWhiteSpace(patchingMaterial) ||
                !string.IsNullOrWhiteSpace(toothCrownType) ||
                !string.IsNullOrWhiteSpace(prosthesisMaterial) ||
                !string.IsNullOrWhiteSpace(rootCanalFillingMaterial) ||
                !string.IsNullOrWhiteSpace(implantId) ||
                !string.IsNullOrWhiteSpace(implantBatchId))
            {
                treatmentDetails = new DentalTreatmentDetails();
                if (!string.IsNullOrWhiteSpace(patchingMaterial))
                {
                    treatmentDetails.PatchingMaterial = patchingMaterial;
                }
                if (!string.IsNullOrWhiteSpace(toothCrownType))
                {
                    treatmentDetails.ProstheticCrownType = toothCrownType;
                }
                if (!string.IsNullOrWhiteSpace(prosthesisMaterial))
                {
                    treatmentDetails.ProsthesisMaterial = prosthesisMaterial;
                }
                if (!string.IsNullOrWhiteSpace(rootCanalFillingMaterial))
                {
                    treatmentDetails.RootCanalFillingMaterial = rootCanalFillingMaterial;
                }
                if (!string.IsNullOrWhiteSpace(implantId))
                {
                    treatmentDetails.ImplantId = implantId;
                }
                if (!string.IsNullOrWhiteSpace(implantBatchId))
                {
                    treatmentDetails.ImplantBatchId = implantBatchId;
                }
            }
        }

        public int GetOpusCodeForMiscellaneousRow(string internalCode)
        {
            // Returns the TreatmentCode_ID of the first matching row, or 24100 when the internal
            // code has no match.
            DataSet ds = _dataController.GetOpusCodesForInternalCode(internalCode);
            if (ds.Tables[0].Rows.Count > 0)
            {
                return OpusConvertDBNull.NullToInt(ds.Tables[0].Rows[0]["TreatmentCode_ID"]);
            }
            return 24100;
        }

        private List<ToothSurface> GetToothSurfaces()
        {
            // Uses the current row's surface; the parameterised overload serves the original
            // surface recorded in the sync table.
            return GetToothSurfaces(_surface);
        }

        private List<ToothSurface> GetToothSurfaces(int surface)
        {
            // Several bits collapse onto one surface and each surface is added at most once, in
            // the fixed order buccal, distal, occlusal, lingual, mesial. Example: 45 = 1 + 4 + 8 +
            // 32 gives Buccal_or_labial, Distal, Occlusal, Mesial. Bits from 1024 upwards are
            // ignored, and 0 gives an empty list.
            List<ToothSurface> list = new List<ToothSurface>();
            if ((surface & 1) == 1 ||
                (surface & 2) == 2)
            {
                list.Add(ToothSurface.Buccal_or_labial);
            }
            if ((surface & 4) == 4)
            {
                list.Add(ToothSurface.Distal);
            }
            if ((surface & 8) == 8 ||
                (surface & 16) == 16)         // Two priority codes for O (OV=24 or OD=31)
            {
                list.Add(ToothSurface.Occlusal);
            }
            if ((surface & 256) == 256 ||
                (surface & 512) == 512 ||
                (surface & 64) == 64 ||
                (surface & 128) == 128)     // Four priority codes for L (LV=8 or LOF=9 or LF=46 or LD=53)
            {
                list.Add(ToothSurface.Lingual_or_palatal);
            }
            if ((surface & 32) == 32)
            {
                list.Add(ToothSurface.Mesial);
            }
            return list;
        }

        private List<string> GetToothSurfaceStrings(int surface)
        {
            // Same order as GetToothSurfaces, with one fixed label per surface.
            List<ToothSurface> surfaces = GetToothSurfaces(surface);
            List<string> list = new List<string>();
            foreach (ToothSurface currSurface in surfaces)
            {
                switch (currSurface)
                {
                    case ToothSurface.Occlusal:
                        list.Add("Okklusaalipinta");
                        break;
                    case ToothSurface.Mesial:
                        list.Add("Mesiaalipinta");
                        break;
                    case ToothSurface.Buccal_or_labial:
                        list.Add("Bukkaali- tai labiaalipinta");
                        break;
                    case ToothSurface.Distal:
                        list.Add("Distaalipinta");
                        break;
                    case ToothSurface.Lingual_or_palatal:
                        list.Add("Linguaali- tai palatinaalipinta");
                        break;
                }
            }
            return list;
        }

        private bool IsRootSurface(int surface)
        {
            // Zero or negative means no surface at all, so it is never a root surface.
            if (surface <= 0)
            {
                return false;
            }

            // True when any of the eight bits from 1024 to 131072 is set; the other root checks in
            // this class instead test whether any bit above 0x3FF is set.
            if ((surface & 1024) == 1024 ||
                (surface & 2048) == 2048 ||
                (surface & 4096) == 4096 ||
                (surface & 8192) == 8192 ||
                (surface & 16384) == 16384 ||
                (surface & 32768) == 32768 ||
                (surface & 65536) == 65536 ||
                (surface & 131072) == 131072)
            {
                return true;
            }
            return false;
        }

        private List<string> GetRootSurfaces(int toothNo, int surface)
        {
            List<string> surfaces = new List<string>();
            // Numbers above 50 are lowered by 40 so both tooth series share the jaw test, for
            // example 55 becomes 15; numbers from 31 to 49 take the lower branch, and 50 matches
            // neither branch and gives an empty list.
            if (toothNo > 50)
            {
                toothNo -= 40;
            }

            if (toothNo < 31)   // maxilla
            {
                // Only the four bits 1024, 2048, 4096 and 8192 are named; bits 1024 and 2048 get
                // different labels in the two branches, and the label order differs between them.
                if ((surface & 1024) != 0)
                {
                    surfaces.Add("Bukkaali");
                }
                if ((surface & 4096) != 0)
                {
                    surfaces.Add("Distaali");
                }
                if ((surface & 8192) != 0)
                {
                    surfaces.Add("Mesiaali");
                }
                if ((surface & 2048) != 0)
                {
                    surfaces.Add("Palatinaali");
                }
            }
            else if (toothNo < 50) // mandible
            {
                if ((surface & 1024) != 0)
                {
                    surfaces.Add("Linguaali");
                }
                if ((surface & 8192) != 0)
                {
                    surfaces.Add("Mesiaali");
                }
                if ((surface & 4096) != 0)
                {
                    surfaces.Add("Distaali");
                }
                if ((surface & 2048) != 0)
                {
                    surfaces.Add("Bukkaali");
                }
            }
            return surfaces;
        }

        private void AddSurfacesToTooth(SCTreatmentTooth tooth)
        {
            // Teeth without a positive surface are sent without surfaces.
            if (_surface <= 0)
            {
                return;
            }

            List<ToothSurface> surfaces = GetToothSurfaces();
            foreach (ToothSurface surface in surfaces)
            {
                tooth.Surfaces.Add(new SCToothSurface(surface));
            }
        }

        private string GetShortJournalRowInfo(bool onlyJournalId = false)
        {
            // With onlyJournalId the text holds only the ID; otherwise the journal date and text
            // follow it.
            string text = "Journal row: Id " + _journalId.ToString();
            if (!onlyJournalId)
            {
                text += ", " + _date.ToString() + ", " + _journalText;
            }
            return text;
        }

        private string GtalsaNixRowSummary()
        {
            // The registering employee is taken from the active employee when the license ID
            // matches; otherwise it is looked up, and the first returned row is read, with the
            // employee number padded to four digits, for example "7" becomes "0007".
            int bid = _bid;
            OpusGlobal global = OpusGlobal.Instance();
            string name;
            if (bid == global.ActiveEmployee.ELID)
            {
                name = global.ActiveEmployee.DisplayedEmployeeNo + " " + global.ActiveEmployee.DisplayedTitleFirstNameLastName;
            }
            else
            {
                EmployeeController empController = new EmployeeController();
                DataRow employeeData = empController.GetEmployeeByEmployeeLicenseID(bid).Tables[0].Rows[0];
                name = employeeData["EmployeeNo"].ToString().PadLeft(4, '0') + " " + employeeData["DisplayedName"].ToString();
            }

            StringBuilder sb = new StringBuilder();
            sb.AppendLine("Registered by: " + name);
            sb.AppendLine("Journal date: " + _date.ToString("yyyy-MM-dd HH:mm:ss"));
            // The treatment date line appears only when both dates exist and fall on different
            // days; the time of day is ignored in the comparison.
            if (_treatmentDate.HasValue &&
                !_date.Date.Equals(_treatmentDate.Value.Date)) // Jos milloinkin Dato:a ei ole päivitetty BehDato:n mukaiseksi
            {
                sb.AppendLine("Treatment date: " + _treatmentDate.Value.ToString("yyyy-MM-dd HH:mm:ss"));
            }
            sb.AppendLine("Journal text: " + _journalText);
            return sb.ToString();
        }

        public void StalsaNixRowModifiedInSyncTable()
        {
            string statusId = string.Empty;
            string specificOid = string.Empty;
            bool isDeleted = false;

            // Only marks the row for the next sync pass, nothing is sent: a row already sent and
            // not flagged deleted gets its update flag; a row with no sync entry is queued as new;
            // a row waiting without a status ID needs nothing, since it will be sent as new with
            // the latest data.
            if (_dataController.HasJournalRowInEArchive(this._journalId, ref statusId, ref specificOid, ref isDeleted))
            {
                if (!string.IsNullOrWhiteSpace(statusId) && (!isDeleted))
                {
                    _dataController.StalsaNixRowIsUpdatedFlag(this._journalId, isUpdated: true);
                }
            }
            else
            {
                AddNewJournalRowToSyncTable();
            }
        }

        public void ModifyJournalRow()
        {
            /*
             * KELA codes that do not lead to a Diagnosis, a Treatment or a Previous treatment do not need to 
             * handle here.
             */
            string statusId = string.Empty;
            string specificOid = string.Empty;
            bool isDeleted = false;

            // Sends the change now, unlike StalsaNixRowModifiedInSyncTable, which only flags the
            // row.
            if (_dataController.HasJournalRowInEArchive(_journalId, ref statusId, ref specificOid, ref isDeleted))
            {
                if (string.IsNullOrWhiteSpace(statusId))
                {
                    // A row that was queued but never sent is sent as new, updating its existing
                    // sync row instead of adding another.
                    AddNewJournalRow(true);
                    // Update tooth no and surface for an existing row in the syncTable
                    _dataController.UpdateJournalData(_journalId, _kode, _toothNo, _surface);
                }
                else if (ModifyExistingJournalRowInEArchive(ref specificOid))
                {
                    // Update tooth no and surface for an existing row in the syncTable
                    _dataController.UpdateJournalData(_journalId, _kode, _toothNo, _surface);
                    // After a successful modify, a row flagged as deleted has its update flag
                    // cleared.
                    if (isDeleted)
                    {
                        _dataController.StalsaNixRowIsUpdatedFlag(_journalId, isUpdated: false);
                    }
                }
                else if (!isDeleted)
                {
                    // Modification failed, set journal row to be synced later..
                    _dataController.StalsaNixRowIsUpdatedFlag(_journalId, isUpdated: true);
                }
            }
            else
            {
                // No sync row yet: AddNewJournalRow either sends the row or queues it for a later
                // pass.
                AddNewJournalRow();
            }
        }

        private bool ModifyExistingJournalRowInEArchive(ref string specificOid)
        {
            // Returning false makes ModifyJournalRow flag the row as updated, so the next sync
            // pass retries the change.
            if (!_eraController.IsEArchiveOperationsPossible())
            {
                return false;
            }

            /*
             * If the code does not lead to a selected written text content, a diagnosis, a treatment or a
             * previous treatment, then do nothing in syncTable or e-Archive.
             */
            if (_status == "U")
            {
                if ((_kode >= 24000) && (_kode < 30000))
                {
                    if (IsKelaCode(_internalCode))
                    {
                        return ModifyTreatment(ref specificOid);
                    }
                    // Non-KELA codes in the treatment range are edited as the text section they
                    // were sent as, with the text rebuilt from the current fields.
                    return ModifyInformationTextAsDentalContent(specificOid, TitleCodes.Status, GetUserDefinedCodeText());
                }
                else if ((_kode >= 20000) && (_kode < 22000))
                {
                    return ModifyPreviousTreatment(ref specificOid);
                }
            }
            else if ((_status == "D") && (_kode >= 10000 && _kode < 13000) || (_status == "T" && _kode == 12101))
            {
                return ModifyDiagnosis(ref specificOid);
            }

            return true;
        }

        private bool ModifyDiagnosis(ref string specificOid)
        {
            if (_toothNo > 0)
            {
                return ModifyDiagnosisForTooth(ref specificOid);
            }

            // A diagnosis without a tooth and without a stored OID cannot be edited; the error is
            // recorded but true is returned, so the row is not retried.
            if (string.IsNullOrEmpty(specificOid))
            {
                AddErrorMessage("ModifyDiagnosis: specificOid is missing for:\n" + GetShortJournalRowInfo());
                return true;
            }

            EntrySectionContent sectionContent = GetDentalContent(specificOid);
            // A stored OID that is not in the cached entry returns false, which flags the row for
            // retry.
            if (sectionContent == null)
            {
                AddErrorMessage("ModifyDiagnosis: Entry for specificOid not found for:\n" + GetShortJournalRowInfo());
                return false;
            }

            StructuredContentContainer diag = null;
            if ((string.IsNullOrWhiteSpace(_icd10Code)) ||
                (_icd10Code.Length < 5))
            {
                diag = GetTextDiagnosis();
                sectionContent.Text = diag.Text;
            }
            else
            {
                diag = GetDiagnosis();
                // The existing primary or secondary setting is carried over, so editing a
                // diagnosis does not change which diagnosis is primary.
                diag.Diagnosis2.Primarity = sectionContent.Diagnosis2.Primarity;
                sectionContent.Diagnosis2 = diag.Diagnosis2;
            }

            bool success = _eraController.EditDentalContentInEArchive(_statusId, sectionContent);
            if (!success)
            {
                AddErrorMessage(OperationType.Update);
            }
            return success;
        }

        private EntrySectionContent GetDentalContent(string specificOid)
        {
            // Searches every section of the cached entry and returns the first content with a
            // matching OID, or null when none matches.
            foreach (EntryContentSection section in _editResponse.SuccessResult.EditDentalStatus.ContentSections)
            {
                foreach (EntrySectionContent content in section.Contents)
                {
                    if (content.Oid == specificOid)
                    {
                        return content;
                    }
                }
            }

            return null;
        }

        private bool ModifyPreviousTreatment(ref string specificOid)
        {
            // These codes were sent as text sections, so only their text is replaced.
            if (_kode == 20450 ||
                _kode == 20900 ||
                _kode == 21400 ||
                _kode == 21500 ||
                _kode == 20460 ||
                _kode == 20950)
            {
                return ModifyAdditionalInformationForToothAsDentalContent(specificOid, TitleCodes.Status);
            }

            if ((_surface & 0x3FF) != _surface) // 0x3FF = 1023
            {
                // root surface
                return ModifyInformationTextAsDentalContent(specificOid, TitleCodes.Status, GetRootSurfaceFillingText());
            }

            // Same two-step pattern as the diagnoses: remove the material from the original tooth
            // and surface, saving that only when the tooth number changed, then add it again from
            // the current fields.
            bool save = (_originalToothNo != _toothNo);
            bool success = DeletePreviousTreatment(_originalToothNo, _originalSurface, OperationType.Update, save);
            if (success)
            {
                success = AddPreviousTreatment(ref specificOid, OperationType.Update);
            }
            return success;
        }

        private bool DeletePreviousTreatment(int toothNo, int surface, OperationType operationType, bool save, bool isNormalTreatment = false)
        {
            bool success = true;

            // The face-material branch serves the filling-type previous treatments and, when
            // isNormalTreatment is true, any treatment code whose material comes from the
            // treatment map.
            if ((this._kode == 20000 ||
                this._kode == 20100 ||
                this._kode == 20200 ||
                this._kode == 20300 ||
                this._kode == 20400 ||
                this._kode == 21100 ||
                this._kode == 21200) || isNormalTreatment)
            {
                SCDentalStatus2 dentalStatus = GetDentalStatus(_editResponse, toothNo);
                List<SCToothFaceFinding> toothFindings = dentalStatus.ToothFaceFindings;
                // Nothing to undo when the tooth has no face findings; returns true without
                // saving.
                if (toothFindings == null ||
                    toothFindings.Count == 0)
                {
                    return true;
                }
                List<ToothSurface> surfaces = GetToothSurfaces(surface);
                foreach (ToothSurface surfaceEnum in surfaces)
                {
                    SCToothFaceFinding finding = GetToothFaceFinding(toothFindings, surfaceEnum);
                    ToothAddedMaterialPurpose purpose = GetPurposeType();
                    ToothAddedMaterial material = GetPatchingMaterial(isNormalTreatment);

                    // The material depends only on _kode, so a None material returns on the first
                    // face with nothing changed and nothing saved.
                    if (material == ToothAddedMaterial.None)
                    {
                        return true;
                    }

                    List<SCToothAddedMaterial> toothAddedMaterials = finding.ToothAddedMaterials;
                    SCToothAddedMaterial addedMaterial = GetToothAddedMaterial(toothAddedMaterials, purpose);
                    // Removing the material may also remove its purpose group; a face left with no
                    // groups and no caries is removed as a whole.
                    RemoveMaterialIfPresent(toothAddedMaterials, addedMaterial, material);
                    if ((toothAddedMaterials.Count == 0) &&
                        (finding.Caries == "0"))
                    {
                        toothFindings.Remove(finding);
                    }
                }
                if (save)
                {
                    success = _eraController.SetToothStatusInEArchive(_statusId, dentalStatus);
                    if (!success)
                    {
                        AddErrorMessage(operationType);
                    }
                }
            }
            else if (this._kode == 20500 ||
                this._kode == 20600 ||
                this._kode == 20700 ||
                this._kode == 20800 ||
                this._kode == 21300)
            {
                SCDentalStatus2 dentalStatus = GetDentalStatus(_editResponse, toothNo);
                // A non-null structure list is replaced with an empty one, and the tooth is marked
                // present again; a null list stays null.
                if (dentalStatus.ToothProstheticStructures != null)
                {
                    dentalStatus.ToothProstheticStructures = new List<SCToothProstheticStructure>();
                }

                dentalStatus.ToothPartOrMissingPart = ToothPart.Tooth.ToString().ToLower();
                if (save)
                {
                    success = _eraController.SetToothStatusInEArchive(_statusId, dentalStatus);
                    if (!success)
                    {
                        AddErrorMessage(operationType);
                    }
                }

            }

            return success;
        }

        private void RemoveMaterialIfPresent(List<SCToothAddedMaterial> addedMaterials, SCToothAddedMaterial addedMaterial, ToothAddedMaterial material)
        {
            // Iterates over a copy so matching materials can be removed inside the loop; when the
            // purpose group is left empty the group itself is removed from the face.
            foreach (SCMaterial existingMaterial in addedMaterial.Materials.ToArray())
            {
                if (existingMaterial.Value == material.ToString().ToLower())
                {
                    addedMaterial.Materials.Remove(existingMaterial);
                }
            }

            if (addedMaterial.Materials.Count == 0)
            {
                addedMaterials.Remove(addedMaterial);
            }
        }

        private bool ModifyTreatment(ref string specificOid)
        {
            // Fillings on root surface
            if (IsFillingCode(_internalCode) && IsRootSurface(_surface))
            {
                return ModifyInformationTextAsDentalContent(specificOid, TitleCodes.Status, GetRootSurfaceFillingText());
            }
            /*
             * Handle expired codes as user defined codes 
             */
            else if (IsExpiredCode(_internalCode))
            {
                return ModifyInformationTextAsDentalContent(specificOid, TitleCodes.Status, GetExpiredCodeText());
            }

            // Undoes the material written for the original tooth and surface before the treatment
            // is rebuilt; a failure here stops the edit and returns false.
            if (!CorrectDentalStatusForTreatment(OperationType.Update))
            {
                return false;
            }

            SCTreatment2B treatment = null;
            DentalTreatmentDetails treatmentDetails = null;
            GetDentalTreatment2(ref treatment, ref treatmentDetails);

            // The treatment is found in the cached entry by the OID stored in the sync table; its
            // primary or secondary setting is kept, and the rebuilt treatment replaces the old one
            // inside the same container.
            StructuredContentContainer sctreatment = GetTreatment(specificOid);
            treatment.Primarity = sctreatment.Treatment2.Primarity;
            sctreatment.Treatment2 = treatment;
            bool success = _eraController.EditDentalTreatmentInEArchive(_statusId, sctreatment, treatmentDetails);
            if (!success)
            {
                AddErrorMessage(OperationType.Update);
            }
            return success;
        }

        private bool CorrectDentalStatusForTreatment(OperationType operationType)
        {
            /*
             * If the original toothNo and surface have been recorded in the tables, call a method to set the 
             * original dental status of the tooth and surface to something, for example "0" - no caries
             * or "1" - caries, interfdace not reached etc.
             */
            if ((_originalToothNo > 0) && 
                (_originalSurface > 0))
            {
                return DeletePreviousTreatment(_originalToothNo, _originalSurface, operationType, true, true);
            }
            return true;
        }

        public void StalsaNixRowDeletedInSyncTable(int journalId)
        {
            string statusId = string.Empty;
            string specificOid = string.Empty;
            bool isDeleted = false;

            // An unsent row (no status ID) is simply dropped from the sync table; a sent row is
            // flagged as deleted and removed from the e-Archive on the next sync pass; a row with
            // no sync entry needs nothing.
            if (_dataController.HasJournalRowInEArchive(journalId, ref statusId, ref specificOid, ref isDeleted))
            {
                if (string.IsNullOrWhiteSpace(statusId))
                {
                    _dataController.DeleteJournalRowFromEArchive(journalId);
                }
                else
                {
                    _dataController.StalsaNixRowIsDeletedFlag(journalId, isDeleted: true);
                }
            }
        }

        public bool DeleteJournalRow(int journalId, int opusCode, int toothNo)
        {
            string statusId = string.Empty;
            string specificOid = string.Empty;
            bool isDeleted = false;
            bool success = true;

            // Only the code and tooth are set here; all other row fields keep the values of the
            // last row loaded, which the delete handlers then read.
            _kode = opusCode;
            _toothNo = toothNo;

            if (_dataController.HasJournalRowInEArchive(journalId, ref statusId, ref specificOid, ref isDeleted))
            {
                if (string.IsNullOrWhiteSpace(statusId))
                {
                    _dataController.DeleteJournalRowFromEArchive(journalId);
                }
                else if (!(success = DeleteExistingJournalRow(journalId, specificOid)))
                {
                    _dataController.StalsaNixRowIsDeletedFlag(journalId, isDeleted: true);
                }
                else
                {
                    _dataController.DeleteJournalRowFromEArchive(journalId);
                }
            }
            return success;
        }

        private bool DeleteExistingJournalRow(int journalId, string specificOid)
        {
            // Chooses the handler by code range alone, without checking the status letter.
            if ((_kode >= 24000) && (_kode < 30000))
            {
                return DeleteTreatment(specificOid);
            }
            else if ((_kode >= 20000) && (_kode < 22000))
            {
                return DeletePreviousTreatment(specificOid);
            }
            else if ((_kode >= 10000) && (_kode < 13000))
            {
                return DeleteDiagnosis(specificOid);
            }

            return true;
        }

        private bool DeleteDiagnosis(string specificOid)
        {
            // Tooth-bound diagnoses are undone on the tooth recorded in the sync table; all others
            // are deleted as content sections.
            if (_originalToothNo > 0)
            {
                return DeleteDiagnosisForTooth(specificOid);
            }
            return DoDeleteDentalContent(specificOid);
        }

        private bool DoDeleteDentalContent(string specificOid)
        {
            // The remote delete comes first; the cached section is removed only after it
            // succeeded, so a failed delete leaves the open entry unchanged.
            bool success = _eraController.DeleteDentalContentInEArchive(_statusId, specificOid);
            if (!success)
            {
                AddErrorMessage(OperationType.Delete);
                return success;
            }

            EntrySectionContent entryContent = GetDentalContent(specificOid);
            if (entryContent != null)
            {
                DeleteDentalContentFromEntryObject(entryContent);
            }

            return success;
        }

        private bool DeleteDiagnosisForTooth(string specificOid)
        {
            // Each branch restores the original tooth to its state without the diagnosis and saves
            // it; the code lists match those of the add and modify switches.
            switch (_kode)
            {
                case 10100:
                case 10200:
                    return SetStatusForToothPrimaryOrPermanentTooth(_originalToothNo, false, OperationType.Delete);
                case 10300:
                    return SetStatusForToothSetMissing(_originalToothNo, false, OperationType.Delete);
                case 10000:
                    return DeleteDiagnosisForToothSetCaries(specificOid, _originalToothNo, _originalSurface, true, OperationType.Delete);
                case 11002:
                    return DeleteDiagnosisForToothSetFracture(_originalToothNo, OperationType.Delete, true);
                case 11003:
                case 11004:
                case 11005:
                case 11006:
                    return DeleteDiagnosisForToothSetDefect(_originalToothNo, OperationType.Delete, true);
                case 10700:
                    return SetDiagnosisForToothSetSuperfluousTooth(_originalToothNo, "0", OperationType.Delete);
                case 10400:
                case 10500:
                case 10600:
                case 11000:
                case 11001:
                case 12000:
                case 12100:
                case 12101:
                case 12200:
                case 12300:
                case 12401:
                case 12402:
                case 12403:
                case 12500:
                case 12600:
                    return DoDeleteDentalContent(specificOid);
                case 12400:
                    if (_codeX.Value == 4)
                    {
                        return DoDeleteDentalContent(specificOid);
                    }
                    return true;
                default:
                    return true;
            }
        }

        private void DeleteDentalContentFromEntryObject(EntrySectionContent contentToRemove)
        {
            foreach (EntryContentSection section in _editResponse.SuccessResult.EditDentalStatus.ContentSections)
            {
                // Remove returns true on the first section that held the content, which ends the
                // search.
                if (section.Contents.Remove(contentToRemove))
                {
                    return;
                }
            }
        }

        private bool DeletePreviousTreatment(string specificOid)
        {
            // Text-type previous treatments and root-surface fillings exist as content sections,
            // so they are deleted by OID; all others are undone on the tooth faces of the original
            // tooth and surface.
            if (_kode == 20450 ||
                _kode == 20900 ||
                _kode == 21400 ||
                _kode == 21500 ||
                _kode == 20460 ||
                _kode == 20950)
            {
                return DoDeleteDentalContent(specificOid);
            }

            if ((_surface & 0x3FF) != _surface) // 0x3FF = 1023
            {
                // root surface
                return DoDeleteDentalContent(specificOid);
            }

            return DeletePreviousTreatment(_originalToothNo, _originalSurface, OperationType.Delete, true);
        }

        private bool DeleteTreatment(string specificOid)
        {
            // A treatment sent as a text section (user-defined, expired or root-surface filling)
            // is found among the content sections and deleted as such.
            if (GetDentalContent(specificOid) != null)
            {
                return DoDeleteDentalContent(specificOid);
            }

            /*
             * If the original toothNo and surface have been recorded in the tables, call a method to set the 
             * original dental status of the tooth and surface to something, for example "0" - no caries
             * or "1" - caries, interfdace not reached etc before deleting the e-Archive record.
             */
            if (!CorrectDentalStatusForTreatment(OperationType.Delete))
            {
                return false;
            }
            Response<DeleteDentalTreatmentResponse> response = _eraController.DeleteDentalTreatmentInEArchive(_statusId, specificOid);
            // A null response counts as a failure just like an unsuccessful one.
            bool success = (response != null) && response.IsSuccess;
            if (!success)
            {
                AddErrorMessage(OperationType.Delete);
                return success;
            }

            // On success the treatment is dropped from the cached entry, so
            // EntryHasPrimaryTreatment no longer counts it.
            StructuredContentContainer entryContent = GetTreatment(specificOid);
            if (entryContent != null)
            {
                _editResponse.SuccessResult.EditDentalStatus.Treatments.Remove(entryContent);
            }
            return success;
        }

        private bool GtalsaNixRowData(int journalId)
        {
            // Loads one journal row into the same fields SetData fills and translates the internal
            // code the same way; returns false with the fields unchanged when the row does not
            // exist. It leaves the original tooth and surface, the tooth list and the guid as they
            // were.
            DataRow dr = new JournalController().GtalsaNixRow(journalId);
            if (dr == null)
            {
                return false;
            }
            _journalId = (int)dr["ID"];
            _bid = OpusConvertDBNull.NullToInt(dr["BID"]);
            _pid = OpusConvertDBNull.NullToInt(dr["PID"]);
            _kode = OpusConvertDBNull.NullToShort(dr["Kode"]);
            _date = OpusConvertDBNull.NullToDate(dr["Dato"]);
            _journalText = OpusConvertDBNull.NullToString(dr["Tekst"]);
            _status = OpusConvertDBNull.NullToString(dr["Status"]);
            string internalCode = OpusConvertDBNull.NullToString(dr["InternalCode"]);
            _internalCode = GetKelaCodeFromInternalCode(internalCode);
            _toothNo = OpusConvertDBNull.NullToShort(dr["Tann"]);
            _surface = OpusConvertDBNull.NullToInt(dr["Surface"]);
            _icd10Code = OpusConvertDBNull.NullToString(dr["ICD10"]);
            _materialText = OpusConvertDBNull.NullToString(dr["MaterialText"]);
            _codeY = OpusConvertDBNull.NullToInt(dr["CodeY"]);
            if (dr.IsNull("CodeX"))
            {
                _codeX = null;
            }
            else
            {
                // The CodeX column is read as a short and widened into the nullable int.
                _codeX = (short)dr["CodeX"];
            }
            if (dr.IsNull("BehDato"))
            {
                _treatmentDate = null;
            }
            else
            {
                _treatmentDate = (DateTime)dr["BehDato"];
            }
            return true;
        }

        private void BackgroundTask_PeriodicSyncOfEArchive(object source, ElapsedEventArgs e)
        {
            try
            {
                // When a pass is already running or the e-Archive cannot be used, the tick only
                // keeps the session alive; a failed refresh stops the timer, so periodic syncing
                // ends until something starts it again.
                if (IsSyncronizing || !_eraController.IsEArchiveOperationsPossible())
                {
                    if (_eraController.IsLoggedIn)
                    {
                        if (!_eraController.RefreshSession())
                        {
                            _syncTimer.Stop();
                        }
                    }
                    return;
                }

                IsSyncronizing = true;
                // The timer is stopped for the length of the pass so ticks do not pile up while
                // rows are being sent.
                _syncTimer.Stop();
                ResetErrorMessages();
                // The interim flag makes a locked session (409) return false quietly, without
                // asking the user.
                if (!IsSessionStatusOk(true))
                {
                    IsSyncronizing = false;
                    return;
                }

                SyncEArchive_Journal_MainTask();

                if (_errorMessages.Count > 0)
                {
                    // A session error found in the collected errors ends the pass without
                    // restarting the timer and without showing the other errors.
                    if (!AreSyncErrorsOk())
                    {
                        IsSyncronizing = false;
                        return;
                    }

                    ShowErrorMessageToUser();
                }
                // The timer is started again only after a pass that reached this point, including
                // one whose non-session errors were shown.
                _syncTimer.Start();

                IsSyncronizing = false;
            }
            catch (Exception exc)
            {
                _syncTimer.Stop();
                // An exception stops periodic syncing and is reported through the error list like
                // any other failure.
                AddErrorMessage(OperationType.Unknown, exc.Message);
                ShowErrorMessageToUser();
                IsSyncronizing = false;
            }

        }

        private bool IsSessionStatusOk(bool isInterimSync, DoWorkEventArgs e = null)
        {
            int errorCode = 0;
            string errorMessage = "";
            // A healthy session returns true at once; otherwise the error code is handled by the
            // overload, with a throwaway result object when the caller has none.
            if (_eraController.CheckSessionStatus(ref errorCode, ref errorMessage))
            {
                return true;
            }

            if (e == null)
            {
                e = new DoWorkEventArgs(0);
                e.Result = new EArchiveWorkResult();
            }
            return IsSessionStatusOk(errorCode, errorMessage, e, isInterimSync);
        }

        private bool IsSessionStatusOk(int errorCode, string errorMessage, DoWorkEventArgs e, bool isInterimSync)
        {
            // Code 0 counts as success even when the first check failed.
            if (errorCode == 0)
            {
                return true;
            }

            // Prompts need the UI thread, so the method reruns itself there through Invoke and
            // returns the bool that run produced.
            if (_hostWindow.InvokeRequired)
            {
                return (bool)_hostWindow.Invoke(new Func<bool>(delegate()
                {
                    return IsSessionStatusOk(errorCode, errorMessage, e, isInterimSync);
                }));
            }

            EArchiveWorkResult result = (EArchiveWorkResult)e.Result;
            // Code 407 always ends the session and marks it killed; the user may then start a new
            // login, in which case the caller is told not to change actor or view.
            if (errorCode == 407)
            {
                _eraController.CloseOrKillCurrentSession(errorCode);
                ResetSessionParameters();
                result.EraSessionWasKilled = true;
                if (UserMessage.ShowQuestion(_hostWindow, Properties.Resources.EArchiveSync_SessionHasExpired) == System.Windows.Forms.DialogResult.Yes)
                {
                    result.DoNotChangeActorOrView = true;
                    _eraController.RaiseStartLoginFromOpus();
                }
            }
            else if (errorCode == 409)
            {
                // During an interim sync a locked session only stops the pass; during a foreground
                // sync the user may unlock the session or have it closed.
                if (isInterimSync)
                {
                    return false;
                }

                if (UserMessage.ShowQuestion(_hostWindow, Properties.Resources.EArchiveSync_SessionIsLocked) == System.Windows.Forms.DialogResult.Yes)
                {
                    result.DoNotChangeActorOrView = true;
                    _eraController.ShowUnlockScreen();
                }
                else
                {
                    _eraController.CloseOrKillCurrentSession(errorCode);
                    ResetSessionParameters();
                    result.EraSessionWasKilled = true;
                }
            }
            else if (UserMessage.ShowQuestion(_hostWindow, string.Format(Properties.Resources.EArchiveSync_SessionError, errorCode.ToString() + " " + errorMessage)) == System.Windows.Forms.DialogResult.Yes)
            {
                // Any other code asks the user, and on Yes closes the session, passing 409 as the
                // code.
                _eraController.CloseOrKillCurrentSession(409);
                ResetSessionParameters();
                result.EraSessionWasKilled = true;
            }

            // After any non-zero code the result is false, whatever the user chose.
            return false;
        }

        public void BackgroundTask_SyncEArchive_Journal(object sender, DoWorkEventArgs e, Form hostWindow)
        {
            bool success = false;
            try
            {
                if (IsSyncronizing || !_eraController.IsEArchiveOperationsPossible())
                {
                    return;
                }

                _hostWindow = hostWindow;
                // The worker argument must be a boxed int; 2 marks the last sync, which also saves
                // or cancels the pending entry and does not restart the timer.
                bool lastSync = ((int)e.Argument == 2);
                IsSyncronizing = true;
                _syncTimer.Stop();
                ResetErrorMessages();
                // Passing the worker's event args lets the session handling record on e.Result
                // whether the session was killed or the view must stay; e.Result must already hold
                // an EArchiveWorkResult.
                if (!IsSessionStatusOk(false, e))
                {
                    IsSyncronizing = false;
                    return;
                }

                success = SyncEArchive_Journal_MainTask(lastSync);

                if (_errorMessages.Count > 0)
                {
                    if (!AreSyncErrorsOk(e, false))
                    {
                        IsSyncronizing = false;
                        return;
                    }

                    ShowErrorMessageToUser();
                }

                // Intermediate syncs restart the timer; a successful last sync clears all entry
                // state so no pending entry is carried over.
                if (!lastSync)
                {
                    _syncTimer.Start();
                }
                else if (success)
                {
                    ResetSessionParameters();
                }
                // The outcome is written into the worker's result object for the caller to read
                // after the worker completes.
                EArchiveWorkResult result = (EArchiveWorkResult)e.Result;
                result.HasResult = true;
                result.Result = success;
                IsSyncronizing = false;
            }
            catch (Exception exc)
            {
                _syncTimer.Stop();
                AddErrorMessage(OperationType.Unknown, exc.Message);
                ShowErrorMessageToUser();
                EArchiveWorkResult result = (EArchiveWorkResult)e.Result;
                result.HasResult = true;
                result.Result = false;
                IsSyncronizing = false;
            }

        }

        private bool AreSyncErrorsOk()
        {
            // The timer path has no worker args, so a throwaway result object receives the session
            // flags.
            DoWorkEventArgs e = new DoWorkEventArgs(0);
            e.Result = new EArchiveWorkResult();
            return AreSyncErrorsOk(e, true);
        }

        private bool AreSyncErrorsOk(DoWorkEventArgs e, bool isInterimSync = false)
        {
            // Only the first e-Archive protocol error with code 407 or 409 is acted on, through
            // the session handling; other errors return true and are only shown.
            foreach (EArchiveErrorItem error in _errorMessages)
            {
                if (error.ErrorType == Rallavik.EPrescription.Finnish.ErrorType.EraProtocol)
                {
                    if (error.ErrorCode == 407)
                    {
                        return IsSessionStatusOk(407, "", e, isInterimSync);
                    }
                    else if (error.ErrorCode == 409)
                    {
                        return IsSessionStatusOk(409, "", e, isInterimSync);
                    }
                }
            }
            return true;
        }

        private void AddErrorMessage(string message)
        {
            // Free-text errors get the Unknown type and carry no e-Archive error details.
            EArchiveErrorItem item = new EArchiveErrorItem(OperationType.Unknown);
            item.Message = message;
            _errorMessages.Add(item);
        }

        private void AddErrorMessage(OperationType type, string exceptionMessage = "")
        {
            string msg = string.Empty;

            EArchiveErrorItem item = new EArchiveErrorItem(type);
            /*
             * Appropriate error message is not yet returned by ERA at file handling.
             * The exception message is returned instead because it is so informative.
             */
            if (!string.IsNullOrWhiteSpace(exceptionMessage))
            {
                msg = "An exception occurred:\n";
                // Example: a 250-character exception message is cut to its first 200 characters
                // followed by "..."; shorter messages are kept whole.
                string exc = (exceptionMessage.Length > 200) ? exceptionMessage.Substring(0, 200) + "..." : exceptionMessage;
                msg += exc;
            }
            else
            {
                // Without an exception message the controller's latest error details are copied
                // in, which supplies the code and type AreSyncErrorsOk inspects.
                item.CopyFrom(_eraController.ErrorDetails);
                msg = item.ErrorMessage;
                if (type == OperationType.Delete)
                {
                    // Delete errors show only the journal ID, because a delete loads no journal
                    // text; insert and update errors also show the date and text.
                    msg += "\n" + GetShortJournalRowInfo(true);
                }
                else if (type == OperationType.Insert || type == OperationType.Update)
                {
                    msg += "\n" + GetShortJournalRowInfo();
                }
            }
            item.Message = msg;
            _errorMessages.Add(item);
        }

        private void ShowErrorMessageToUser()
        {
            if (_hostWindow.InvokeRequired)
            {
                // The error box needs the UI thread; the method reruns itself there and returns
                // once Invoke finishes.
                _hostWindow.Invoke(new MethodInvoker(delegate()
                {
                    ShowErrorMessageToUser();
                }));
                return;
            }
            StringBuilder sb = new StringBuilder();
            // All collected errors go into one message, each followed by a blank line.
            sb.Append("Error(s) occurred during e-archive synchronization for journal:\n\n");
            foreach (EArchiveErrorItem error in _errorMessages)
            {
                sb.AppendLine(error.Message);
                sb.AppendLine("");
            }
            UserMessage.ShowError(_hostWindow, sb.ToString());
        }

        public void ResetSessionParameters()
        {
            // Clears only the entry state, including the pending entry; row fields and the error
            // list are left as they are.
            _editResponse = null;
            _pendingEditResponse = null;
            _defaultServiceEventOid = string.Empty;
            _serviceEventOid = string.Empty;
            _serviceEventDate = DateTime.Now;
            _statusId = string.Empty;
            _pendingStatusId = string.Empty;
            _currentStatusId = string.Empty;
            _currentEntryOid = string.Empty;
        }

        public bool SyncEArchive_Journal_MainTask(bool lastSync = false)
        {
            OpusGlobal global = OpusGlobal.Instance();
            int actorId = global.ActiveCustomer.ActorID;
            int bid = global.ActiveEmployee.ELID;
            bool syncFailed = false;
            // Reads the unsent sync rows for the active customer's actor ID, the pending status ID
            // and the logged-in employee's ELID.
            DataSet dsUnsent = _dataController.GetUnsentJournalRows(actorId, _pendingStatusId, bid);
            Guid treatmentGuid = Guid.Empty;
            foreach (DataRow dr in dsUnsent.Tables[0].Rows)
            {
                int journalId = OpusConvertDBNull.NullToInt(dr["Journal_ID"]);
                DateTime journalDate = OpusConvertDBNull.NullToDate(dr["Dato"]);
                int patientId = OpusConvertDBNull.NullToInt(dr["PID"]);
                int opusCode = OpusConvertDBNull.NullToInt(dr["OpusCode"]);
                // Original tooth and surface are taken from the sync row before any handler runs,
                // so modify and delete handlers can undo what was last sent.
                _originalToothNo = OpusConvertDBNull.NullToInt(dr["ToothNo"]);
                _originalSurface = OpusConvertDBNull.NullToInt(dr["Surface"]);
                Guid currentTreatmentGuid = OpusConvertDBNull.NullToGuid(dr["TreatmentGuid"]);
                string statusId = OpusConvertDBNull.NullToString(dr["Status_ID"]);
                string entryOid = OpusConvertDBNull.NullToString(dr["Entry_OID"]);
                string serviceEventOid = OpusConvertDBNull.NullToString(dr["ServiceEvent_OID"]);
                string specificOid = OpusConvertDBNull.NullToString(dr["Specific_OID"]);
                bool isUpdated = OpusConvertDBNull.NullToBool(dr["IsUpdated"]);
                bool isDeleted = OpusConvertDBNull.NullToBool(dr["IsDeleted"]);

                // Rows sharing a treatment guid are handled together once by
                // HandleMultiRowTreatment; only rows that directly follow with the same guid are
                // skipped, and a different guid clears the remembered one.
                if (treatmentGuid != Guid.Empty)
                {
                    if (treatmentGuid == currentTreatmentGuid)
                    {
                        continue;   // The row has already been handled
                    }
                    treatmentGuid = Guid.Empty;
                }

                // Each row first opens or reuses the right entry, because every handler edits the
                // cached entry; a failure here stops the pass and the entry is not saved.
                if (!HandleEntryObject(statusId, entryOid, serviceEventOid, dsUnsent, patientId, journalDate))
                {
                    syncFailed = true;
                    break;
                }

                if (currentTreatmentGuid != Guid.Empty)
                {
                    treatmentGuid = currentTreatmentGuid;

                    bool primaryDeleteAttempted = false;    // Reference parameters that will be set in HandleMultiRowTreatment
                    bool primaryDeleteSucceeded = false;
                    HandleMultiRowTreatment(currentTreatmentGuid, dsUnsent.Tables[0], ref primaryDeleteAttempted,
                        ref primaryDeleteSucceeded);

                    // Only a failed hand-over of a primary item stops the pass; other row failures
                    // are recorded and the loop continues.
                    if (primaryDeleteAttempted && !primaryDeleteSucceeded)
                    {
                        syncFailed = true;
                        break;
                    }
                }
                else if (isDeleted)
                {
                    if (!string.IsNullOrWhiteSpace(specificOid))
                    {
                        bool success;   // Output parameter that will be set in DeleteOfPrimaryItem
                        // True means the row was a primary treatment or diagnosis and was handled;
                        // success then tells whether the hand-over worked. False means it was not
                        // a primary item, or no successor existed, and the row is deleted normally
                        // below.
                        if (DeleteOfPrimaryItem(journalId, opusCode, specificOid, dsUnsent.Tables[0], out success))
                        {
                            if (success)
                            {
                                continue;
                            }
                            syncFailed = true;
                            break;
                        }
                    }
                    DeleteJournalRow(journalId, opusCode, _originalToothNo);
                }
                else if (string.IsNullOrWhiteSpace(statusId))   // not inserted into e-Archive yet
                {
                    // Rows never sent are loaded fresh from the journal, since the sync row holds
                    // only IDs and codes, and are sent as new with a single-tooth list.
                    GtalsaNixRowData(journalId);
                    SetAdditionalData(null);
                    AddNewJournalRow(true);
                }
                else if (isUpdated)
                {
                    // Updated rows are reloaded and modified in the same way.
                    GtalsaNixRowData(journalId);
                    SetAdditionalData(null);
                    ModifyJournalRow();
                }
            }

            if (!syncFailed)
            {
                // The last entry opened in the loop is saved only when no row broke the loop; the
                // pending entry is saved only on the last sync and only after that save succeeded.
                syncFailed = !SaveEntryObject();
                if (!syncFailed & lastSync)
                {
                    syncFailed = !SavePendingEntry();
                }
            }
            // The cached entry is always dropped, so the next pass starts by opening an entry
            // again.
            _editResponse = null;
            return !syncFailed;
        }

        private bool DeleteOfPrimaryItem(int journalId, int opusCode, string specificOid, 
            DataTable syncTable, out bool success)
        {
            if ((opusCode >= 24000) && (opusCode < 30000))
            {
                if (IsPrimaryTreatment(specificOid))
                {
                    // A count of one means the primary is the only treatment, so there is no
                    // successor and the row is left to the normal delete.
                    if (_editResponse.SuccessResult.EditDentalStatus.Treatments.Count <= 1)
                    {
                        success = false;
                        return false;   // No other treatment to take over as the primary treatment
                    }
                    success = DeletePrimaryTreatment(journalId, specificOid, syncTable);
                    return true;
                }
            }
            else if ((opusCode >= 10000) && (opusCode < 13000))
            {
                if (IsPrimaryDiagnosis(specificOid))
                {
                    // The first secondary diagnosis in the entry takes over the primary role; with
                    // none, the normal delete path runs.
                    EntrySectionContent secondaryDiagnosis = GetFirstAvailableSecondaryDiagnosis(specificOid);
                    if (secondaryDiagnosis == null)
                    {
                        success = false;
                        return false;   // No secondary diagnosis to take over as the primary diagnosis
                    }
                    success = DeletePrimaryDiagnosis(journalId, specificOid, syncTable, secondaryDiagnosis);
                    return true;
                }
            }

            // Other code ranges, and items that are not primary, report false so the caller
            // deletes them normally.
            success = false;
            return false;
        }

        private bool DeletePrimaryDiagnosis(int primaryJournalId, string primaryOid, DataTable syncTable, 
            EntrySectionContent secondaryDiagnosis)
        {
            EntrySectionContent primaryDiagnosis = GetDentalContent(primaryOid);
            // Both sections must be coded diagnoses; a text section in either role stops the
            // hand-over with an error.
            if (!(primaryDiagnosis.Type == StructuredContentType.Diagnosis.ToString().ToLower()) ||
                !(secondaryDiagnosis.Type == StructuredContentType.Diagnosis.ToString().ToLower()))
            {
                AddErrorMessage("DeletePrimaryDiagnosis: Unexpected format of Diagnosis data.");
                return false;
            }

            string secondaryOid = secondaryDiagnosis.Oid;
            DataSet dsSecondary = _dataController.GetRowsForSpecificOid(secondaryOid);
            // The successor must have a sync row; when none is found the hand-over fails without
            // an error message.
            if (dsSecondary.Tables[0].Rows.Count == 0)
            {
                return false;
            }

            int secondaryJournalId = OpusConvertDBNull.NullToInt(dsSecondary.Tables[0].Rows[0]["Journal_ID"]);

            // Instead of deleting the primary section, its content is replaced by the secondary
            // diagnosis, now marked primary, and the secondary section is deleted; the primary OID
            // survives and from now on belongs to the successor's journal row, in the database and
            // in the in-memory table.
            primaryDiagnosis.Diagnosis2 = secondaryDiagnosis.Diagnosis2;
            primaryDiagnosis.Diagnosis2.Primarity = DiagnosisPrimarity.Primary.ToString().ToLower();
            bool success = _eraController.EditDentalContentInEArchive(_statusId, primaryDiagnosis);
            if (success)
            {
                success = _eraController.DeleteDentalContentInEArchive(_statusId, secondaryOid);
                if (success)
                {
                    _dataController.SetSpecificOid(secondaryJournalId, primaryOid);
                    UpdateSyncTable(syncTable, secondaryJournalId, primaryOid);
                    // The deleted primary's own journal row leaves the sync table only after both
                    // remote calls succeeded.
                    _dataController.DeleteJournalRowFromEArchive(primaryJournalId);
                    DeleteDentalContentFromEntryObject(secondaryDiagnosis);
                }
            }

            if (!success)
            {
                AddErrorMessage(OperationType.Delete);
            }
            return success;
        }

        private EntrySectionContent GetFirstAvailableSecondaryDiagnosis(string primaryOid)
        {
            foreach (EntryContentSection section in _editResponse.SuccessResult.EditDentalStatus.ContentSections)
            {
                foreach (EntrySectionContent content in section.Contents)
                {
                    if (content.Type == StructuredContentType.Diagnosis.ToString().ToLower())
                    {
                        if (content.Oid != primaryOid)
                        {
                            if (content.Diagnosis2.Primarity == DiagnosisPrimarity.Secondary.ToString().ToLower())
                            {
                                return content;
                            }
                        }
                    }
                }
            }
            return null;
        }

        private bool IsPrimaryDiagnosis(string specificOid)
        {
            EntrySectionContent content = GetDentalContent(specificOid);
            if (content != null)
            {
                if (content.Type == StructuredContentType.Diagnosis.ToString().ToLower())
                {
                    if (content.Diagnosis2.Primarity == DiagnosisPrimarity.Primary.ToString().ToLower())
                    {
                        return true;
                    }
                }
            }
            return false;
        }

        private bool DeletePrimaryTreatment(int primaryJournalId, string primaryOid, DataTable syncTable)
        {
            StructuredContentContainer primaryTreatment = GetTreatment(primaryOid);
            // The successor is the first secondary treatment in the entry; DeleteOfPrimaryItem has
            // checked that another treatment exists.
            StructuredContentContainer secondaryTreatment = GetRandomSecondaryTreatment(primaryOid);
            string secondaryOid = secondaryTreatment.Oid;

            DataSet dsSecondary = _dataController.GetRowsForSpecificOid(secondaryOid);
            if (dsSecondary.Tables[0].Rows.Count == 0)
            {
                return false;
            }
            DataRow dr = dsSecondary.Tables[0].Rows[0];

            int secondaryJournalId = OpusConvertDBNull.NullToInt(dr["Journal_ID"]);
            Guid secondaryTreatmentGuid = OpusConvertDBNull.NullToGuid(dr["TreatmentGuid"]);
            bool secondaryIsDeleted = OpusConvertDBNull.NullToBool(dr["IsDeleted"]);

            DataSet dsTreatment = null;
            // For a multi-tooth successor all rows of its treatment guid are fetched, both to
            // rebuild its tooth list and to repoint all their OIDs afterwards.
            if (secondaryTreatmentGuid != Guid.Empty)
            {
                dsTreatment = _dataController.GetEArchiveRowsFor(secondaryTreatmentGuid, false);
            }

            bool success = true;

            // A successor that is itself flagged as deleted is not copied into the primary
            // container; only the delete and the OID repointing below run.
            if (!secondaryIsDeleted)
            {
                // Loads the successor's journal row into the fields so GetDentalTreatment2
                // rebuilds its treatment; the original tooth and surface still hold the deleted
                // primary row's values, which CorrectDentalStatusForTreatment uses below.
                GtalsaNixRowData(secondaryJournalId);
                if (secondaryTreatmentGuid == Guid.Empty)
                {
                    SetAdditionalData(null);
                }
                else
                {
                    List<int> toothList = new List<int>();
                    foreach (DataRow dataRow in dsTreatment.Tables[0].Rows)
                    {
                        toothList.Add(OpusConvertDBNull.NullToInt(dataRow["ToothNo"]));
                    }
                    SetAdditionalData(toothList, secondaryTreatmentGuid);
                }

                SCTreatment2B newPrimaryTreatment = null;    // ref parameter, will be set by the dental treatment
                DentalTreatmentDetails primaryTreatmentDetails = null;
                GetDentalTreatment2(ref newPrimaryTreatment, ref primaryTreatmentDetails);

                // The rebuilt successor treatment is written into the primary container and marked
                // primary, so the primary OID survives with the successor's content.
                primaryTreatment.Treatment2 = newPrimaryTreatment;
                newPrimaryTreatment.Primarity = DiagnosisPrimarity.Primary.ToString().ToLower();
                success = _eraController.EditDentalTreatmentInEArchive(_statusId, primaryTreatment, primaryTreatmentDetails);
            }

            if (success)
            {
                /*
                * If the original toothNo and surface have been recorded in the tables, call a method to set the 
                * original dental status of the tooth and surface to something, for example "0" - no caries
                * or "1" - caries, interfdace not reached etc before deleting the e-Archive record.
                */
                if (!CorrectDentalStatusForTreatment(OperationType.Delete))
                {
                    return false;
                }
                // The successor's own treatment record is then deleted, since its content now
                // lives under the primary OID.
                Response<DeleteDentalTreatmentResponse> response = _eraController.DeleteDentalTreatmentInEArchive(_statusId, secondaryOid);
                success = (response != null) && response.IsSuccess;

                if (success)
                {
                    // A single-row successor gets the primary OID on its own row; a multi-row
                    // successor gets it on every row of its guid, both in the database and in the
                    // in-memory sync table.
                    if (secondaryTreatmentGuid == Guid.Empty)
                    {
                        _dataController.SetSpecificOid(secondaryJournalId, primaryOid);
                        UpdateSyncTable(syncTable, secondaryJournalId, primaryOid);
                    }
                    else
                    {
                        foreach (DataRow dataRow in dsTreatment.Tables[0].Rows)
                        {
                            _dataController.SetSpecificOid((int)dataRow["Journal_ID"], primaryOid);
                            UpdateSyncTable(syncTable, (int)dataRow["Journal_ID"], primaryOid);
                        }
                    }

                    _dataController.DeleteJournalRowFromEArchive(primaryJournalId);
                    // The successor's container leaves the cached entry; the primary container
                    // stays and now holds the successor's treatment.
                    _editResponse.SuccessResult.EditDentalStatus.Treatments.Remove(secondaryTreatment);
                }
            }

            if (!success)
            {
                AddErrorMessage(OperationType.Delete);
            }
            return success;
        }

        private void UpdateSyncTable(DataTable syncTable, int secondaryJournalId, string specificOid)
        {
            // Updates only the in-memory table so later iterations of the sync loop see the new
            // OID; only the first row with the journal ID is changed.
            foreach (DataRow dataRow in syncTable.Rows)
            {
                if (OpusConvertDBNull.NullToInt(dataRow["Journal_ID"]) == secondaryJournalId)
                {
                    dataRow["Specific_OID"] = specificOid;
                    return;
                }
            }
        }

        private StructuredContentContainer GetRandomSecondaryTreatment(string primaryOid)
        {
            // Returns the first treatment in list order whose OID differs from the primary and
            // which is marked secondary, or null when none exists.
            foreach (StructuredContentContainer treatment in _editResponse.SuccessResult.EditDentalStatus.Treatments)
            {
                if (treatment.Oid != primaryOid)
                {
                    if (treatment.Treatment2.Primarity == DiagnosisPrimarity.Secondary.ToString().ToLower())
                    {
                        return treatment;
                    }
                }
            }
            return null;
        }

        private bool IsPrimaryTreatment(string specificOid)
        {
            StructuredContentContainer treatment = GetTreatment(specificOid);
            if (treatment != null)
            {
                // Compares the lower-cased primarity value; an OID not found in the cached entry
                // counts as not primary.
                return (treatment.Treatment2.Primarity == DiagnosisPrimarity.Primary.ToString().ToLower());
            }
            return false;
        }

        private StructuredContentContainer GetTreatment(string specificOid)
        {
            // Searches only the cached entry opened by HandleEntryObject; null when the OID is not
            // there.
            foreach (StructuredContentContainer treatment in _editResponse.SuccessResult.EditDentalStatus.Treatments)
            {
                if (treatment.Oid == specificOid)
                {
                    return treatment;
                }
            }
            return null;
        }

        private string GetServiceEventForDate(int patientId, DateTime journalDate)
        {
            // Returns the first column of the first service event found for the patient and date,
            // or an empty string when there is none.
            DataSet ds = _dataController.GetExistingServiceEventsForPatientAndDate(patientId, journalDate);
            if (ds.Tables[0].Rows.Count == 0)
            {
                return string.Empty;
            }
            return (string)ds.Tables[0].Rows[0][0];
        }

        private bool HandleEntryObject(string statusId, string entryOid, string serviceEventOid,
            DataSet dsUnsent, int patientId, DateTime journalDate)
        {
            bool isNewPendingEntry = false;
            // With an entry already open, a row for the pending status goes on using it, but only
            // when the open entry was not opened for a specific status.
            if (_editResponse != null)
            {
                // We are working with an old pending entry object - normal continuation
                if (string.IsNullOrWhiteSpace(_currentStatusId) &&
                    !string.IsNullOrWhiteSpace(_pendingStatusId) &&
                    (statusId == _pendingStatusId))
                {
                    return true;
                }

                // Save current entry due to change
                if ((_currentStatusId != statusId) ||
                    (_currentEntryOid != entryOid) ||
                    (_serviceEventDate.Date != journalDate.Date))
                {
                    // When the status ID, the entry OID or the service event's day differs from
                    // the open entry, the open entry is saved first; the cached response is
                    // dropped even when the save fails, and a failed save stops the pass.
                    bool success = SaveEntryObject();
                    _editResponse = null;
                    if (!success)
                    {
                        return false;
                    }
                }
            }

            // Edit parameters are ignored when either statusId or entryOid is given
            if (_editResponse == null)
            {
                _serviceEventOid = serviceEventOid;
                // An entry OID means the entry was saved before; it is reopened for editing and
                // can never be the pending entry.
                if (!string.IsNullOrWhiteSpace(entryOid))
                {
                    DentalStatusEditMode editMode = DentalStatusEditMode.Edit_existing;
                    _editResponse = _eraController.EditDentalStatus(out _defaultServiceEventOid, ref _serviceEventOid,
                        editMode, "", entryOid);
                    _pendingEditResponse = null; // Modified existing record can not be a pending object
                }
                else if (!string.IsNullOrWhiteSpace(statusId))
                {
                    // A known status ID reuses the cached pending response when it matches;
                    // otherwise the unfinished status is continued remotely and remembered as
                    // pending when its ID is the pending one.
                    if ((statusId == _pendingStatusId) &&
                        (_pendingEditResponse != null))
                    {
                        _editResponse = _pendingEditResponse;   // Use a pending entry object
                    }
                    else
                    {
                        DentalStatusEditMode editMode = DentalStatusEditMode.Continue_unfinished;
                        _editResponse = _eraController.EditDentalStatus(out _defaultServiceEventOid, ref _serviceEventOid,
                            editMode, statusId, "");
                        if (statusId == _pendingStatusId)
                        {
                            _pendingEditResponse = _editResponse;
                        }
                        else
                        {
                            _pendingEditResponse = null;
                        }
                    }
                }
                else
                {
                    // A row with neither status nor entry ID joins the pending entry when one
                    // exists and the row is dated today; the cached pending response is reused, or
                    // the pending status is continued remotely.
                    if (!string.IsNullOrWhiteSpace(_pendingStatusId) &&
                        (journalDate.Date == DateTime.Now.Date))
                    {
                        if (_pendingEditResponse != null)
                        {
                            _editResponse = _pendingEditResponse;   // Use the pending entry object
                        }
                        else
                        {
                            DentalStatusEditMode editMode = DentalStatusEditMode.Continue_unfinished;
                            statusId = _pendingStatusId;
                            // The default service event from the last edit call is preferred;
                            // without one the current OID is kept.
                            _serviceEventOid = string.IsNullOrWhiteSpace(_defaultServiceEventOid) ? _serviceEventOid : _defaultServiceEventOid;
                            _editResponse = _eraController.EditDentalStatus(out _defaultServiceEventOid, ref _serviceEventOid,
                                editMode, statusId, "");
                            _pendingEditResponse = _editResponse;
                        }
                    }
                    else if (_serviceEventDate.Date != journalDate.Date)
                    {
                        // A row from another day needs its own service event: an existing event
                        // for that patient and date is used, otherwise one is created; when
                        // neither gives an OID no entry is opened and the failure branch below
                        // runs.
                        _editResponse = null;
                        string newServiceEventOid = GetServiceEventForDate(patientId, journalDate);
                        if (string.IsNullOrWhiteSpace(newServiceEventOid))
                        {
                            newServiceEventOid = _eraController.CreateServiceEvent(journalDate);
                        }
                        if (!string.IsNullOrWhiteSpace(newServiceEventOid))
                        {
                            DentalStatusEditMode editMode = DentalStatusEditMode.New_partial;
                            // The Select filter keeps unsent rows with code 24000 and no IDs;
                            // Field<DateTime> then needs a non-null Dato in each matching row.
                            // Matching exams for the day switch the new entry to the full mode
                            // when HasUnsetExamsForFullDentalStatus agrees.
                            IEnumerable<DataRow> dsUnsentExams = dsUnsent.Tables[0]
                                .Select("Status_ID IS NULL AND Entry_OID IS NULL AND OpusCode = 24000")
                                .Where(row => row.Field<DateTime>("Dato").Date == journalDate.Date);
                            if ((dsUnsentExams.Count() > 0) &&
                                (HasUnsetExamsForFullDentalStatus(dsUnsentExams.ToArray())))
                            {
                                editMode = DentalStatusEditMode.New_full;
                            }
                            _serviceEventOid = newServiceEventOid;
                            _editResponse = _eraController.EditDentalStatus(out _defaultServiceEventOid, ref _serviceEventOid,
                                editMode, "", "");
                        }
                    }
                    else
                    {
                        // Remaining case: a new entry on the current service event day; it becomes
                        // the pending entry, with exams counted for today's date and the service
                        // event left for the controller to choose.
                        isNewPendingEntry = true;
                        DentalStatusEditMode editMode = DentalStatusEditMode.New_partial;
                        IEnumerable<DataRow> dsUnsentExams = dsUnsent.Tables[0]
                            .Select("Status_ID IS NULL AND Entry_OID IS NULL AND OpusCode = 24000")   // Clinical Examination
                            .Where(row => row.Field<DateTime>("Dato").Date == DateTime.Now.Date);
                        if ((dsUnsentExams.Count() > 0) &&
                            (HasUnsetExamsForFullDentalStatus(dsUnsentExams.ToArray())))
                        {
                            editMode = DentalStatusEditMode.New_full;
                        }
                        _serviceEventOid = string.Empty;
                        _editResponse = _eraController.EditDentalStatus(out _defaultServiceEventOid, ref _serviceEventOid,
                            editMode, "", "");
                    }
                }
                /*
                 * Handle response
                 */
                if ((_editResponse == null) ||
                    (!_editResponse.IsSuccess))
                {
                    // Any failure to open resets the entry state and forgets the pending response
                    // when it was the one being opened, so the next attempt starts clean.
                    AddErrorMessage(OperationType.Edit);
                    if (statusId == _pendingStatusId)
                    {
                        _pendingEditResponse = null;
                    }
                    _editResponse = null;
                    _serviceEventOid = string.Empty;
                    _serviceEventDate = DateTime.Now;
                    _statusId = string.Empty;
                    return false;
                }
                // The status ID comes from the response, and the service event OID and date from
                // the controller after the call.
                _statusId = _editResponse.SuccessResult.EditDentalStatus.StatusId;
                _serviceEventOid = _eraController.GetServiceEventOid();
                _serviceEventDate = _eraController.GetServiceEventDate();
                _currentStatusId = statusId;
                _currentEntryOid = entryOid;

                // Recording the new entry as pending makes SaveEntryObject leave it open on normal
                // passes until the last sync saves it.
                if (isNewPendingEntry)
                {
                    _pendingStatusId = _statusId;
                    _pendingEditResponse = _editResponse;
                }
            }
            return true;
        }

        private bool SavePendingEntry()
        {
            if (string.IsNullOrWhiteSpace(_pendingStatusId))
            {
                return true;
            }

            // The open entry has already been saved by the caller, so the pending status is
            // reopened by ID; the null data set is not read on that path, because the status
            // branch never uses it.
            _editResponse = null;
            string serviceEventOid = string.IsNullOrWhiteSpace(_defaultServiceEventOid) ? _serviceEventOid : _defaultServiceEventOid;
            return HandleEntryObject(_pendingStatusId, "", serviceEventOid, null, 0, DateTime.Now) && SaveEntryObject(true);
        }

        private bool SaveEntryObject(bool savePending = false)
        {
            // No open entry means nothing to save, which counts as success.
            if (_editResponse == null)
            {
                return true;
            }

            bool isNewEntry = string.IsNullOrWhiteSpace(_currentEntryOid);
            // On a normal pass a new pending entry stays open so more of today's rows can join it.
            if ((!savePending) &&
                isNewEntry &&
                (_statusId == _pendingStatusId))
            {
                // if there are records for the pending status, save the entry,
                // otherwise nothing to save yet
                return true;
            }

            bool success = false;
            // On the final save a pending entry that no sync row references is cancelled instead
            // of being saved as an empty entry.
            if (savePending &&
                isNewEntry &&
                (_statusId == _pendingStatusId) &&
                (_dataController.GetRowsForStatusId(_pendingStatusId).Tables[0].Rows.Count == 0))
            {
                success = _eraController.CancelDentalStatusEditInEArchive(_pendingStatusId);
                if (!success)
                {
                    AddErrorMessage(OperationType.Edit);
                }
                return success;
            }

            // Saving fills _currentEntryOid by ref; for a new entry that OID is written to every
            // sync row of the status.
            success = _eraController.SaveDentalStatusInEArchive(ref _currentEntryOid, _statusId);
            if (success)
            {
                if (isNewEntry)
                {
                    _dataController.SetEntryOid(_statusId, _currentEntryOid);
                }
                // After saving, an entry no sync row refers to any more, for example because all
                // its rows were deleted, is deleted from the e-Archive.
                DeleteEmptyEntryObject();
            }
            else
            {
                int errorCode = _eraController.ErrorDetails.ErrorCode;
                if ((errorCode != 2102) && (errorCode != 419))  // do not notify the user about these errors
                {
                    AddErrorMessage(OperationType.Edit);
                }
                // The edit is cancelled after a failed save, and the method's result becomes the
                // cancel result, so a failed save followed by a successful cancel returns true.
                if (!(success = _eraController.CancelDentalStatusEditInEArchive(_statusId)))
                {
                    AddErrorMessage(OperationType.Edit);
                }
                if (isNewEntry)
                {
                    // Sync data of a new entry is cleared so its rows are sent again on a later
                    // pass; an existing entry is only deleted when it became empty.
                    _dataController.ClearSyncDataForStatusId(_statusId);
                }
                else
                {
                    DeleteEmptyEntryObject();
                }
            }

            if (!string.IsNullOrWhiteSpace(_defaultServiceEventOid))
            {
                // Every save or cancel reverts to the default service event and refreshes its
                // date, which HandleEntryObject compares with the next row's day.
                if (!_eraController.RevertToServiceEvent(_defaultServiceEventOid))
                {
                    AddErrorMessage(OperationType.Edit);
                }
                _serviceEventDate = _eraController.GetServiceEventDate();
            }

            return success;
        }

        private void DeleteEmptyEntryObject()
        {
            // The remote delete is attempted only when no sync row refers to the entry OID.
            if ((_dataController.GetRowsForEntryOid(_currentEntryOid).Tables[0].Rows.Count == 0) &&
                (!_eraController.DeleteDentalStatus(_currentEntryOid)))
            {
                AddErrorMessage(OperationType.Edit);
            }
        }

        private void HandleMultiRowTreatment(Guid treatmentGuid, DataTable syncTable, ref bool primaryDeleteAttempted,
            ref bool primaryDeleteSucceeded)
        {
            bool entryUpdateNeeded = false;
            bool itemWasUsedAsRepresentative = false;
            DataSet ds = _dataController.GetEArchiveRowsFor(treatmentGuid, false);
            DataTable innerSyncTable = ds.Tables[0];
            primaryDeleteAttempted = false;

            // Fewer than two live rows means the multi-tooth treatment is being removed. Example:
            // three rows of which two are flagged deleted leave one live row, so this branch runs.
            if (innerSyncTable.Select("IsDeleted IS NULL OR IsDeleted = 0").Length < 2)
            {
                for (int i = 0; i < innerSyncTable.Rows.Count; i++)
                {
                    // Only the first row goes through the e-Archive delete, with the primary
                    // hand-over when it applies, because all rows share one treatment record; the
                    // other rows only leave the sync table.
                    if (i == 0)
                    {
                        int journalId = OpusConvertDBNull.NullToInt(innerSyncTable.Rows[i]["Journal_ID"]);
                        int opusCode = OpusConvertDBNull.NullToInt(innerSyncTable.Rows[i]["OpusCode"]);
                        int toothNo = OpusConvertDBNull.NullToInt(innerSyncTable.Rows[i]["ToothNo"]);
                        string specificOid = OpusConvertDBNull.NullToString(innerSyncTable.Rows[i]["Specific_OID"]);
                        if (!string.IsNullOrWhiteSpace(specificOid))
                        {
                            bool success;
                            if (DeleteOfPrimaryItem(journalId, opusCode, specificOid, syncTable, out success))
                            {
                                primaryDeleteAttempted = true;
                                primaryDeleteSucceeded = success;
                                if (!success)
                                {
                                    // A failed hand-over returns at once, leaving the other rows
                                    // in the sync table for a later pass.
                                    return;
                                }
                            }
                        }
                        if (!primaryDeleteAttempted)
                        {
                            DeleteJournalRow(journalId, opusCode, toothNo);
                        }
                    }
                    else
                    {
                        int secondaryJournalId = OpusConvertDBNull.NullToInt(innerSyncTable.Rows[i]["Journal_ID"]);
                        _dataController.DeleteJournalRowFromEArchive(secondaryJournalId);
                    }
                }
                return;
            }

            // Get the list of teeth to be used in the treatment
            List<int> toothList = new List<int>();
            // The tooth list is built from live rows only, so a deleted row's tooth drops out of
            // the rebuilt treatment.
            DataRow[] drArray = innerSyncTable.Select("IsDeleted IS NULL OR IsDeleted = 0");
            foreach (DataRow dr in drArray)
            {
                toothList.Add(OpusConvertDBNull.NullToInt(dr["ToothNo"]));
            }

            foreach (DataRow dr in innerSyncTable.Rows)
            {
                int journalId = OpusConvertDBNull.NullToInt(dr["Journal_ID"]);
                string entryOid = OpusConvertDBNull.NullToString(dr["Entry_OID"]);
                string specificOid = OpusConvertDBNull.NullToString(dr["Specific_OID"]);
                bool isUpdated = OpusConvertDBNull.NullToBool(dr["IsUpdated"]);

                // A deleted row leaves the sync table and forces a rebuild of the treatment with
                // the remaining teeth.
                if (OpusConvertDBNull.NullToBool(dr["IsDeleted"]))
                {
                    entryUpdateNeeded = true;
                    _dataController.DeleteJournalRowFromEArchive(journalId);
                }
                else if (string.IsNullOrWhiteSpace(entryOid))
                {
                    // Get the status_id and service_event_oid to be used for handling the row
                    DataRow[] drArrayConnected = _dataController.GetEArchiveRowsFor(treatmentGuid, false)
                        .Tables[0].Select("Status_ID IS NOT NULL AND Status_ID <> ''");

                    // When no row is sent yet, the first unsent row sends the whole treatment with
                    // the full tooth list; the flag keeps a second row from sending it again if
                    // that send failed.
                    if ((drArrayConnected.Length == 0) &&
                        !itemWasUsedAsRepresentative)
                    {
                        itemWasUsedAsRepresentative = true;
                        GtalsaNixRowData(journalId);
                        SetAdditionalData(toothList, treatmentGuid);
                        AddNewJournalRow(true);
                    }
                    else if ((drArrayConnected.Length > 0) &&
                        string.IsNullOrWhiteSpace(specificOid))
                    {
                        // An unsent row of an already sent treatment is linked to it by copying
                        // the status ID, service event OID and specific OID of the first connected
                        // row.
                        string statusId = OpusConvertDBNull.NullToString(drArrayConnected[0]["Status_ID"]);
                        string serviceEventOid = OpusConvertDBNull.NullToString(drArrayConnected[0]["ServiceEvent_OID"]);
                        string connectedSpecificOid = OpusConvertDBNull.NullToString(drArrayConnected[0]["Specific_OID"]);
                        _dataController.UpdateJournalRowInSyncTable(journalId, statusId, serviceEventOid, connectedSpecificOid);
                    }
                }
                else if (isUpdated)
                {
                    entryUpdateNeeded = true;
                }
            }

            if (entryUpdateNeeded)
            {
                ds = _dataController.GetEArchiveRowsFor(treatmentGuid, false);
                // Any row carrying a status ID or entry OID serves as the representative whose
                // journal data and stored OID drive the edit.
                DataRow[] drArrayConnected = ds.Tables[0].Select("Status_ID <> '' OR Entry_OID <> ''");
                if (drArrayConnected.Length == 0)
                {
                    return; // No representative data for editing - this should not happen in practice
                }
                int journalId = OpusConvertDBNull.NullToInt(drArrayConnected[0]["Journal_ID"]);
                string specificOid = OpusConvertDBNull.NullToString(drArrayConnected[0]["Specific_OID"]);

                GtalsaNixRowData(journalId);
                SetAdditionalData(toothList, treatmentGuid);
                // The edit uses the full tooth list of live rows; on failure every row of the
                // treatment is flagged as updated, so the whole group is retried on the next pass.
                bool success = ModifyExistingJournalRowInEArchive(ref specificOid);
                bool isUpdated = !success;

                foreach (DataRow dr in ds.Tables[0].Rows)
                {
                    _dataController.StalsaNixRowIsUpdatedFlag((int)dr["Journal_ID"], isUpdated);
                    if (success)
                    {
                        // On success every row of the treatment gets the specific OID returned
                        // through the edit.
                        _dataController.SetSpecificOid((int)dr["Journal_ID"], specificOid);
                    }
                }
            }
            return;
        }

        public Guid? GetTreatmentGuidForJournalID(int journalID)
        {
            // Looks up the treatment guid stored for a journal row; the nullable result allows
            // rows without one.
            return _dataController.GetTreatmentGuidForJournalID(journalID);
        }

        /// <summary>
        /// Determines whether a specific executed treatment plan has all related to each other and ready for Syncronization. 
        /// </summary>
        /// <param name="treatmentGuid"></param>
        /// <returns></returns>
        public bool IsExecutedTreatmentPlanReadyForSync(Guid treatmentGuid)
        {
            // Delegates to the data controller; the sync logic here does not call it.
            return _dataController.IsExecutedTreatmentPlanReadyForSync(treatmentGuid);
        }

        /// <summary>
        /// Sets executed treatment plan ready for Syncronization.
        /// </summary>
        /// <param name="treatmentGuid"></param>
        /// <returns></returns>
        public int SetExecutedTreatmentPlanReadyForSync(Guid treatmentGuid)
        {
            // Delegates to the data controller and returns its integer result unchanged.
            return _dataController.SetExecutedTreatmentPlanReadyForSync(treatmentGuid);
        }

        public bool EArchiveIsActive()
        {
            // Instance wrapper around the controller's static flag.
            return FinnishEPrescriptionController.EArchiveIsActive;
        }

        /// <summary>
        /// Determines whether the specified journal row is a Laboratory code row.
        /// </summary>
        /// <param name="code"></param>
        /// <returns></returns>
        private bool IsLaboratoryCode(string code)
        {
            // Delegates to EArchiveCodeHelper; AddNewJournalRow and GetAdditionalInformationText
            // test these codes before the KELA check and the text prefix.
            return EArchiveCodeHelper.IsLaboratoryCode(code);
        }

        private bool IsTechnicianCode(string code)
        {
            // Delegates to EArchiveCodeHelper; used only together with the laboratory test in
            // AddNewJournalRow.
            return EArchiveCodeHelper.IsTechnicianCode(code);
        }

        private bool IsFillingCode(string code)
        {
            // Delegates to EArchiveCodeHelper; together with IsRootSurface it routes root-surface
            // fillings to a text section.
            return EArchiveCodeHelper.IsFillingCode(code);
        }

        /// <summary>
        /// Determines whether a code has been removed/expired.
        /// </summary>
        /// <param name="code"></param>
        /// <returns></returns>
        private bool IsExpiredCode(string code)
        {
            // Delegates to EArchiveCodeHelper; expired codes are sent and edited as text sections.
            return EArchiveCodeHelper.IsExpiredCode(code);
        }

        /*
         * Data access
         */

        /// <summary>
        /// Checks whether the given unsent examination rows require a full dental status.
        /// </summary>
        /// <param name="unsentExams"></param>
        /// <returns></returns>
        private bool HasUnsetExamsForFullDentalStatus(DataRow[] unsentExams)
        {
            // Receives only unsent code 24000 rows of one day with no status or entry ID; true
            // switches a new entry to the full edit mode.
            return _dataController.HasUnsetExamsForFullDentalStatus(unsentExams);
        }

        /// <summary>
        /// Checks if the code is a kela code aka an internal code.
        /// </summary>
        /// <param name="code"></param>
        /// <returns></returns>
        private bool IsKelaCode(string code)
        {
            // Looked up in the database on every call; a false result sends treatment-range rows
            // as user-defined text.
            return _dataController.IsKelaCode(code);
        }

        /// <summary>
        /// Gets the kela code (i.e. for e-Archive internal code) for the given code.
        /// </summary>
        /// <param name="code"></param>
        /// <returns></returns>
        private string GetKelaCodeFromInternalCode(string code)
        {
            // SetData and GtalsaNixRowData both store this result in _internalCode, so every later
            // code check sees the translated code.
            return _dataController.GetKelaCodeFromInternalCode(code);
        }

    }
}
