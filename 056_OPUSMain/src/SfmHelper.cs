/*
 * Brings a patient's health declaration in line with an externally supplied cave flag and cave
 * text, then saves and audits it. HandleCaveUpdate is the entry point: it loads two datasets for
 * the patient, _dsHealth (edited and saved) and _dsHealthLocked (read for earlier declarations).
 * It then builds a new declaration with CreateNew when _dsHealth has no Health row, or edits the
 * existing one with UpdateExisting. Those steps set _saveType, which Save and the audit methods
 * read afterwards, so they must run before Save.
 */
namespace OPUS.Main
{
    using Rallavik.BusinessLogic.Helpers;
    using OPUS.DataAccess.Dental;
    using OPUS.DataAccess.Dental.Health;
    using OPUS.Global;
    using System;
    using System.Collections.Generic;
    using System.Data;
    using System.Linq;

    internal class SfmHelper
    {
        /// <summary>
        /// Save and DoInsertHealthDeclarationAuditRecord read this to choose the audit text and
        /// event; the code shown sets only New and Modified.
        /// </summary>
        enum SaveType
        {
            None,
            New,    // A new health form
            Modified, // Full new health form or only prop fields modified
            Deleted
        }

        /// <summary>
        /// PropCode and HealthField Code of the property that holds the externally supplied cave;
        /// HasHealthDeclarationCave excludes it so that only declaration answers count there.
        /// </summary>
        private const int CaveFromFmDbCode = 1005;

        /// <summary>
        /// _dsHealth receives every edit and is the source of GetChanges in Save; _dsHealthLocked
        /// is only read, for earlier Health rows, HealthProp rows and medicaments.
        /// </summary>
        private DataSet _dsHealth;
        private DataSet _dsHealthLocked;

        private HealthFetcher _healthFetcher;
        private int _patientActorID;
        private int _employeeActorID;
        private int _userID;

        private OpusGlobal _objGlobal = OpusGlobal.Instance();

        private SaveType _saveType;

        private string _externalCaveText;
        private bool _hasSfmCave;
        /// <summary>
        /// Stamped once at construction and written to ExternalCaveDate, so repeated calls on one
        /// instance reuse the same timestamp.
        /// </summary>
        private DateTime _lastCaveUpdateCompareDate;

        private static ServiceLogger<frmOPUS> _logger = new ServiceLogger<frmOPUS>();

        /// <summary>
        /// Employee and user ids are not captured here; HandleCaveUpdate reads them from the global
        /// state at call time.
        /// </summary>
        public SfmHelper(string patientAllergyIntolerance, bool hasSfmCave, int patientActorId)
        {
            _externalCaveText = patientAllergyIntolerance;
            _hasSfmCave = hasSfmCave;
            _lastCaveUpdateCompareDate = System.DateTime.Now;
            _patientActorID = patientActorId;
            _healthFetcher = new HealthFetcher
                                 {
                                     LoginInfo = _objGlobal.LoginInfo
                                 };
        }

        internal void HandleCaveUpdate()
        {
            _employeeActorID = _objGlobal.ActiveCustomer.RespEmployee_ID;
            _userID = _objGlobal.ActiveUser.UserID;

            _dsHealth = _healthFetcher.GetHealthByID(_patientActorID, false, false);
            _dsHealthLocked = _healthFetcher.GetHealthByID(_patientActorID, false, true);

            // An empty Health table means the patient has no declaration in _dsHealth, so a new
            // one is built; otherwise only its first row is edited.
            if (_dsHealth.Tables["Health"].Rows.Count == 0)
            {
                CreateNew();
            }
            else
            {
                UpdateExisting();
            }

            // Save runs in both branches; when nothing changed, GetChanges returns null and
            // nothing is sent.
            Save();
        }

        /// <summary>
        /// Sets Cave to the OR of the declaration's own cave answers and the external flag, then
        /// updates or adds the external cave property. Each field is written only when it differs,
        /// so the final HasChanges check stamps ExternalCaveDate only when something really
        /// changed.
        /// </summary>
        private void UpdateExisting()
        {
            _saveType = SaveType.Modified;
            DataRow health = _dsHealth.Tables["Health"].Rows[0];
            int healthId = (int)health["HealthId"];

            bool hasHealthCave = HasHealthDeclarationCave(healthId);
            bool caveToSet = HasCave(hasHealthCave, _hasSfmCave);

            if ((bool)health["Cave"] != caveToSet)
            {
                health["Cave"] = caveToSet;
            }

            // At most one matching property is expected; only the first match is updated.
            DataView caveHealthProp = new DataView(_dsHealth.Tables["HealthProp"])
                                          {
                                              RowFilter = "PropCode = " + CaveFromFmDbCode + " AND Health_ID = " + healthId
                                          };

            if (caveHealthProp.Count > 0)
            {
                if ((bool)caveHealthProp[0]["PropValue"] != _hasSfmCave)
                {
                    caveHealthProp[0]["PropValue"] = _hasSfmCave;
                }

                if (Convert.ToString(caveHealthProp[0]["PropNB"]) != _externalCaveText)
                {
                    caveHealthProp[0]["PropNB"] = _externalCaveText;
                }
            }
            else
            {
                // With no HealthField row of this code the property cannot be linked to a field,
                // so none is added.
                DataRow[] row = _dsHealth.Tables["HealthField"].Select("Code = " + CaveFromFmDbCode);
                if (row.Length != 0)
                {
                    var newHealthProp = _dsHealth.Tables["HealthProp"].NewRow();
                    newHealthProp["Health_ID"] = healthId;
                    newHealthProp["HealthField_ID"] = row[0]["HealthFieldID"];
                    newHealthProp["PropCode"] = CaveFromFmDbCode;
                    newHealthProp["PropValue"] = _hasSfmCave;
                    newHealthProp["PropNB"] = _externalCaveText;
                    _dsHealth.Tables["HealthProp"].Rows.Add(newHealthProp);
                }
            }

            // HasChanges covers the whole dataset, so a newly added property also triggers the
            // date stamp.
            if (_dsHealth.HasChanges())
            {
                health["ExternalCaveDate"] = _lastCaveUpdateCompareDate;
            }
        }

        /// <summary>
        /// Gathers the Codes of HealthField rows flagged GenCave, then looks in both datasets for
        /// HealthProp rows of this health id whose value is true, leaving out the external cave
        /// code. It returns true on the first such row whose code is in that list. Example: GenCave
        /// codes 10 and 20 and a true prop with code 20 give true; a true prop with code 30 alone
        /// gives false.
        /// </summary>
        private bool HasHealthDeclarationCave(int healthId)
        {
            List<int> caveCheckingSymbols =
                _dsHealth.Tables["HealthField"].AsEnumerable().Where(x => x.Field<bool>("GenCave")).Select(
                    x => x.Field<int>("Code")).ToList();
            string caveFilter = "Health_ID = " + healthId +
                    " AND PropValue = True AND PropCode <> " + CaveFromFmDbCode;
            var healthPropsRowCaveTrue =
                _dsHealth.Tables["HealthProp"].Select(caveFilter)
                    .Concat(_dsHealthLocked.Tables["HealthProp"].Select(caveFilter));

            foreach (DataRow dataRow in healthPropsRowCaveTrue)
            {
                // PropCode is stored as short; it widens to int for the Contains check.
                var code = (short)dataRow["PropCode"];
                if (caveCheckingSymbols.Contains(code))
                {
                    return true;
                }
            }

            return false;
        }

        /// <summary>
        /// True when either source reports a cave, false only when both are false.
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
        /// Builds a new Health row and one HealthProp per HealthField marked InUse. Values and
        /// medicaments are copied from the latest valid earlier declaration in _dsHealthLocked,
        /// when one exists. For a deceased patient, or when a Health row already exists, it logs
        /// and adds nothing, so Save finds no changes.
        /// </summary>
        private void CreateNew()
        {
            if (_objGlobal.ActiveCustomer.HasDeceased)
            {
                _logger.Error(
                    "SFM: Cannot create new Health Scheme for a deceased patient (ActorId): " +
                    _patientActorID);
                return;
            }
            if (_dsHealth.Tables["Health"].Rows.Count > 0)
            {
                _logger.Error(
                    "SFM: Cannot create new Health Scheme when the current can be used. Patient (ActorId): " +
                     _patientActorID);
                return;
            }

            bool hasHealthDeclarationCave = false;
            _saveType = SaveType.New;
            DataRow newHealth = _dsHealth.Tables["Health"].NewRow();
            DataRowView existingHealthRow = GetLastRegisteredRow();
            DataRow newHealthProps = null;
            DataRow newUseOfMedicament = null;
            DataView existingHealthProp = new DataView(_dsHealthLocked.Tables["HealthProp"]);
            DataView existingUMed = new DataView(_dsHealthLocked.Tables["UseOfMedicament"]);

            if (existingHealthRow == null)
            {
                // A filter that never matches empties both views, so no properties or medicaments
                // are copied when there is no earlier declaration.
                existingHealthProp.RowFilter = "False = True";
                existingUMed.RowFilter = "False = True";
            }
            else
            {
                var healthId = (int)existingHealthRow["HealthId"];
                hasHealthDeclarationCave = HasHealthDeclarationCave(healthId);
            }

            newHealth["Patient_ID"] = _patientActorID;
            newHealth["Employee_ID"] = _employeeActorID;
            newHealth["User_ID"] = _userID;
            newHealth["RegDate"] = DateTime.Now;
            newHealth["Invalid"] = 0;
            newHealth["ExternalCaveDate"] = _lastCaveUpdateCompareDate;
            // The declaration cave is taken from the earlier declaration, since the new one has no
            // answers yet.
            newHealth["Cave"] = HasCave(hasHealthDeclarationCave, _hasSfmCave);

            if (existingHealthRow != null)
            {
                newHealth["MedicalTreatment"] = General.Functions.NotDBNullBool(existingHealthRow["MedicalTreatment"]);
                newHealth["MTNotes"] = General.Functions.NotDBNullString(existingHealthRow["MTNotes"]);
                if (existingHealthRow["StateOfHealth"] != DBNull.Value)
                {
                    newHealth["StateOfHealth"] = existingHealthRow["StateOfHealth"];
                }
                newHealth["UseOfMedication"] = General.Functions.NotDBNullString(existingHealthRow["UseOfMedication"]);
                newHealth["Pregnant"] = General.Functions.NotDBNullString(existingHealthRow["Pregnant"]);
                newHealth["LastTreatment"] = General.Functions.NotDBNullString(existingHealthRow["LastTreatment"]);
                newHealth["VisitCause"] = General.Functions.NotDBNullString(existingHealthRow["VisitCause"]);
                newHealth["Notes"] = General.Functions.NotDBNullString(existingHealthRow["Notes"]);
                newHealth["GeneralPractitionerName"] = General.Functions.NotDBNullString(existingHealthRow["GeneralPractitionerName"]);
                newHealth["GeneralPractitionerHPR"] = General.Functions.NotDBNullInt(existingHealthRow["GeneralPractitionerHPR"]);
            }

            _dsHealth.Tables["Health"].Rows.Add(newHealth);

            // Fields not in use get no property row. A field with no earlier value gets PropValue
            // 0 and no PropNB.
            for (int i = 0; i < _dsHealth.Tables["HealthField"].Rows.Count; i++)
            {
                if (General.Functions.NotDBNullBool(_dsHealth.Tables["HealthField"].Rows[i]["InUse"]))
                {
                    if (existingHealthRow != null)
                    {
                        // The filter is reset for each field. Without an earlier row it stays on
                        // the never-matching filter, so Count is 0.
                        existingHealthProp.RowFilter = "Health_ID = " + existingHealthRow["HealthID"] + " AND HealthField_ID = " +
                                                       _dsHealth.Tables["HealthField"].Rows[i]["HealthFieldID"];
                    }
                    newHealthProps = _dsHealth.Tables["HealthProp"].NewRow();

                    newHealthProps["Health_ID"] = (int)newHealth["HealthID"];
                    newHealthProps["HealthField_ID"] = _dsHealth.Tables["HealthField"].Rows[i]["HealthFieldID"];
                    newHealthProps["PropCode"] = _dsHealth.Tables["HealthField"].Rows[i]["Code"];

                    if (existingHealthProp.Count > 0)
                    {
                        newHealthProps["PropValue"] = existingHealthProp[0]["PropValue"];
                        newHealthProps["PropNB"] = existingHealthProp[0]["PropNB"];
                    }
                    else
                    {
                        newHealthProps["PropValue"] = 0;
                    }

                    // The external cave property always takes the current external values,
                    // overriding anything copied.
                    if ((short)newHealthProps["PropCode"] == CaveFromFmDbCode)
                    {
                        newHealthProps["PropValue"] = _hasSfmCave;
                        newHealthProps["PropNB"] = _externalCaveText;
                    }

                    _dsHealth.Tables["HealthProp"].Rows.Add(newHealthProps);
                }
            }
            if(existingHealthRow != null)
            {
                existingUMed.RowFilter = "Health_ID = " + existingHealthRow["HealthID"];
            }

            // Each medicament row of the earlier declaration is copied onto the new HealthID;
            // without an earlier row the view is empty and the loop does not run.
            for (int i = 0; i < existingUMed.Count; i++)
            {
                newUseOfMedicament = _dsHealth.Tables["UseOfMedicament"].NewRow();

                newUseOfMedicament["Health_ID"] = (int)newHealth["HealthID"];
                newUseOfMedicament["Medicament_ID"] = existingUMed[i]["Medicament_ID"];
                newUseOfMedicament["MedicamentName"] = existingUMed[i]["MedicamentName"];
                newUseOfMedicament["Notes"] = existingUMed[i]["Notes"];

                _dsHealth.Tables["UseOfMedicament"].Rows.Add(newUseOfMedicament);
            }
        }

        /// <summary>
        /// Returns the row with the latest RegDate among rows whose Invalid is null or 0, or null
        /// if there are none. On equal dates the earlier row in the view is kept, because the test
        /// is strictly greater. Example: RegDates 1 March and 5 March return the 5 March row.
        /// </summary>
        private DataRowView GetLastRegisteredRow()
        {
            DataRowView lastHealthDateRow = null;
            DataView healthCaveView = new DataView(_dsHealthLocked.Tables["Health"])
                                          {
                                              RowFilter =
                                                  "Invalid IS NULL OR Invalid = 0"
                                          };

            for (int i = 0; i < healthCaveView.Count; i++)
            {
                if (lastHealthDateRow == null)
                {
                    lastHealthDateRow = healthCaveView[i];
                }

                if ((DateTime)healthCaveView[i]["RegDate"] >
                    (DateTime)lastHealthDateRow["RegDate"])
                {
                    lastHealthDateRow = healthCaveView[i];
                }
            }
            return lastHealthDateRow;
        }
        
        /// <summary>
        /// Sends only pending changes, then audits using the HealthId of the first Health row in
        /// the change set. Any exception is logged with its message and not rethrown, so the caller
        /// cannot tell whether saving succeeded.
        /// </summary>
        private void Save()
        {
            try
            {
                DataSet updateDataSet = _dsHealth.GetChanges();
                if (updateDataSet != null)
                {
                    SaveHealthDeclaration(updateDataSet);

                    if (_saveType != SaveType.New)
                    {
                        _saveType = SaveType.Modified;
                    }
                    var healthId = (int)updateDataSet.Tables["Health"].Rows[0]["HealthId"];
                    DoInsertHealthDeclarationAuditRecord(healthId);
                }
            }
            catch (Exception ex)
            {
                _logger.Error("SFM: Error when saving health declaration. Patient ActorId: " + _patientActorID +
                              ", error: " + ex.Message);
            }
        }

        /// <summary>
        /// Builds a facade with the current login and passes it the change set; Save does not use
        /// the returned dataset.
        /// </summary>
        public DataSet SaveHealthDeclaration(DataSet updateDataSet)
        {
            Facade healthDeclarationBusinessFacade = new Facade();
            healthDeclarationBusinessFacade.LoginInfo = _objGlobal.LoginInfo;
            return healthDeclarationBusinessFacade.SaveDynamicHealth(updateDataSet);
        }

        /// <summary>
        /// Chooses the "inserted" or "updated" text from _saveType, which CreateNew or
        /// UpdateExisting set in this run.
        /// </summary>
        public void DoInsertHealthDeclarationAuditRecord(int healthId)
        {
            bool isNew = false;
            string auditText;
            if (_saveType == SaveType.New)
            {
                isNew = true;
                auditText = "SFM inserted new health declaration PatientID " + _patientActorID;
            }
            else
            {
                auditText = "SFM updated health declaration PatientID " + _patientActorID;
            }

            InsertHealthDeclarationAuditRecord(this, new BusinessLogic.EventArg.HealthDeclarationAuditRecordEventArgs(isNew, healthId, auditText));
        }

        /// <summary>
        /// A new declaration logs DentalHealthDeclarationOk and any other save logs
        /// DentalHealthDeclarationInvalidated. The ids come from the active employee, business and
        /// customer in global state rather than from _patientActorID.
        /// </summary>
        private void InsertHealthDeclarationAuditRecord(object sender, BusinessLogic.EventArg.HealthDeclarationAuditRecordEventArgs e)
        {
            AuditEvent auditEvent;
            if (e.IsNewDeclaration)
            {
                auditEvent = AuditEvent.DentalHealthDeclarationOk;
            }
            else
            {
                auditEvent = AuditEvent.DentalHealthDeclarationInvalidated;
            }

            _objGlobal.AuditAddRecord(
                null,
                new OpusAuditEventArgs(_objGlobal.ActiveEmployee.ActorID,
                                                _objGlobal.ActiveBusiness.ActorID,
                                                _objGlobal.ActiveCustomer.ActorID,
                                                AuditTable.Dental,
                                                e.HealthId/*PrimaryKey*/,
                                                0,
                                                AuditType.Execute,
                                                auditEvent,
                                                AuditSeverity.LOW,
                                                e.AuditText,
                                                false));
        }

        /// <summary>
        /// Delegates to the fetcher for this instance's patient and does not touch either dataset.
        /// </summary>
        public string GetLatestHdCave()
        {
            return _healthFetcher.GetLatestHdCave(_patientActorID);
        }
    }
}
