/*
 * Prints a patient's health records and writes on-screen edits back into the health data sets.
 * Choosing a date in lstRegDate sets _selectedHealthID and _selectedHealthDate and loads that
 * record through SelectHealth; most other handlers read those two fields. Edit handlers act only
 * while _state is UnlockedUnsigned. They write to the Health row or to a HealthProp row of
 * _dsHealth and call SetModified when the data set has pending changes; in any other state they
 * show a warning. _loadingLocalData is shared by all handlers: while it is set, they return at
 * once, so values loaded or set by code are not written back. print reads from _dsHealth when the
 * selected ID is found there and from _dsHealthLocked otherwise, then writes an audit record.
 */
using System;
using System.Data;
using System.Windows.Forms;
using System.Drawing;

using DataDynamics.ActiveReports.Export.Pdf;

using OPUS.Data.Main;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.General;
using OPUS.UI.Dental.Properties;
using OPUS.General;

namespace OPUS.UI.Dental.Health
{
    public partial class frmHealth : frmBase
    {
        #region Printing
        /// <summary>
        /// Prints a blank form and stops when no date or no record ID is selected. Otherwise it
        /// builds rptHealth, plus a second rptHealthNB page when HealthNBExists finds notes,
        /// overwrites the report fields with the current control values, prints both and logs an
        /// audit entry.
        /// </summary>
        private void print()
        {
            // The blank-form path returns before any audit record is written.
            if (this.lstRegDate.SelectedItem == null || this._selectedHealthID == 0)
            {
                PrintEmptyHealth(true);
                return;
            }

            rptHealth health = null;
            rptHealthNB healthNBPage = null;

            var patient = new Patient(OpusGlobal.Instance().ActiveCustomer.drActor);

            // Rows.Find searches on the primary key of the Health table; an ID missing from
            // _dsHealth makes both reports read from _dsHealthLocked.
            if (_dsHealth.Tables["Health"].Rows.Find(_selectedHealthID) != null)
            {
                // The reports read from the data set, so pending edits must be saved first.
                // Answering No, or a Save that returns false, cancels the print with nothing
                // printed or audited.
                if (_dsHealth.HasChanges())
                {
                    if (UserMessage.ShowQuestion(this, Resources.frmHealth_SaveBeforePrintDlg.Replace("\\n", "\n"), MessageBoxDefaultButton.Button1) == DialogResult.Yes)
                    {
                        if (!Save(false, true)) return; // save new status
                    }
                    else
                        return;
                }

                // The report gets the data set together with the record ID, its registration date
                // and the active customer's Patient.
                health = new rptHealth(ref _dsHealth, true, this._selectedHealthID, this._selectedHealthDate, patient);
                if (HealthNBExists(ref _dsHealth, _selectedHealthID))
                    healthNBPage = new rptHealthNB(ref _dsHealth, this._selectedHealthID, this._selectedHealthDate, patient);
            }
            else
            {
                health = new rptHealth(ref _dsHealthLocked, true, this._selectedHealthID, this._selectedHealthDate, patient);
                if (HealthNBExists(ref _dsHealthLocked, _selectedHealthID))
                    healthNBPage = new rptHealthNB(ref _dsHealthLocked, this._selectedHealthID, this._selectedHealthDate, patient);
            }


            // set data directly to control (the report is fed with a clone of the grid and so the binding added sorted columns to the grid that the columns are not aligned in the report)
            health.archkGood.Checked = this.chkGood.Checked;
            // The state-of-health boxes are copied straight from the form, so the printout matches
            // the screen.
            health.archkMedium.Checked = this.chkMedium.Checked;
            health.archkBad.Checked = this.chkBad.Checked;
            health.artxtPregnant.Text = this.txtBirth.Text.Trim();
            health.artxtLeatestTreatment.Text = this.txtLastTreatment.Text.Trim();
            health.artxtComments.Text = this.txtSpecialMarks.Text.Trim();

            // handle medicine. The report itself just prints the items with RTB.
            string delimiter = "";
            health.artxtMedicine.Text = "";   // reset
            health.txtGeneralPractitionerName.Text = this.txtGeneralPractitionerName.Text.Trim();
            health.txtGeneralPractitionerHPR.Text = this.txtGeneralPractitionerHPR.Text.Trim();

            // Each grid row adds "name  notes" (two spaces between), with ", " before every row
            // but the first. Rows (A, x) and (B, empty notes) give "A  x" after the first pass and
            // "A  x, B  " after the second, because only the text built so far is trimmed.
            for (int c = 0; c < gridMedicaments.RowCount; c++)
            {

                health.artxtMedicine.Text = health.artxtMedicine.Text.Trim() + delimiter +
                                            Functions.NotDBNullString(gridMedicaments["MedicamentName", c].Value) +
                                            "  " +
                                            Functions.NotDBNullString(gridMedicaments["Notes", c].Value);
                // The delimiter stays empty for the first row, so the list never starts with a
                // comma.
                delimiter = ", ";
            }

            health.archeckBox89.Checked = this.chkMedicalTreatmentLastTwoYears.Checked;
            // MTNotes text is copied only while its box is enabled; otherwise the report field
            // keeps the value the report set itself.
            if (this.txtMedicalTreatment.Enabled == true)
                health.artxtMedicalTreatment.Text = this.txtMedicalTreatment.Text.Trim();
            health.artxtReasonVisit.Text = this.txtVisitCause.Text.Trim();
            health.artxtUpdateBy.Text = this.txtUpdatedBy.Text.Trim();
            // SelectedItem cannot be null here because the check at the top already returned for
            // that case.
            health.artxtRegDate.Text = this.lstRegDate.SelectedItem.ToString();
            health.archeckBox90.Checked = this.chkNoRemarks.Checked;
            health.artxtComments.Text = this.txtOtherNotes.Text;
            // The medicine list and the free text from txtUseOfMedicament print on separate lines.
            health.artxtMedicine.Text = health.artxtMedicine.Text + "\n" + this.txtUseOfMedicament.Text.Trim(); ;
            health.txtGeneralPractitionerName.Text = this.txtGeneralPractitionerName.Text.Trim();

            // The notes page is printed as a separate report with the same print type, after the
            // main page.
            PrintUI.PrintReport(health, PrintType.PatientHealthHistory);
            if (healthNBPage != null) PrintUI.PrintReport(healthNBPage, PrintType.PatientHealthHistory);

            // A positive ID is logged against that record. Any other ID is logged with record ID 0
            // and a "Print New Health" text.
            if (this._selectedHealthID > 0)
                OpusGlobal.Instance().AuditAddRecord(null, new OpusAuditEventArgs(OpusGlobal.Instance().ActiveEmployee.ActorID,
                    OpusGlobal.Instance().ActiveBusiness.ActorID,
                    OpusGlobal.Instance().ActiveCustomer.ActorID,
                    OPUS.Main.AuditTable.Health_health, this._selectedHealthID, 0, OPUS.Main.AuditType.View, OPUS.Main.AuditEvent.UserPrintHealth, OPUS.Main.AuditSeverity.Information, "Print Health PatientID " + OpusGlobal.Instance().ActiveCustomer.ActorID.ToString(), false)
                    );
            else
                OpusGlobal.Instance().AuditAddRecord(null, new OpusAuditEventArgs(OpusGlobal.Instance().ActiveEmployee.ActorID,
                    OpusGlobal.Instance().ActiveBusiness.ActorID,
                    OpusGlobal.Instance().ActiveCustomer.ActorID,
                    OPUS.Main.AuditTable.Health_health, 0, 0, OPUS.Main.AuditType.View, OPUS.Main.AuditEvent.UserPrintHealth, OPUS.Main.AuditSeverity.Information, "Print New Health PatientID " + OpusGlobal.Instance().ActiveCustomer.ActorID.ToString(), false)
                    );
        }

        /// <summary>
        /// Returns true as soon as one HealthProp row of the record has a PropNB text longer than
        /// one character. For example, "x" does not count and "ok" does. The extra filter depends
        /// on _selectedHealthDate rather than on a parameter, so callers must have set the
        /// selection first.
        /// </summary>
        public bool HealthNBExists(ref DataSet ds, int healthID)
        {
            DataView v = new DataView(ds.Tables["HealthProp"]);

            // The filter limits the view to the properties of the one record.
            v.RowFilter = "Health_ID = " + healthID.ToString();
            if (IsSweden2025Version(_selectedHealthDate))
            {
                // For dates that IsSweden2025Version accepts, rows with these PropCode values are
                // left out of the check and so never cause the second page.
                v.RowFilter += " AND PropCode NOT IN (1160, 1070, 1100, 1230, 1240, 1250, 1260)";
            }

            for (int i = 0; i < v.Count; i++)
            {
                // DBNull is checked first because it cannot count as a note.
                if (v[i]["PropNB"] != DBNull.Value && v[i]["PropNB"].ToString().Length > 1)
                    return true;
            }
            return false;
        }

        /// <summary>
        /// Prints every record in the date list one after another. Each call to print may ask to
        /// save pending changes or may print a blank form.
        /// </summary>
        public void printAll()
        {
            // print all health-records in _dsHealth
            if (this.lstRegDate.Items.Count <= 0) return;

            for (int c = 0; c < this.lstRegDate.Items.Count; c++)
            {
                // Changing SelectedIndex raises the list's selection event.
                // lstRegDate_SelectedIndexChanged then sets _selectedHealthID and
                // _selectedHealthDate and loads the record, and print depends on both values.
                // While _loadingLocalData is set, that handler returns early and print uses the
                // previous selection.
                this.lstRegDate.SelectedIndex = c;
                this.print();
            }
        }
        #endregion Printing
        #region Events

        private void buttonPanel_CancelButton_Click(object sender, System.EventArgs e)
        {
            this.Close();
        }

        /// <summary>
        /// Copies the chosen item's date and ID into the form fields and loads that record into the
        /// controls.
        /// </summary>
        private void lstRegDate_SelectedIndexChanged(object sender, System.EventArgs e)
        {
            if (_loadingLocalData)
                return;

            try
            {
                if (this.lstRegDate.SelectedItem != null)
                {
                    // The handler has already returned if the flag was set, so the saved value is
                    // false. The flag stays on during SelectHealth so the change handlers ignore
                    // the values being loaded.
                    bool loadingLocalData = _loadingLocalData; // save status
                    _loadingLocalData = true;

                    CboItemOpus item = (CboItemOpus)this.lstRegDate.SelectedItem;
                    this._selectedHealthDate = item.RegistrationDate;
                    this._selectedHealthID = item.ID;
                    SelectHealth(item.ID);

                    _loadingLocalData = loadingLocalData;  // restore status
                }
            }
            catch (Exception ex)
            {
                // The flag is cleared after an error; otherwise every later edit would be ignored.
                HandleError(ex);
                _loadingLocalData = false;
            }
        }

        /// <summary>
        /// Reloads the patient's records, including or leaving out deleted ones to match the box.
        /// </summary>
        private void chkShowDeleted_CheckedChanged(object sender, System.EventArgs e)
        {
            try
            {
                GetHealthByID(this._patientID, chkShowDeleted.Checked);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// The handler sets the new Checked value itself and then stores it in the MedicalTreatment
        /// column. It sets _loadingLocalData first so that the events raised by changing Checked do
        /// not run the handlers again.
        /// </summary>
        private void chkMedicalTreatmentLastTwoYears_Click(object sender, System.EventArgs e)
        {
            if (_loadingLocalData)
                return;

            try
            {
                _loadingLocalData = true;

                if (_state == HealthDocumentStatus.UnlockedUnsigned)
                {
                    OpusCheckBox chk = (OpusCheckBox)sender;
                    chk.Checked = !chk.Checked;
                    DataRow r = _dsHealth.Tables["Health"].Rows.Find(this._selectedHealthID);
                    // If the ID is not found in _dsHealth, only the box changes and the data set
                    // is left as it was.
                    if (r != null)
                        r["MedicalTreatment"] = chk.Checked;

                    if (_dsHealth.HasChanges())
                        SetModified(true);
                }
                else
                {
                    // The warning text differs for the University application type.
                    if (OpusGlobal.Instance().App.MinorType == MinorApplicationType.University)
                        UserMessage.ShowWarning(Resources.frmHealth_ErrMsg2_Text_University.Replace("\\n", "\n"));
                    else
                        UserMessage.ShowWarning(Resources.frmHealth_ErrMsg2_Text.Replace("\\n", "\n"));
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
                _loadingLocalData = false;
            }
            // This also runs after the catch block, so the flag is always cleared when the handler
            // ends.
            _loadingLocalData = false;
        }

        /// <summary>
        /// Follows the same toggle-and-store pattern as chkMedicalTreatmentLastTwoYears_Click, for
        /// the Cave column.
        /// </summary>
        private void chkGenCave_Click(object sender, EventArgs e)
        {
            if (_loadingLocalData)
                return;

            try
            {
                _loadingLocalData = true;

                if (_state == HealthDocumentStatus.UnlockedUnsigned)
                {
                    OpusCheckBox chk = (OpusCheckBox)sender;
                    chk.Checked = !chk.Checked;

                    DataRow r = _dsHealth.Tables["Health"].Rows.Find(this._selectedHealthID);
                    if (r != null)
                        r["Cave"] = chk.Checked;

                    if (_dsHealth.HasChanges())
                        SetModified(true);

                    // Records that the user set Cave by hand; the flag is set even when the row
                    // was not found.
                    _caveStatus = CaveStatus.GeneratedByUser;
                }
                else
                    UserMessage.ShowWarning(Resources.frmHealth_ErrMsg2_Text.Replace("\\n", "\n"));
            }
            catch (Exception ex)
            {
                HandleError(ex);
                _loadingLocalData = false;
            }
            _loadingLocalData = false;
        }

        /// <summary>
        /// Removes the medication in the first selected grid row after the user confirms.
        /// </summary>
        private void cmdRemoveMedication_Click(object sender, System.EventArgs e)
        {
            try
            {
                if (_state == HealthDocumentStatus.UnlockedUnsigned)
                {
                    // Nothing happens when no row is selected. When several rows are selected,
                    // only the first is removed.
                    if (gridMedicaments.SelectedRows.Count < 1) return;

                    if (UserMessage.ShowQuestion(Resources.frmHealth_DeleteMedicineConfirmation) == System.Windows.Forms.DialogResult.Yes)
                    {
                        DataGridViewRow row = gridMedicaments.SelectedRows[0];
                        // The Medicament_ID cell must hold an int for this cast to succeed; a
                        // failed cast goes to HandleError.
                        RemoveMedication((int)row.Cells["Medicament_ID"].Value);

                        if (_dsHealth.HasChanges())
                            SetModified(true);
                    }
                }
                else
                    UserMessage.ShowWarning(Resources.frmHealth_ErrMsg2_Text.Replace("\\n", "\n"));
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Saves the text of txtSpecialMarks as PropNB on the HealthProp row of the property last
        /// chosen through a check box. If the record has no row for that field, the text is not
        /// stored and a warning is shown.
        /// </summary>
        private void SpecialMarks_Leave(object sender, EventArgs e)
        {
            if (_loadingLocalData || this.SelectedHealthPropObject == null || this.txtSpecialMarks.ReadOnly)
                return;
            try
            {
                DataView vExist = new DataView(this._dsHealth.Tables["HealthProp"]);
                // The filter matches both the field and the record, and only the first match is
                // written.
                vExist.RowFilter = "HealthField_ID = " + SelectedHealthPropObject.healthFieldID.ToString() + " AND Health_ID = " + this._selectedHealthID.ToString();

                if (_state == HealthDocumentStatus.UnlockedUnsigned)
                {
                    if (this.SelectedHealthPropObject != null)
                    {
                        if (vExist.Count > 0)
                            vExist[0]["PropNB"] = this.txtSpecialMarks.Text.Trim();
                        else
                            UserMessage.ShowWarning("Unknown field!");
                    }

                    if (this._dsHealth.HasChanges())
                        SetModified(true);
                }
                else
                    UserMessage.ShowWarning(Resources.frmHealth_ErrMsg2_Text.Replace("\\n", "\n"));
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Each Leave handler writes only when the trimmed text differs from the stored value. That
        /// keeps HasChanges false after a box is merely entered and left, so the form is not marked
        /// modified. This one uses the Pregnant column.
        /// </summary>
        private void txtBirth_Leave(object sender, System.EventArgs e)
        {
            if (_loadingLocalData || this.txtBirth.ReadOnly)
                return;

            try
            {
                DataRow r = _dsHealth.Tables["Health"].Rows.Find(this._selectedHealthID);
                if (_state == HealthDocumentStatus.UnlockedUnsigned)
                {
                    if (r != null && Functions.NotDBNullString(r["Pregnant"]) != this.txtBirth.Text.Trim())
                        r["Pregnant"] = this.txtBirth.Text.Trim();

                    if (this._dsHealth.HasChanges())
                        SetModified(true);
                }
                else
                    UserMessage.ShowWarning(Resources.frmHealth_ErrMsg2_Text.Replace("\\n", "\n"));
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Same compare-and-write pattern as txtBirth_Leave, for the LastTreatment column.
        /// </summary>
        private void txtLastTreatment_Leave(object sender, System.EventArgs e)
        {
            if (_loadingLocalData || this.txtLastTreatment.ReadOnly)
                return;

            try
            {
                DataRow r = _dsHealth.Tables["Health"].Rows.Find(this._selectedHealthID);
                if (_state == HealthDocumentStatus.UnlockedUnsigned)
                {
                    if (r != null && Functions.NotDBNullString(r["LastTreatment"]) != this.txtLastTreatment.Text.Trim())
                        r["LastTreatment"] = this.txtLastTreatment.Text.Trim();

                    if (this._dsHealth.HasChanges())
                        SetModified(true);
                }
                else
                    UserMessage.ShowWarning(Resources.frmHealth_ErrMsg2_Text.Replace("\\n", "\n"));
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }
        /// <summary>
        /// Same pattern, for the MTNotes column.
        /// </summary>
        private void txtMedicalTreatment_Leave(object sender, System.EventArgs e)
        {
            if (_loadingLocalData || this.txtMedicalTreatment.ReadOnly)
                return;
            try
            {
                DataRow r = _dsHealth.Tables["Health"].Rows.Find(this._selectedHealthID);
                if (_state == HealthDocumentStatus.UnlockedUnsigned)
                {
                    if (r != null && Functions.NotDBNullString(r["MTNotes"]) != this.txtMedicalTreatment.Text.Trim())
                        r["MTNotes"] = this.txtMedicalTreatment.Text.Trim();

                    if (this._dsHealth.HasChanges())
                        SetModified(true);
                }
                else
                    UserMessage.ShowWarning(Resources.frmHealth_ErrMsg2_Text.Replace("\\n", "\n"));
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Same pattern, for the Notes column. print copies this box untrimmed into the comments
        /// field.
        /// </summary>
        private void txtOtherNotes_Leave(object sender, System.EventArgs e)
        {
            if (_loadingLocalData || this.txtOtherNotes.ReadOnly)
                return;
            try
            {
                DataRow r = _dsHealth.Tables["Health"].Rows.Find(this._selectedHealthID);
                if (_state == HealthDocumentStatus.UnlockedUnsigned)
                {
                    if (r != null && Functions.NotDBNullString(r["Notes"]) != this.txtOtherNotes.Text.Trim())
                        r["Notes"] = this.txtOtherNotes.Text.Trim();

                    if (this._dsHealth.HasChanges())
                        SetModified(true);
                }
                else
                    UserMessage.ShowWarning(Resources.frmHealth_ErrMsg2_Text.Replace("\\n", "\n"));
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Same pattern, for the UseOfMedication column; print adds this text below the medicine
        /// list.
        /// </summary>
        private void txtUseOfMedicament_Leave(object sender, System.EventArgs e)
        {
            if (_loadingLocalData || this.txtUseOfMedicament.ReadOnly)
                return;
            try
            {
                DataRow r = _dsHealth.Tables["Health"].Rows.Find(this._selectedHealthID);
                if (_state == HealthDocumentStatus.UnlockedUnsigned)
                {
                    if (r != null && Functions.NotDBNullString(r["UseOfMedication"]) != this.txtUseOfMedicament.Text.Trim())
                        r["UseOfMedication"] = this.txtUseOfMedicament.Text.Trim();

                    if (this._dsHealth.HasChanges())
                        SetModified(true);
                }
                else
                    UserMessage.ShowWarning(Resources.frmHealth_ErrMsg2_Text.Replace("\\n", "\n"));
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Same pattern, for the VisitCause column.
        /// </summary>
        private void txtVisitCause_Leave(object sender, System.EventArgs e)
        {
            if (_loadingLocalData || this.txtVisitCause.ReadOnly)
                return;
            try
            {
                DataRow r = _dsHealth.Tables["Health"].Rows.Find(this._selectedHealthID);
                if (_state == HealthDocumentStatus.UnlockedUnsigned)
                {
                    if (r != null && Functions.NotDBNullString(r["VisitCause"]) != this.txtVisitCause.Text.Trim())
                        r["VisitCause"] = this.txtVisitCause.Text.Trim();

                    if (this._dsHealth.HasChanges())
                        SetModified(true);
                }
                else
                    UserMessage.ShowWarning(Resources.frmHealth_ErrMsg2_Text.Replace("\\n", "\n"));
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Same compare-and-write pattern, for the GeneralPractitionerName column.
        /// </summary>
        private void txtGeneralPractitionerName_Text(object sender, System.EventArgs e)
        {
            if (_loadingLocalData || this.txtGeneralPractitionerName.ReadOnly)
                return;

            try
            {
                DataRow r = _dsHealth.Tables["Health"].Rows.Find(this._selectedHealthID);
                if (_state == HealthDocumentStatus.UnlockedUnsigned)
                {
                    if (r != null && Functions.NotDBNullString(r["GeneralPractitionerName"]) != this.txtGeneralPractitionerName.Text.Trim())
                        r["GeneralPractitionerName"] = this.txtGeneralPractitionerName.Text.Trim();

                    if (this._dsHealth.HasChanges())
                        SetModified(true);
                }
                else
                    UserMessage.ShowWarning(Resources.frmHealth_ErrMsg2_Text.Replace("\\n", "\n"));
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// The raw text goes to AddInteger, which trims it, parses it and decides whether to write.
        /// </summary>
        private void txtGeneralPractitionerHPR_Text(object sender, System.EventArgs e)
        {
            if (_loadingLocalData || this.txtGeneralPractitionerHPR.ReadOnly)
                return;

            try
            {
                DataRow r = _dsHealth.Tables["Health"].Rows.Find(this._selectedHealthID);
                if (_state == HealthDocumentStatus.UnlockedUnsigned)
                {
                    AddInteger(r, "GeneralPractitionerHPR", this.txtGeneralPractitionerHPR.Text);

                    if (this._dsHealth.HasChanges())
                        SetModified(true);
                }
                else
                    UserMessage.ShowWarning(Resources.frmHealth_ErrMsg2_Text.Replace("\\n", "\n"));
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Stores the text as an int in the column. A null row does nothing, and null or empty text
        /// clears the column to DBNull. Input "  123 " against a stored 123 compares "123" with
        /// "123" and writes nothing. Input "12a" shows a warning and leaves the old value.
        /// </summary>
        private void AddInteger(DataRow pDataRow, string pColumnName, string pInputString)
        {
            if (pDataRow == null)
                return;

            if (string.IsNullOrEmpty(pInputString))
            {
                pDataRow[pColumnName] = DBNull.Value;
                return;
            }

            // Text of spaces only is not treated as empty. It trims to "", and if that differs
            // from the stored text, int.TryParse fails and the warning is shown.
            var input = pInputString.Trim();
            if (Functions.NotDBNullString(pDataRow[pColumnName]) != input)
            {
                if (int.TryParse(input, out int intValue) == false)
                {
                    UserMessage.ShowWarning("Icke-numreriskt värde");
                    return;
                }
                pDataRow[pColumnName] = intValue;
            }
        }

        /// <summary>
        /// Keeps the three state boxes mutually exclusive and stores 1, 2 or 3 in StateOfHealth.
        /// The number comes from which box was clicked, not from its final state: clicking a
        /// checked chkGood unchecks it but still stores 1.
        /// </summary>
        protected virtual void CheckBoxHealthState_Clicked(object sender, EventArgs e)
        {
            if (_loadingLocalData)
                return;
            try
            {
                _loadingLocalData = true;

                if (_state == HealthDocumentStatus.UnlockedUnsigned)
                {
                    // The value stays 0 when the sender's name matches none of the three cases.
                    short intStateOfHealth = 0;

                    OpusCheckBox chk = (OpusCheckBox)sender;
                    chk.Checked = !chk.Checked;

                    switch (chk.Name)
                    {
                        case "chkGood":
                            this.chkBad.Checked = false;
                            this.chkMedium.Checked = false;
                            intStateOfHealth = 1;
                            break;
                        case "chkMedium":
                            this.chkGood.Checked = false;
                            this.chkBad.Checked = false;
                            intStateOfHealth = 2;
                            break;
                        case "chkBad":
                            this.chkGood.Checked = false;
                            this.chkMedium.Checked = false;
                            intStateOfHealth = 3;
                            break;
                    }

                    DataRow r = _dsHealth.Tables["Health"].Rows.Find(this._selectedHealthID);
                    if (r != null)
                        r["StateOfHealth"] = intStateOfHealth;

                    if (_dsHealth.HasChanges())
                        SetModified(true);
                }
                else
                    UserMessage.ShowWarning(Resources.frmHealth_ErrMsg2_Text.Replace("\\n", "\n"));
            }
            catch (Exception ex)
            {
                HandleError(ex);
                _loadingLocalData = false;
            }
            _loadingLocalData = false;
        }

        /// <summary>
        /// Underlines the label of the selected property while it has special text and removes the
        /// underline when the text is emptied.
        /// </summary>
        private void txtSpecialMarks_TextChanged(object sender, EventArgs e)
        {
            if (_loadingLocalData || this.SelectedHealthPropObject == null || this.txtSpecialMarks.ReadOnly)
                return;

            // Subtracting Style & Underline removes the Underline bit only when it is set. For
            // example, Bold|Underline becomes Bold, and Bold stays Bold.
            if (this.txtSpecialMarks.Text == "")
            {
                // unmark special text!
                if (this.SelectedHealthPropObject != null)
                    this.SelectedHealthPropObject.label.Font = new Font(this.SelectedHealthPropObject.label.Font
                        , (FontStyle)(this.SelectedHealthPropObject.label.Font.Style - (this.SelectedHealthPropObject.label.Font.Style & FontStyle.Underline)));
            }
            else
            {
                // mark label as it has special-text attached
                if (this.SelectedHealthPropObject != null)
                    this.SelectedHealthPropObject.label.Font = new Font(this.SelectedHealthPropObject.label.Font
                        , this.SelectedHealthPropObject.label.Font.Style | FontStyle.Underline);
            }
        }

        /// <summary>
        /// Passes the negation of Checked, read at click time, to SetNoRemarks. It then stores
        /// Checked, read after that call, in PropValue of the HealthProp row for the field whose
        /// Code is 1530.
        /// </summary>
        private void chkNoRemarks_Click(object sender, System.EventArgs e)
        {
            if (_loadingLocalData)
                return;
            try
            {
                if (_state == HealthDocumentStatus.UnlockedUnsigned)
                {
                    OpusCheckBox chk = (OpusCheckBox)sender;
                    SetNoRemarks(this._selectedHealthID, !chk.Checked);

                    DataView vProp = new DataView(this._dsHealth.Tables["HealthProp"]);
                    DataView vField = new DataView(this._dsHealth.Tables["HealthField"]);
                    // HealthField identifies fields by Code, and HealthProp refers to them through
                    // HealthField_ID, so the field's HealthFieldID is looked up first.
                    vField.RowFilter = "Code = 1530";

                    if (vField.Count > 0)
                    {
                        vProp.RowFilter = "HealthField_ID = " + vField[0]["HealthFieldID"].ToString() + " AND Health_ID = " + this._selectedHealthID.ToString();
                        // SetModified runs only when the record has a row for that field;
                        // otherwise only SetNoRemarks has acted.
                        if (vProp.Count > 0)
                        {
                            vProp[0]["PropValue"] = chk.Checked;
                            SetModified(true);
                        }
                    }
                }
                else
                    UserMessage.ShowWarning(Resources.frmHealth_ErrMsg2_Text.Replace("\\n", "\n"));
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }
        /// <summary>
        /// Toggles and stores the general property, then passes the box to FMCaveQuestion.
        /// </summary>
        protected virtual void CheckBoxGeneral_Clicked(object sender, EventArgs e)
        {
            if (_loadingLocalData)
                return;
            try
            {
                if (_state == HealthDocumentStatus.UnlockedUnsigned)
                {
                    OpusCheckBox chk = (OpusCheckBox)sender;
                    SetGeneralCheckBox(chk);
                    FMCaveQuestion(chk);
                }
                else
                    UserMessage.ShowWarning(Resources.frmHealth_ErrMsg2_Text.Replace("\\n", "\n"));
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// The box's Tag must hold an int index into _generalPropList. The property becomes
        /// SelectedHealthPropObject so that SpecialMarks_Leave knows where to save PropNB, and its
        /// stored text is loaded with the group caption.
        /// </summary>
        private void SetGeneralCheckBox(CheckBox checkBox)
        {
            checkBox.Checked = !checkBox.Checked;
            HealthPropObject healthPropObject = _generalPropList[(int)checkBox.Tag];
            SelectedHealthPropObject = healthPropObject; // set current active 
            UpdateHealthPropValue(ref healthPropObject, _selectedHealthID, checkBox.Checked);
            this.txtSpecialMarks.Text = GetHealthPropNBText(_selectedHealthID, healthPropObject.healthFieldID, this.grpGeneral.Text);
            this.txtSpecialMarks.ReadOnly = false;
        }

        /// <summary>
        /// Works like the general boxes, but uses _divPropList, passes an empty caption and does
        /// not call FMCaveQuestion.
        /// </summary>
        protected virtual void CheckBoxDiv_Clicked(object sender, EventArgs e)
        {
            if (_loadingLocalData)
                return;
            try
            {
                if (_state == HealthDocumentStatus.UnlockedUnsigned)
                {
                    OpusCheckBox chk = (OpusCheckBox)sender;
                    chk.Checked = !chk.Checked;
                    HealthPropObject healthPropObject = _divPropList[(int)chk.Tag];
                    SelectedHealthPropObject = healthPropObject; // set current active 

                    UpdateHealthPropValue(ref healthPropObject, _selectedHealthID, chk.Checked);
                    this.txtSpecialMarks.Text = GetHealthPropNBText(_selectedHealthID, healthPropObject.healthFieldID, ""); // no specialmark(s) needed
                    this.txtSpecialMarks.ReadOnly = false;
                }
                else
                    UserMessage.ShowWarning(Resources.frmHealth_ErrMsg2_Text.Replace("\\n", "\n"));
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Toggles and stores the allergy property, then passes the box to FMCaveQuestion.
        /// </summary>
        protected virtual void CheckBoxAllergies_Clicked(object sender, EventArgs e)
        {
            if (_loadingLocalData)
                return;
            try
            {
                if (_state == HealthDocumentStatus.UnlockedUnsigned)
                {
                    OpusCheckBox chk = (OpusCheckBox)sender;
                    SetAllergyCheckBox(chk);
                    FMCaveQuestion(chk);
                }
                else
                    UserMessage.ShowWarning(Resources.frmHealth_ErrMsg2_Text.Replace("\\n", "\n"));
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Same steps as SetGeneralCheckBox, using _allergiesPropList and the allergy group
        /// caption.
        /// </summary>
        private void SetAllergyCheckBox(CheckBox checkBox)
        {
            checkBox.Checked = !checkBox.Checked;
            HealthPropObject healthPropObject = _allergiesPropList[(int)checkBox.Tag];
            SelectedHealthPropObject = healthPropObject; // set current active 
            UpdateHealthPropValue(ref healthPropObject, _selectedHealthID, checkBox.Checked);
            this.txtSpecialMarks.Text = GetHealthPropNBText(_selectedHealthID, healthPropObject.healthFieldID, this.grpAllergy.Text);
            this.txtSpecialMarks.ReadOnly = false;
        }
        #endregion Events

        /// <summary>
        /// Signing is allowed in both unsigned states, locked or not, unlike the edit handlers,
        /// which require UnlockedUnsigned.
        /// </summary>
        private void cmdSign_Click(object sender, System.EventArgs e)
        {
            try
            {
                if (_state == HealthDocumentStatus.UnlockedUnsigned || _state == HealthDocumentStatus.LockedUnsigned) // allow signing of locked recores as well
                    sign(this._selectedHealthID);
                else
                    UserMessage.ShowWarning(Resources.frmHealth_ErrMsg2_Text.Replace("\\n", "\n"));
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Adds a medication row and marks the form modified only when that left pending changes.
        /// </summary>
        private void cmdAddMedication_Click(object sender, System.EventArgs e)
        {
            try
            {
                if (_state == HealthDocumentStatus.UnlockedUnsigned)
                {
                    GenerateNewMedication();

                    if (_dsHealth.HasChanges())
                        SetModified(true);
                }
                else
                    UserMessage.ShowWarning(Resources.frmHealth_ErrMsg2_Text.Replace("\\n", "\n"));
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }
    }
}
