/*
 * Drives the life cycle of a patient's health declaration on the health form: creating, saving,
 * deleting, signing and prompting before leaving. Editable rows live in _dsHealth, and earlier
 * declarations are read from _dsHealthLocked. createNew seeds a new Health row plus its HealthProp
 * and UseOfMedicament children from the latest valid earlier declaration. Save copies control
 * values into the row and sends only the changed rows to the dental web service. Every successful
 * save or delete ends in InsertAuditRecord, which picks the audit event from _saveType and then
 * resets it.
 */
using System;
using System.Windows.Forms;
using System.Data;
using OPUS.UI.General;
using OPUS.Data.Main;
using OPUS.General;
using OPUS.BusinessLogic.Const;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.Main;

namespace OPUS.UI.Dental.Health
{
    public partial class frmHealth : frmBase
    {
        #region ..Allergies..

        /// <summary>
        /// creates a new health record
        /// </summary>
        private void createNew()
        {
            // A deceased patient stops creation before any row is added, so the data set is left
            // untouched.
            if (((OPUS.Data.Main.Patient)OpusGlobal.Instance().ActiveCustomer).HasDeceased)
            {
                UserMessage.ShowWarning(String.Format(Properties.Resources.frmHealth_PatinetIsDeceased_CantCreateHealth, System.Environment.NewLine));
                return;
            }
            else if (_dsHealth.Tables["Health"].Rows.Count > 0)
            {
                // Only one editable declaration may exist in _dsHealth at a time, so any existing
                // Health row blocks a new one.
                if (OpusGlobal.Instance().App.MinorType == MinorApplicationType.University)
                    UserMessage.ShowWarning(Properties.Resources.frmHealth_ErrMsg3_Text_University.Replace("\\n", "\n"));
                else
                    UserMessage.ShowWarning(Properties.Resources.frmHealth_ErrMsg3_Text.Replace("\\n", "\n"));

                return;
            }

            // Marks this as a new declaration, which Save keeps and InsertAuditRecord logs as an
            // insert.
            _saveType = SaveType.New;

            System.Data.DataRow healthRow = _dsHealth.Tables["Health"].NewRow();
            // The latest valid earlier declaration, or null if none exists, is the template for
            // every copied value below.
            System.Data.DataRowView lastRegisteredRow = getLastRegisteredRow();

            System.Data.DataRow healthPropRow = null;
            System.Data.DataRow useOfMedicamentRow = null;

            System.Data.DataView dvHealthProp = new System.Data.DataView(_dsHealthLocked.Tables["HealthProp"]);
            System.Data.DataView dvUseOfMedicament = new System.Data.DataView(_dsHealthLocked.Tables["UseOfMedicament"]);

            if (lastRegisteredRow == null)
            {
                // With no template, these filters stay in place for the loops below, so no
                // properties or medicaments are copied and every property defaults to 0.
                dvHealthProp.RowFilter = "False = True"; // Do not show any rows
                dvUseOfMedicament.RowFilter = "False = True";
            }

            healthRow["Patient_ID"] = OpusGlobal.Instance().ActiveCustomer.ActorID;
            healthRow["Employee_ID"] = OpusGlobal.Instance().ActiveEmployee.ActorID;
            healthRow["User_ID"] = OpusGlobal.Instance().ActiveUser.UserID;
            healthRow["RegDate"] = DateTime.Now;
            healthRow["Invalid"] = 0;

            if (lastRegisteredRow != null)
            {
                healthRow["Cave"] = Functions.NotDBNullBool(lastRegisteredRow["Cave"]);
                healthRow["MedicalTreatment"] = Functions.NotDBNullBool(lastRegisteredRow["MedicalTreatment"]);
                healthRow["MTNotes"] = Functions.NotDBNullString(lastRegisteredRow["MTNotes"]);

                if (lastRegisteredRow["StateOfHealth"] != System.DBNull.Value)
                    healthRow["StateOfHealth"] = lastRegisteredRow["StateOfHealth"];

                healthRow["UseOfMedication"] = Functions.NotDBNullString(lastRegisteredRow["UseOfMedication"]);
                healthRow["Pregnant"] = Functions.NotDBNullString(lastRegisteredRow["Pregnant"]);
                healthRow["LastTreatment"] = Functions.NotDBNullString(lastRegisteredRow["LastTreatment"]);
                healthRow["VisitCause"] = Functions.NotDBNullString(lastRegisteredRow["VisitCause"]);
                healthRow["Notes"] = Functions.NotDBNullString(lastRegisteredRow["Notes"]);

                // Kan komma att sätta saker som man inte vill sätta som standard
                healthRow["GeneralPractitionerName"] = Functions.NotDBNullString(lastRegisteredRow["GeneralPractitionerName"]);
                // HPR is copied as an integer, so a null source value is stored through
                // NotDBNullInt rather than as DBNull.
                healthRow["GeneralPractitionerHPR"] = Functions.NotDBNullInt(lastRegisteredRow["GeneralPractitionerHPR"]);
            }

            // The row is added before the children are built, and its HealthID is then read so
            // each child row links to it.
            _dsHealth.Tables["Health"].Rows.Add(healthRow);


            for (int i = 0; i < _dsHealth.Tables["HealthField"].Rows.Count; i++)
            {
                // Only fields flagged InUse get a property row, so a field that is turned off is
                // left out of the new declaration.
                if (Functions.NotDBNullBool(_dsHealth.Tables["HealthField"].Rows[i]["InUse"]))
                {
                    // Narrows the view to the template's value for this field, for example
                    // "Health_ID = 12 AND HealthField_ID = 3".
                    if(lastRegisteredRow != null)
                        dvHealthProp.RowFilter = "Health_ID = " + lastRegisteredRow["HealthID"].ToString() + " AND HealthField_ID = " + _dsHealth.Tables["HealthField"].Rows[i]["HealthFieldID"].ToString();


                    healthPropRow = _dsHealth.Tables["HealthProp"].NewRow();
                    healthPropRow["Health_ID"] = (int)healthRow["HealthID"];
                    healthPropRow["HealthField_ID"] = _dsHealth.Tables["HealthField"].Rows[i]["HealthFieldID"];
                    healthPropRow["PropCode"] = _dsHealth.Tables["HealthField"].Rows[i]["Code"];
                    // A field with no match in the template, such as a field added since then,
                    // starts at PropValue 0 and its PropNB is left unset.
                    if (dvHealthProp.Count > 0)
                    {
                        healthPropRow["PropValue"] = dvHealthProp[0]["PropValue"];
                        healthPropRow["PropNB"] = dvHealthProp[0]["PropNB"];
                    }
                    else
                    {
                        healthPropRow["PropValue"] = 0;
                    }

                    _dsHealth.Tables["HealthProp"].Rows.Add(healthPropRow);
                }
            }

            // Without a template the "False = True" filter still applies, so this loop copies
            // nothing.
            if(lastRegisteredRow !=null)
               dvUseOfMedicament.RowFilter = "Health_ID = " + lastRegisteredRow["HealthID"].ToString();

            for (int i = 0; i < dvUseOfMedicament.Count; i++)
            {
                useOfMedicamentRow = _dsHealth.Tables["UseOfMedicament"].NewRow();
                useOfMedicamentRow["Health_ID"] = (int)healthRow["HealthID"];
                useOfMedicamentRow["Medicament_ID"] = dvUseOfMedicament[i]["Medicament_ID"];
                useOfMedicamentRow["MedicamentName"] = dvUseOfMedicament[i]["MedicamentName"];
                useOfMedicamentRow["Notes"] = dvUseOfMedicament[i]["Notes"];

                _dsHealth.Tables["UseOfMedicament"].Rows.Add(useOfMedicamentRow);
            }


            // Rebuilds the date list so it includes the new row, then selects the first entry to
            // show it.
            FillstRegDate();

            if (lstRegDate.Items.Count > 0)
                lstRegDate.SelectedIndex = 0;

            // Flags the form as modified, so the unsaved declaration is treated as pending work.
            SetModified(true);

            EnableAllergiesWithoutCaveCheckBox();

            DisableCaveCheckBox();

        }

        /// <summary>
        /// Picks, among rows not flagged Invalid, the one with the latest RegDate. On a tie the
        /// earlier row in view order wins, because only a strictly later date replaces it.
        /// </summary>
        private DataRowView getLastRegisteredRow()
        {
            DataRowView lastRow = null;
            System.Data.DataView dvHealth = new System.Data.DataView(_dsHealthLocked.Tables["Health"]);

            dvHealth.RowFilter = "Invalid IS NULL OR Invalid = 0";

            for (int i = 0; i < dvHealth.Count; i++)
            {
                if (lastRow == null)
                    lastRow = dvHealth[i];

                if (((DateTime)dvHealth[i]["RegDate"]) > ((DateTime)lastRow["RegDate"]))
                    lastRow = dvHealth[i];
            }

            return lastRow;
        }

        /// <summary>
        /// Saves the health declaration
        /// </summary>
        /// <returns>Returns false if health declaration is locked</returns>
        private bool Save(bool forceSave, bool updateGui)
        {

            // Any exception is reported through HandleError, and false is returned as for a locked
            // document.
            try
            {
                System.Data.DataRow healthRow = null;

                if (_dsHealth.Tables["Health"].Rows.Count > 0)
                {
                    // Only the first Health row is written back, which matches createNew allowing
                    // a single editable row.
                    healthRow = _dsHealth.Tables["Health"].Rows[0];

                    // An unforced save is refused unless the document is still unlocked and
                    // unsigned. sign passes forceSave true so it can save a row that is otherwise
                    // locked.
                    if (!forceSave)
                    {
                        //Check if the document is locked
                        if (GetHealthDocumentStatus(Functions.NotDBNullInt(healthRow["HealthID"])) != HealthDocumentStatus.UnlockedUnsigned)
                            return false;
                    }

                    //MedicalTreatment: frmHealth
                    if (Functions.NotDBNullBool(healthRow["MedicalTreatment"]) != chkMedicalTreatmentLastTwoYears.Checked)
                        healthRow["MedicalTreatment"] = chkMedicalTreatmentLastTwoYears.Checked;

                    //MTNotes: frmHealth
                    if (Functions.NotDBNullString(healthRow["MTNotes"]) != txtMedicalTreatment.Text.Trim())
                        healthRow["MTNotes"] = txtMedicalTreatment.Text.Trim();


                    //Cave or not
                    if (healthRow["Cave"] == System.DBNull.Value)
                        healthRow["Cave"] = chkGenCave.Checked;


                    #region General data
                    //txtBirth
                    if (Functions.NotDBNullString(healthRow["Pregnant"]) != txtBirth.Text.Trim())
                        healthRow["Pregnant"] = txtBirth.Text.Trim();

                    //txtLastTreatment
                    if (Functions.NotDBNullString(healthRow["LastTreatment"]) != txtLastTreatment.Text.Trim())
                        healthRow["LastTreatment"] = txtLastTreatment.Text.Trim();

                    if (Functions.NotDBNullString(healthRow["VisitCause"]) != txtVisitCause.Text.Trim())
                        healthRow["VisitCause"] = txtVisitCause.Text.Trim();

                    if (Functions.NotDBNullString(healthRow["UseOfMedication"]) != txtUseOfMedicament.Text.Trim())
                        healthRow["UseOfMedication"] = txtUseOfMedicament.Text.Trim();

                    if (Functions.NotDBNullString(healthRow["Notes"]) != txtOtherNotes.Text.Trim())
                        healthRow["Notes"] = txtOtherNotes.Text.Trim();

                    if (Functions.NotDBNullString(healthRow["GeneralPractitionerName"]) != txtGeneralPractitionerName.Text.Trim())
                        healthRow["GeneralPractitionerName"] = txtGeneralPractitionerName.Text.Trim();

                    // AddInteger handles GeneralPractitionerHPR from its text box, unlike the
                    // string fields above.
                    AddInteger(healthRow, "GeneralPractitionerHPR", txtGeneralPractitionerHPR.Text);
                    #endregion
                }

                // GetChanges returns null when nothing has changed. In that case no service call
                // is made, nothing is reloaded and no audit record is written.
                System.Data.DataSet ds = _dsHealth.GetChanges();


                if (ds != null)
                {
                    OpusGlobal.Instance().DentalWebService.SaveHealth(ds);


                    // Reloading replaces the local sets with the server's state. Callers that skip
                    // it keep the local rows as they are.
                    if (updateGui)
                        GetHealthByID(_patientID, chkShowDeleted.Checked);

                    // A new declaration keeps SaveType.New through its first save, so the audit
                    // logs an insert and not an update.
                    if (_saveType != SaveType.New)
                        _saveType = SaveType.Modified;

                    UpdateEArchiveFinland();

                    // This must follow the _saveType update above, because InsertAuditRecord reads
                    // that value and then resets it to None.
                    InsertAuditRecord();
                }

            }
            catch (Exception ex)
            {
                HandleError(ex);
                return false;
            }

            return true;
        }

        private void UpdateEArchiveFinland()
        {
        }



        /// <summary>
        /// Deletes a Health declaration
        /// </summary>
        private void Delete(int healthID, string reason)
        {
            DataRow healthRow = null;


            // A signed declaration cannot be deleted, and the method returns silently in that
            // case.
            if (GetHealthDocumentStatus(healthID) != HealthDocumentStatus.LockedSigned)
            {
                // The row is looked up first among editable rows, then among earlier ones, by
                // primary key.
                healthRow = _dsHealth.Tables["Health"].Rows.Find(healthID);

                if (healthRow == null)
                    healthRow = _dsHealthLocked.Tables["Health"].Rows.Find(healthID);

                // A row that was never saved exists only on the client, so it is discarded locally
                // and no service call is made.
                if (healthRow.RowState == System.Data.DataRowState.Added)
                {
                    // RejectChanges reverts every pending change in _dsHealth, not only this row.
                    _dsHealth.RejectChanges();
                    FillstRegDate();
                    if (lstRegDate.Items.Count > 0)
                        lstRegDate.SelectedIndex = 0;
                    else
                    {
                        // With no declarations left, the GUI, the selection and the cave state are
                        // reset to empty.
                        ClearGui();
                        SetHealthPropGui();
                        SetGuiLock(HealthDocumentStatus.None);
                        _selectedHealthID = 0;
                        SelectedHealthPropObject = null;
                        _caveStatus = CaveStatus.None;
                    }
                }
                else
                {
                    // Saved declarations are deleted on the server with the employee and reason,
                    // and then the form data is reloaded.
                    OpusGlobal.Instance().DentalWebService.DeleteHealth(healthID, OpusGlobal.Instance().ActiveEmployee.ActorID, reason);
                    GetHealthByID(_patientID, chkShowDeleted.Checked);
                    _saveType = SaveType.Deleted;

                    UpdateEArchiveFinland();

                    InsertAuditRecord();
                }
            }
        }

        private void InsertAuditRecord()
        {
            // Only New, Deleted and Modified write an audit record. Each one logs
            // _selectedHealthID and the active customer's ID.
            if (_saveType == SaveType.New)
            {
                OpusGlobal.Instance().AuditAddRecord(null, new OpusAuditEventArgs(OpusGlobal.Instance().ActiveEmployee.ActorID, OpusGlobal.Instance().ActiveBusiness.ActorID,
                    OpusGlobal.Instance().ActiveCustomer.ActorID, AuditTable.HealthNameTable, _selectedHealthID, 0, AuditType.Manuelly, AuditEvent.InsertHealthData, AuditSeverity.Information, "Insert New Health Declaration PatientID " + OpusGlobal.Instance().ActiveCustomer.ActorID.ToString(), false));
            }
            else if (_saveType == SaveType.Deleted)
            {
                OpusGlobal.Instance().AuditAddRecord(null, new OpusAuditEventArgs(OpusGlobal.Instance().ActiveEmployee.ActorID, OpusGlobal.Instance().ActiveBusiness.ActorID,
                    OpusGlobal.Instance().ActiveCustomer.ActorID, AuditTable.HealthNameTable, _selectedHealthID, 0, AuditType.Manuelly, AuditEvent.DeleteHealthData, AuditSeverity.Information, "Deleted Health Declaration PatientID " + OpusGlobal.Instance().ActiveCustomer.ActorID.ToString(), false));
            }
            else if (_saveType == SaveType.Modified)
            {
                OpusGlobal.Instance().AuditAddRecord(null, new OpusAuditEventArgs(OpusGlobal.Instance().ActiveEmployee.ActorID, OpusGlobal.Instance().ActiveBusiness.ActorID,
                    OpusGlobal.Instance().ActiveCustomer.ActorID, AuditTable.HealthNameTable, _selectedHealthID, 0, AuditType.Manuelly, AuditEvent.UpdateHealthData, AuditSeverity.Information, "Updated Health Declaration PatientID " + OpusGlobal.Instance().ActiveCustomer.ActorID.ToString(), false));
            }
            // The reset means the next save or delete is classified afresh. A second save after a
            // new declaration is therefore logged as Modified.
            _saveType = SaveType.None;
        }


        /// <summary>
        /// Returns a value indicating the status of the supplied health declaration.
        /// </summary>
        /// <param name="healthID"></param>
        /// <returns></returns>
        private HealthDocumentStatus GetHealthDocumentStatus(int healthID)
        {
            // Today's date at midnight is used as the lock cutoff.
            DateTime today = new DateTime(DateTime.Now.Year, DateTime.Now.Month, DateTime.Now.Day);
            System.Data.DataRow row = _dsHealth.Tables["Health"].Rows.Find(healthID);

            if (row == null)
                row = _dsHealthLocked.Tables["Health"].Rows.Find(healthID);

            // A missing row and a row flagged Invalid both report None.
            if (row == null)
                return HealthDocumentStatus.None;

            if (Functions.NotDBNullBool(row["Invalid"]))
                return HealthDocumentStatus.None;

            // The checks run in order, and a set SignDate outranks the date check.
            if (row["SignDate"] != System.DBNull.Value)
                return HealthDocumentStatus.LockedSigned;

            // A declaration registered before today locks even when unsigned. For example, one
            // registered yesterday at 23:59 is LockedUnsigned today, while one registered today at
            // 08:00 is still UnlockedUnsigned.
            if (((DateTime)row["regDate"]) < today)
                return HealthDocumentStatus.LockedUnsigned;

            return HealthDocumentStatus.UnlockedUnsigned;
        }

        #endregion

        #region ..MISC..
        /// <summary>
        /// Ask for to save if data has been changed.
        /// This method should be called instead of Save().
        /// </summary>
        public bool OkToLeave()
        {
            // Starts as true, so leaving is allowed when there are no changes, and also when an
            // error occurs.
            bool res = true;
            try
            {
                if (_dsHealth.HasChanges())
                {
                    DialogResult answ = UserMessage.ShowWarningQuestionCancel(this,
                        OPUS.UI.General.Properties.Resources.ResText_SaveChanges.Replace("\\n", "\n"));

                    if (answ == DialogResult.Yes)
                    {
                        // Yes saves through the normal, unforced path, which reloads the GUI.
                        Save(false, true);
                        res = true;
                    }
                    else if (answ == DialogResult.No)
                    {
                        // No allows leaving without saving. The pending changes are not rejected
                        // here.
                        res = true;
                    }
                    else
                    {
                        // Cancel is the only answer that keeps the user on the form.
                        res = false;
                    }
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }

            return res;
        }
        #endregion

        /// <summary>
        /// Signs the health declaration
        /// </summary>
        private void sign(int healthID)
        {
            // Outside University installations, signing is always allowed to proceed to the status
            // and password checks.
            bool signHealthDeclaration = true;

            if (OpusGlobal.Instance().App.MinorType == MinorApplicationType.University)
            {
                signHealthDeclaration = false;

                // In University mode, only a non-student whose active employee is the logged-in
                // user's own employee may sign.
                if (
                OpusGlobal.Instance().ActiveEmployee.EmployeeType != EmployeeType.Student
                && OpusGlobal.Instance().ActiveEmployee.ActorID == OpusGlobal.Instance().ActiveUser.Employee_ID)
                {
                    signHealthDeclaration = true;
                }
                else
                {
                    UserMessage.ShowInformation("Du har inte behörighet att signera");
                }
            }

            if (signHealthDeclaration)
            {
                // Signing an already signed declaration does nothing, and no password prompt is
                // shown.
                if (GetHealthDocumentStatus(healthID) != HealthDocumentStatus.LockedSigned)
                {
                    //Ask for password
                    if (new UIMain().CheckPassword(OpusPWType.SignHealth, -1, "-1", -1, "-1"))
                    {
                        System.Data.DataRow healthRow = null;

                        //is the document existing?
                        healthRow = _dsHealth.Tables["Health"].Rows.Find(healthID);

                        // A declaration held in _dsHealth is signed locally and then saved. The
                        // save is forced because an unsigned declaration from an earlier day
                        // reports LockedUnsigned and would otherwise be refused.
                        if (healthRow != null)
                        {
                            //set signed and date
                            healthRow["SignDate"] = DateTime.Now;
                            healthRow["SignEmployee_ID"] = OpusGlobal.Instance().ActiveEmployee.ActorID;
                            healthRow["locked"] = true;

                            Save(true, true);
                        }
                        else
                        {
                            // A declaration found only among earlier rows is signed by the service
                            // using its ID, and then the form data is reloaded.
                            OpusGlobal.Instance().DentalWebService.SignHealth(healthID, OpusGlobal.Instance().ActiveEmployee.ActorID);
                            GetHealthByID(_patientID, chkShowDeleted.Checked);
                        }
                    }
                }
            }
        }
    }
}
