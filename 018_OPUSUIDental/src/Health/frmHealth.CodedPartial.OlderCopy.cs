/*
 * Backs the health questionnaire form: printing the selected or every registered health record,
 * and event handlers that copy edits from check boxes, text boxes and the medication grid into the
 * Health and HealthProp tables of _dsHealth. The handlers share _loadingLocalData as a re-entry
 * guard, plus _selectedHealthID and _selectedHealthDate, which are set when an entry in the
 * registration-date list is picked. Edits go through only while _state is UnlockedUnsigned; in any
 * other state a warning is shown instead. After a change reaches the dataset, SetModified(true)
 * flags the form, and print offers to save pending changes before building its reports.
 */
using OPUS.Data.Main;
using OPUS.EPrescription.Finnish;
using OPUS.Global;
using OPUS.Original;
using OPUS.UI.General;
using System;
using System.ComponentModel;
using System.Data;
using System.Data.SqlClient;
using System.Drawing;
using System.Windows.Forms;




namespace OPUS.UI.Dental.Health
{
    public partial class frmHealth : OPUS.UI.General.frmBase
    {
		/// <summary>
		/// Builds the main health report, plus the NB report when notes exist, from the selected
		/// record and the current control values, prints them, then adds an audit record.
		/// </summary>
		private void print()
		{
			// With nothing selected or an ID of 0, only the empty form is printed, and no audit
			// record is written.
			if (lstRegDate.SelectedItem == null || _selectedHealthID==0)
			{
				this.PrintEmptyHealth(true);
				return;
			}

			Health.rptHealth report = null;
            Health.rptHealthNB reportNB = null;

            Patient currentPatient;
            currentPatient = new Patient(OPUS.Global.OpusGlobal.Instance().ActiveCustomer.drActor);

            // A record found in _dsHealth is printed from that dataset. Otherwise the same ID is
            // printed from _dsHealthLocked.
            if (_dsHealth.Tables["Health"].Rows.Find(_selectedHealthID) != null)
			{
				// Pending edits must be resolved first. Yes saves, and a failed save aborts. No
				// cancels printing altogether, so a report is never built while _dsHealth still
				// holds unsaved changes.
				if (_dsHealth.HasChanges())
				{
					if (UserMessage.ShowQuestion(this, OPUS.UI.Dental.Properties.Resources.frmHealth_SaveBeforePrintDlg.Replace("\\n", "\n"), MessageBoxDefaultButton.Button1) ==
						DialogResult.Yes)
					{
						if (!this.Save(false, true))
						{
							return;
						}
					}
					else
					{
						return;
					}
				}

				report = new rptHealth(ref _dsHealth, true, _selectedHealthID, _selectedHealthDate, currentPatient);
                // reportNB stays null unless the record has at least one qualifying note, and in
                // that case the second print call is skipped.
                if (HealthNBExists(ref _dsHealth, _selectedHealthID))
                    reportNB = new rptHealthNB(ref _dsHealth, _selectedHealthID, _selectedHealthDate, currentPatient);
                }
			else
			{
				report = new rptHealth(ref _dsHealthLocked, true, _selectedHealthID, _selectedHealthDate, currentPatient);
                if (HealthNBExists(ref _dsHealthLocked, _selectedHealthID))
                    reportNB = new rptHealthNB(ref _dsHealthLocked, _selectedHealthID, _selectedHealthDate, currentPatient);

            }

            report.archkGood.Checked = chkGood.Checked;
			report.archkMedium.Checked = chkMedium.Checked;
			report.archkBad.Checked = chkBad.Checked;
			report.artxtPregnant.Text = txtBirth.Text.Trim();
			report.artxtLeatestTreatment.Text = txtLastTreatment.Text.Trim();
			report.artxtComments.Text = txtSpecialMarks.Text.Trim();

			string commaString = "";
			report.artxtMedicine.Text = "";
			report.txtGeneralPractitionerName.Text = txtGeneralPractitionerName.Text.Trim();
            report.txtGeneralPractitionerHPR.Text = txtGeneralPractitionerHPR.Text.Trim();

            // Each grid row adds "name  notes", and the text is trimmed before the separator. With
            // rows (A, x) and (B, empty), the first pass gives "A  x" and the second gives "A  x,
            // B  ". Trailing spaces left by an empty note are removed only if another row follows.
            for (int i = 0; i < gridMedicaments.RowCount; i++)
			{
				report.artxtMedicine.Text = report.artxtMedicine.Text.Trim() + commaString + OPUS.General.Functions.NotDBNullString(gridMedicaments["MedicamentName", i].Value) +
											"  " + OPUS.General.Functions.NotDBNullString(gridMedicaments["Notes", i].Value);
				commaString = ", ";
			}

			report.archeckBox89.Checked       = chkMedicalTreatmentLastTwoYears.Checked;
			// The medical-treatment text is copied only while its box is enabled; otherwise the
			// report keeps its own default for that field.
			if (txtMedicalTreatment.Enabled) report.artxtMedicalTreatment.Text = txtMedicalTreatment.Text.Trim();
			report.artxtReasonVisit.Text      = txtVisitCause.Text.Trim();
			report.artxtUpdateBy.Text         = txtUpdatedBy.Text.Trim();
			// SelectedItem cannot be null here because the guard at the top has already returned
			// for that case.
			report.artxtRegDate.Text          = lstRegDate.SelectedItem.ToString();
			report.archeckBox90.Checked       = chkNoRemarks.Checked;

			report.artxtComments.Text           = txtOtherNotes.Text;
			// The free-text medication use is placed on its own line below the comma-joined grid
			// entries.
			report.artxtMedicine.Text           = report.artxtMedicine.Text + "\n" + txtUseOfMedicament.Text.Trim();
			report.txtGeneralPractitionerName.Text = txtGeneralPractitionerName.Text.Trim();

            PrintUI.PrintReport(report, PrintType.NotSpecified);

            // The audit record comes after both reports. A positive ID is logged with that ID. Any
            // other ID can only be negative here, because zero returned at the top, and it is
            // logged as record 0 with the "Print New Health" text.
            if (reportNB != null)
                PrintUI.PrintReport(reportNB, PrintType.NotSpecified);

            // Audit
            if (_selectedHealthID > 0)
                OpusGlobal.Instance().AuditAddRecord(null,
                                                     new OpusAuditEventArgs(OpusGlobal.Instance().ActiveEmployee.ActorID,
                                                                            OpusGlobal.Instance().ActiveBusiness.ActorID,
                                                                            OpusGlobal.Instance().ActiveCustomer.ActorID,
                                                                            OPUS.Main.AuditTable.atPatient,
                                                                            _selectedHealthID,
                                                                            0,
                                                                            OPUS.Main.AuditType.atView,
                                                                            OPUS.Main.AuditEvent.aePrint,
                                                                            OPUS.Main.AuditSeverity.asInformational,
                                                                            "Print Health PatientID " + OpusGlobal.Instance().ActiveCustomer.ActorID.ToString(),
                                                                            false));
            else
                OpusGlobal.Instance().AuditAddRecord(null,
                                                     new OpusAuditEventArgs(OpusGlobal.Instance().ActiveEmployee.ActorID,
                                                                            OpusGlobal.Instance().ActiveBusiness.ActorID,
                                                                            OpusGlobal.Instance().ActiveCustomer.ActorID,
                                                                            OPUS.Main.AuditTable.atPatient,
                                                                            0,
                                                                            0,
                                                                            OPUS.Main.AuditType.atView,
                                                                            OPUS.Main.AuditEvent.aePrint,
                                                                            OPUS.Main.AuditSeverity.asInformational,
                                                                            "Print New Health PatientID " + OpusGlobal.Instance().ActiveCustomer.ActorID.ToString(),
                                                                            false));
        }

        /// <summary>
        /// Returns true when the record has a HealthProp row whose PropNB holds more than one
        /// character. print uses this to decide whether an NB report is worth building.
        /// </summary>
        public bool HealthNBExists(ref DataSet ds, int healthID)
        {
            DataView dv = new DataView(ds.Tables["HealthProp"]);           
            dv.RowFilter = "Health_ID = " + healthID;

            // The version test reads the form's _selectedHealthDate rather than a parameter, so
            // the result depends on the current selection. The listed property codes are then left
            // out of the check.
            if(IsSweden2025Version(_selectedHealthDate)){
                dv.RowFilter += " AND PropCode NOT IN (1160, 1070, 1100, 1230, 1240, 1250, 1260)";
            }
        
            for (int i = 0; i < dv.Count; i++)
            {
                // There are always props with null. For some reason.
                if (dv[i]["PropNB"] != System.DBNull.Value)
                {
                    // A single character does not count: "x" is ignored, while "ok" returns true.
                    if (dv[i]["PropNB"].ToString().Length > 1)
                        return true;
                }
            }
            // Reached when the filtered view is empty or every note is null or at most one
            // character long.
            return false;
        }

        /// <summary>
        /// Prints every registered record in list order. The last one is left selected afterwards.
        /// </summary>
        public void printAll()
		{
			if (lstRegDate.Items.Count <= 0) 
				return;			

			for (int i = 0 ; (i < lstRegDate.Items.Count) ; i++)
			{
				// Changing SelectedIndex raises SelectedIndexChanged, which loads that record and
				// sets _selectedHealthID before print runs. Each pass may also show print's save
				// prompt.
				lstRegDate.SelectedIndex = i;
				this.print();
			}
		}

		private void cmdSign_Click(object sender, System.EventArgs e)
		{
			try
			{
				// Only unsigned records, whether locked or unlocked, can be signed. Signed records
				// get the warning.
				if (_state == HealthDocumentStatus.UnlockedUnsigned || _state == HealthDocumentStatus.LockedUnsigned)
				{
					this.sign(_selectedHealthID);
				}
				else
				{
					UserMessage.ShowWarning(OPUS.UI.Dental.Properties.Resources.frmHealth_ErrMsg2_Text.Replace("\\n", "\n"));
				}
			}
			catch(Exception ex)
			{
				this.HandleError(ex);
			}
		}

		private void buttonPanel_CancelButton_Click(object sender, System.EventArgs e)
		{
			this.Close();
		}

		private void lstRegDate_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			// The guard ignores selection changes raised while data is being loaded into the form.
			if (_loadingLocalData)
			{
				return;
			}

			try
			{
				if (lstRegDate.SelectedItem != null)
				{
					// The previous flag value is saved and restored, so loading the chosen record
					// does not trigger edit handlers or nested selection handling.
					bool store = _loadingLocalData;
					_loadingLocalData = true;
					CboItemOpus item = (CboItemOpus) lstRegDate.SelectedItem;
					// The date and ID are set before SelectHealth because later steps, such as
					// HealthNBExists and the edit handlers, read these fields.
					_selectedHealthDate = item.RegistrationDate;
					_selectedHealthID = item.ID;
					SelectHealth(item.ID);
					_loadingLocalData = store;
				}
			}
			catch(Exception ex)
			{
				this.HandleError(ex);
				// On failure the flag is forced to false so that later edits are not blocked.
				_loadingLocalData = false;
			}
		}

		private void chkShowDeleted_CheckedChanged(object sender, System.EventArgs e)
		{
			try
			{
				// Reloads the registration list for the patient, including or excluding deleted
				// records according to the box.
				this.GetHealthByID(_patientID, chkShowDeleted.Checked);
			}
			catch(Exception ex)
			{
				this.HandleError(ex);
			}
		}

		/// <summary>
		/// Writes the two-year medical-treatment flag into the Health row. The university build
		/// shows a different warning when editing is not allowed.
		/// </summary>
		private void chkMedicalTreatmentLastTwoYears_Click(object sender, System.EventArgs e)
		{
			if (_loadingLocalData)
			{
				return;
			}

			try
			{
				// The flag is raised while Checked is changed by code, so other handlers guarded
				// by _loadingLocalData ignore that change.
				_loadingLocalData = true;

				if (_state == HealthDocumentStatus.UnlockedUnsigned)
				{
					OpusCheckBox chkBox = (OpusCheckBox) sender;

					// The handler flips Checked itself, and the flipped value is what gets stored.
					chkBox.Checked = !chkBox.Checked;

					DataRow row = _dsHealth.Tables["Health"].Rows.Find(_selectedHealthID);

					if (row != null)
					{
						row["MedicalTreatment"] = chkBox.Checked;
					}

					if (_dsHealth.HasChanges())
					{
						SetModified(true);
					}
				}
				else
				{
					// MinorType univStud selects the university wording of the not-editable
					// warning.
					if (OpusGlobal.Instance().App.MinorType == OPUS.Main.MinorApplicationType.univStud)
					{
						UserMessage.ShowWarning(OPUS.UI.Dental.Properties.Resources.frmHealth_ErrMsg2_Text_University.Replace("\\n", "\n"));
					}
					else
					{
						UserMessage.ShowWarning(OPUS.UI.Dental.Properties.Resources.frmHealth_ErrMsg2_Text.Replace("\\n", "\n"));
					}
				}
			}
			catch(Exception ex)
			{
				this.HandleError(ex);
				_loadingLocalData = false;
			}

			// Cleared on every path, including after an exception.
			_loadingLocalData = false;

		}

		/// <summary>
		/// Same pattern as the medical-treatment box, writing the Cave column instead.
		/// </summary>
		private void chkGenCave_Click(object sender, System.EventArgs e)
		{
			if (_loadingLocalData)
			{
				return;
			}

			try
			{
				_loadingLocalData = true;

				if (_state == HealthDocumentStatus.UnlockedUnsigned)
				{
					OpusCheckBox chkBox = (OpusCheckBox) sender;
                    chkBox.Checked = !chkBox.Checked;

                    DataRow row = _dsHealth.Tables["Health"].Rows.Find(_selectedHealthID);

					if (row != null)
					{
						row["Cave"] = chkBox.Checked;
					}

					if (_dsHealth.HasChanges())
					{
						SetModified(true);
					}

					// Recorded even when no Health row matched, so _caveStatus shows that the
					// value came from this click.
					_caveStatus = CaveStatus.GeneratedByUser;
				}
				else
				{
					UserMessage.ShowWarning(OPUS.UI.Dental.Properties.Resources.frmHealth_ErrMsg2_Text.Replace("\\n", "\n"));
				}
			}
			catch(Exception ex)
			{
				this.HandleError(ex);
				_loadingLocalData = false;
			}

			_loadingLocalData = false;
		}

		private void cmdAddMedication_Click(object sender, System.EventArgs e)
		{
			try
			{
				if (_state == HealthDocumentStatus.UnlockedUnsigned)
				{
					// GenerateNewMedication adds the new entry. The form is flagged only if the
					// dataset actually reports changes.
					GenerateNewMedication();
					if (_dsHealth.HasChanges())
					{
						SetModified(true);
					}
				}
				else
				{
					UserMessage.ShowWarning(OPUS.UI.Dental.Properties.Resources.frmHealth_ErrMsg2_Text.Replace("\\n", "\n"));
				}
			}
			catch(Exception ex)
			{
				this.HandleError(ex);
			}
		}

		private void cmdRemoveMedication_Click(object sender, System.EventArgs e)
		{
			try
			{
				if (_state == HealthDocumentStatus.UnlockedUnsigned)
				{
					// Without a selected grid row, nothing is asked or removed.
					if (gridMedicaments.SelectedRows.Count < 1)
						return;

					if (UserMessage.ShowQuestion(OPUS.UI.Dental.Properties.Resources.frmHealth_DeleteMedicineConfirmation) == DialogResult.Yes)
					{
						// Only the first selected row is removed, even if more rows are selected.
						DataGridViewRow selectedRow = gridMedicaments.SelectedRows[0];

						// A Medicament_ID cell that is not a boxed int makes this cast throw, and
						// the catch below reports the error.
						RemoveMedication((int)selectedRow.Cells["Medicament_ID"].Value);

						if (_dsHealth.HasChanges())
						{
							SetModified(true);
						}
					}
				}
				else
				{
					UserMessage.ShowWarning(OPUS.UI.Dental.Properties.Resources.frmHealth_ErrMsg2_Text.Replace("\\n", "\n"));
				}
			}
			catch(Exception ex)
			{
				this.HandleError(ex);
			}
		}

		/// <summary>
		/// Stores the note text as PropNB of the HealthProp row for the currently selected field
		/// and health record.
		/// </summary>
		private void SpecialMarks_Leave(object sender, System.EventArgs e)
		{
			if (_loadingLocalData)
			{
				return;
			}

			// SelectedHealthPropObject is set by the check-box handlers; until one of them runs,
			// there is no field to store against.
			if (SelectedHealthPropObject == null)
			{
				return;
			}

			if (txtSpecialMarks.ReadOnly)
			{
				return;
			}

			try
			{
				DataView dv = new DataView(_dsHealth.Tables["HealthProp"]);

				// The view is filtered on both the field and the health record, so at most one
				// matching row is expected and dv[0] is the one written.
				dv.RowFilter = "HealthField_ID = " + SelectedHealthPropObject.healthFieldID.ToString() + " AND Health_ID = " + _selectedHealthID.ToString();

				if (_state == HealthDocumentStatus.UnlockedUnsigned && SelectedHealthPropObject != null)
				{
					if (dv.Count > 0)
					{
						dv[0]["PropNB"] = txtSpecialMarks.Text.Trim();
					}
					else
					{
						// No HealthProp row exists for this field in this record, so the text is
						// not stored.
						UserMessage.ShowWarning("Unknown field!");
					}
					if (_dsHealth.HasChanges())
					{
						SetModified(true);
					}
				}
				else
				{
					UserMessage.ShowWarning(OPUS.UI.Dental.Properties.Resources.frmHealth_ErrMsg2_Text.Replace("\\n", "\n"));
				}		
			}
			catch(Exception ex)
			{
				this.HandleError(ex);
			}
		}

		/// <summary>
		/// Each Leave handler below follows one pattern. Read-only boxes exit silently. Editable
		/// boxes on records that are not UnlockedUnsigned show the warning. Otherwise the trimmed
		/// text is written to its Health column only when it differs from the stored value.
		/// </summary>
		private void txtBirth_Leave(object sender, System.EventArgs e)
		{
			if (_loadingLocalData)
			{
				return;
			}

			if (txtBirth.ReadOnly)
			{
				return;
			}

			try
			{
				DataRow row = _dsHealth.Tables["Health"].Rows.Find(_selectedHealthID);

				if (_state == HealthDocumentStatus.UnlockedUnsigned)
				{
					// Comparing first means that leaving an unchanged box does not write to the
					// row.
					if ((row != null) && (OPUS.General.Functions.NotDBNullString(row["Pregnant"]) != txtBirth.Text.Trim()))
					{
						row["Pregnant"] = txtBirth.Text.Trim();
					}

					if (_dsHealth.HasChanges())
					{
						SetModified(true);
					}
				}
				else
				{
					UserMessage.ShowWarning(OPUS.UI.Dental.Properties.Resources.frmHealth_ErrMsg2_Text.Replace("\\n", "\n"));
				}
			}
			catch(Exception ex)
			{
				this.HandleError(ex);
			}
		}

		/// <summary>
		/// Same pattern for the LastTreatment column.
		/// </summary>
		private void txtLastTreatment_Leave(object sender, System.EventArgs e)
		{
			if (_loadingLocalData)
			{
				return;
			}

			if (txtLastTreatment.ReadOnly)
			{
				return;
			}

			try
			{
				DataRow row = _dsHealth.Tables["Health"].Rows.Find(_selectedHealthID);

				if (_state == HealthDocumentStatus.UnlockedUnsigned)
				{
					if ((row != null) && (OPUS.General.Functions.NotDBNullString(row["LastTreatment"]) != txtLastTreatment.Text.Trim()))
					{
						row["LastTreatment"] = txtLastTreatment.Text.Trim();
					}
					if (_dsHealth.HasChanges())
					{
						SetModified(true);
					}			
				}
				else
				{
					UserMessage.ShowWarning(OPUS.UI.Dental.Properties.Resources.frmHealth_ErrMsg2_Text.Replace("\\n", "\n"));
				}
			}
			catch(Exception ex)
			{
				this.HandleError(ex);
			}
		}

		/// <summary>
		/// Same pattern for the MTNotes column.
		/// </summary>
		private void txtMedicalTreatment_Leave(object sender, System.EventArgs e)
		{
			if (_loadingLocalData)
			{
				return;
			}

			if (txtMedicalTreatment.ReadOnly)
			{
				return;
			}

			try
			{
				DataRow row = _dsHealth.Tables["Health"].Rows.Find(_selectedHealthID);

				if (_state == HealthDocumentStatus.UnlockedUnsigned)
				{
					if ((row != null) && (OPUS.General.Functions.NotDBNullString(row["MTNotes"]) != txtMedicalTreatment.Text.Trim()))
					{
						row["MTNotes"] = txtMedicalTreatment.Text.Trim();
					}

					if (_dsHealth.HasChanges())
					{
						SetModified(true);
					}
				}
				else
				{
					UserMessage.ShowWarning(OPUS.UI.Dental.Properties.Resources.frmHealth_ErrMsg2_Text.Replace("\\n", "\n"));
				}
			}
			catch(Exception ex)
			{
				this.HandleError(ex);
			}
		}

		/// <summary>
		/// Same pattern for the Notes column.
		/// </summary>
		private void txtOtherNotes_Leave(object sender, System.EventArgs e)
		{
			if (_loadingLocalData)
			{
				return;
			}

			if (txtOtherNotes.ReadOnly)
			{
				return;
			}

			try
			{
				DataRow row = _dsHealth.Tables["Health"].Rows.Find(_selectedHealthID);

				if (_state == HealthDocumentStatus.UnlockedUnsigned)
				{
					if ((row != null) && (OPUS.General.Functions.NotDBNullString(row["Notes"]) != txtOtherNotes.Text.Trim()))
					{
						row["Notes"] = txtOtherNotes.Text.Trim();
					}

					if (_dsHealth.HasChanges())
					{
						SetModified(true);
					}
				}
				else
				{
					UserMessage.ShowWarning(OPUS.UI.Dental.Properties.Resources.frmHealth_ErrMsg2_Text.Replace("\\n", "\n"));
				}
			}
			catch(Exception ex)
			{
				this.HandleError(ex);
			}
		}

		/// <summary>
		/// Same pattern for the UseOfMedication column.
		/// </summary>
		private void txtUseOfMedicament_Leave(object sender, System.EventArgs e)
		{
			if (_loadingLocalData)
			{
				return;
			}

			if (txtUseOfMedicament.ReadOnly)
			{
				return;
			}

			try
			{
				DataRow row = _dsHealth.Tables["Health"].Rows.Find(_selectedHealthID);

				if (_state == HealthDocumentStatus.UnlockedUnsigned)
				{
					if ((row != null) && (OPUS.General.Functions.NotDBNullString(row["UseOfMedication"]) != txtUseOfMedicament.Text.Trim()))
					{
						row["UseOfMedication"] = txtUseOfMedicament.Text.Trim();
					}

					if (_dsHealth.HasChanges())
					{
						SetModified(true);
					}
				}
				else
				{
					UserMessage.ShowWarning(OPUS.UI.Dental.Properties.Resources.frmHealth_ErrMsg2_Text.Replace("\\n", "\n"));
				}
			}
			catch(Exception ex)
			{
				this.HandleError(ex);
			}
		}

		/// <summary>
		/// Same pattern for the VisitCause column.
		/// </summary>
		private void txtVisitCause_Leave(object sender, System.EventArgs e)
		{
			if (_loadingLocalData)
			{
				return;
			}

			if (txtVisitCause.ReadOnly)
			{
				return;
			}

			try
			{
				DataRow row = _dsHealth.Tables["Health"].Rows.Find(_selectedHealthID);

				if (_state == HealthDocumentStatus.UnlockedUnsigned)
				{
					if ((row != null) && (OPUS.General.Functions.NotDBNullString(row["VisitCause"]) != txtVisitCause.Text.Trim()))
					{
						row["VisitCause"] = txtVisitCause.Text.Trim();
					}

					if (_dsHealth.HasChanges())
					{
						SetModified(true);
					}
				}
				else
				{
					UserMessage.ShowWarning(OPUS.UI.Dental.Properties.Resources.frmHealth_ErrMsg2_Text.Replace("\\n", "\n"));
				}
			}
			catch(Exception ex)
			{
				this.HandleError(ex);
			}
		}

		/// <summary>
		/// Same pattern for the GeneralPractitionerName column.
		/// </summary>
		private void txtGeneralPractitionerName_Text(object sender, System.EventArgs e)
		{
			if (_loadingLocalData)
			{
				return;
			}

			if (txtGeneralPractitionerName.ReadOnly)
			{
				return;
			}

			try
			{
				DataRow row = _dsHealth.Tables["Health"].Rows.Find(_selectedHealthID);

				if (_state == HealthDocumentStatus.UnlockedUnsigned)
				{
					if ((row != null) && (OPUS.General.Functions.NotDBNullString(row["GeneralPractitionerName"]) != txtGeneralPractitionerName.Text.Trim()))
					{
						row["GeneralPractitionerName"] = txtGeneralPractitionerName.Text.Trim();
					}

					if (_dsHealth.HasChanges())
					{
						SetModified(true);
					}
				}
				else
				{
					UserMessage.ShowWarning(OPUS.UI.Dental.Properties.Resources.frmHealth_ErrMsg2_Text.Replace("\\n", "\n"));
				}
			}
			catch (Exception ex)
			{
				this.HandleError(ex);
			}
		}

        /// <summary>
        /// Like the text handlers, except that the value is parsed and stored as an integer through
        /// AddInteger.
        /// </summary>
        private void txtGeneralPractitionerHPR_Text(object sender, System.EventArgs e)
        {
            if (_loadingLocalData)
            {
                return;
            }

            if (txtGeneralPractitionerHPR.ReadOnly)
            {
                return;
            }

            try
            {
                // The row may be null when no record matches. AddInteger then does nothing, but
                // HasChanges can still be true from earlier edits.
                DataRow row = _dsHealth.Tables["Health"].Rows.Find(_selectedHealthID);

                if (_state == HealthDocumentStatus.UnlockedUnsigned)
                {
                    // Conversion String -> Integer.
                    AddInteger(row, "GeneralPractitionerHPR", txtGeneralPractitionerHPR.Text);

                    if (_dsHealth.HasChanges())
                    {
                        SetModified(true);
                    }
                }
                else
                {
                    UserMessage.ShowWarning(OPUS.UI.Dental.Properties.Resources.frmHealth_ErrMsg2_Text.Replace("\\n", "\n"));
                }
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        /// <summary>
        /// Writes the trimmed input to the column as an int, or as DBNull when the input is empty.
        /// A null row leaves everything unchanged.
        /// </summary>
        private void AddInteger(DataRow pDataRow, string pColumnName, string pInputString) 
        {
            int value;

            if (pDataRow != null)
            {
                // Check for null
                if (string.IsNullOrEmpty(pInputString)) 
                {
                    // Null or "" clears the column without any comparison. Whitespace alone is not
                    // treated as empty here and goes on to parsing.
                    pDataRow[pColumnName] = DBNull.Value;
                    return;
                }

                string trimmedInput = pInputString.Trim();

                // Unchanged text is not parsed or written: with input "123 " and a stored 123, the
                // row stays as it is.
                if (OPUS.General.Functions.NotDBNullString(pDataRow[pColumnName]) != trimmedInput)
                {
                    // Non-numeric or out-of-range input, such as "12a" or "99999999999", fails
                    // TryParse. The user is warned and the row keeps its old value.
                    if (!Int32.TryParse(trimmedInput, out value))
                    {
                        UserMessage.ShowWarning("Icke-numreriskt värde");
                        return;
                    }
                    else
                        pDataRow[pColumnName] = value;
                }
               
            }
        }


		/// <summary>
		/// Handles the three state-of-health boxes as one exclusive group and stores 1, 2 or 3 in
		/// StateOfHealth.
		/// </summary>
		protected virtual void CheckBoxHealthState_Clicked(object sender, System.EventArgs e)
		{
			if (_loadingLocalData)
			{
				return;
			}

			try
			{
				_loadingLocalData = true;

				if (_state == HealthDocumentStatus.UnlockedUnsigned)
				{
					short val = 0;
												
					OpusCheckBox chkBox = (OpusCheckBox) sender;

                    // The sender is flipped first, and the other two boxes are then cleared. The
                    // flag raised above keeps their handlers from reacting.
                    chkBox.Checked = !chkBox.Checked;

					// Good maps to 1, Medium to 2 and Bad to 3. Any other sender name leaves val
					// at 0, which is stored as well.
					switch (chkBox.Name)
					{
						case "chkGood" :
							chkBad.Checked = false;
							chkMedium.Checked = false;
							val = 1;
							break;
						case "chkMedium" :
							chkGood.Checked = false;
							chkBad.Checked = false;
							val = 2;
							break;
						case "chkBad" :
							chkGood.Checked = false;
							chkMedium.Checked = false;
							val = 3;
							break;

					}

					
					DataRow row = _dsHealth.Tables["Health"].Rows.Find(_selectedHealthID);

					if (row != null)
					{
						row["StateOfHealth"] = val;
					}

					if (_dsHealth.HasChanges())
					{
						SetModified(true);
					}
				}
				else
				{
					UserMessage.ShowWarning(OPUS.UI.Dental.Properties.Resources.frmHealth_ErrMsg2_Text.Replace("\\n", "\n"));
				}
			}
			catch(Exception ex)
			{
				this.HandleError(ex);
				_loadingLocalData = false;
			}

			_loadingLocalData = false;
		}

		/// <summary>
		/// Underlines the label of the selected field while its note box has text, so fields that
		/// carry notes stand out.
		/// </summary>
		private void txtSpecialMarks_TextChanged(object sender, System.EventArgs e)
		{
			if (_loadingLocalData)
			{
				return;
			}

			if (SelectedHealthPropObject == null)
			{
				return;
			}

			if (txtSpecialMarks.ReadOnly)
			{
				return;
			}

			if (txtSpecialMarks.Text == "")
			{
				// Subtracting the underline bit clears it only if it is set. Bold|Underline
				// (1|4=5) becomes 5-4=1, Bold; plain Bold stays 1-0=1.
				SelectedHealthPropObject.label.Font = new System.Drawing.Font(SelectedHealthPropObject.label.Font, SelectedHealthPropObject.label.Font.Style - ((int) SelectedHealthPropObject.label.Font.Style & (int) FontStyle.Underline));
			}
			else
			{
				// OR-ing adds the underline bit and keeps the other style bits.
				SelectedHealthPropObject.label.Font = new System.Drawing.Font(SelectedHealthPropObject.label.Font, SelectedHealthPropObject.label.Font.Style | FontStyle.Underline);
			}
		}

		/// <summary>
		/// Passes the inverted box state to SetNoRemarks, then copies the box state into the
		/// HealthProp row whose field has Code 1530.
		/// </summary>
		private void chkNoRemarks_Click(object sender, System.EventArgs e)
		{
			if (_loadingLocalData)
			{
				return;
			}

			try
			{
				if (_state == HealthDocumentStatus.UnlockedUnsigned)
				{
					OpusCheckBox chkBox = (OpusCheckBox) sender;

					// Unlike the other click handlers, this one does not flip Checked itself; the
					// inverted value is handed to SetNoRemarks.
					this.SetNoRemarks(_selectedHealthID, !chkBox.Checked);

					DataView dvHealthProp = new DataView(_dsHealth.Tables["HealthProp"]);
					DataView dvHealthField = new DataView(_dsHealth.Tables["HealthField"]);

					// The field is looked up by its code, so its HealthFieldID can be used in the
					// HealthProp filter.
					dvHealthField.RowFilter = "Code = 1530";
				
					if (dvHealthField.Count > 0)
					{
						dvHealthProp.RowFilter = "HealthField_ID = " + dvHealthField[0]["HealthFieldID"].ToString() + " AND Health_ID = " + _selectedHealthID.ToString();

						if (dvHealthProp.Count > 0)
						{
							// PropValue receives Checked as read after SetNoRemarks has run. The
							// form is flagged here without checking HasChanges.
							dvHealthProp[0]["PropValue"] = chkBox.Checked;
							SetModified(true);
						}	
					}
				}
				else
				{
					UserMessage.ShowWarning(OPUS.UI.Dental.Properties.Resources.frmHealth_ErrMsg2_Text.Replace("\\n", "\n"));
				}
			}
			catch(Exception ex)
			{
				this.HandleError(ex);
			}

		}

		/// <summary>
		/// Applies the click to a general-history box, then passes the box to FMCaveQuestion.
		/// </summary>
		protected virtual void CheckBoxGeneral_Clicked(object sender, System.EventArgs e)
		{
			if (_loadingLocalData)
			{
				return;
			}

			try
			{
				if (_state == HealthDocumentStatus.UnlockedUnsigned)
				{
					OpusCheckBox chkBox = (OpusCheckBox) sender;
					SetGeneralCheckBox(chkBox);

					// Runs after the value has been stored, so FMCaveQuestion sees the box's new
					// state.
					this.FMCaveQuestion(chkBox);
				}
				else
				{
					UserMessage.ShowWarning(OPUS.UI.Dental.Properties.Resources.frmHealth_ErrMsg2_Text.Replace("\\n", "\n"));
				}
			}
			catch(Exception ex)
			{
				this.HandleError(ex);
			}
		}
		
		/// <summary>
		/// Flips the box, stores its value and loads its note into txtSpecialMarks. The box's Tag
		/// must hold an int index into _generalPropList.
		/// </summary>
		private void SetGeneralCheckBox(CheckBox checkBox)
		{
			checkBox.Checked = !checkBox.Checked;

			HealthPropObject hpObj = _generalPropList[(int) checkBox.Tag];

			// Selecting the field here makes the note box's Leave and TextChanged handlers work on
			// this field.
			SelectedHealthPropObject = hpObj;

			UpdateHealthPropValue(ref hpObj, _selectedHealthID, checkBox.Checked);
			// Text is assigned before ReadOnly is cleared. If the box was read-only, TextChanged
			// returns early and does not update the label underline for this assignment.
			txtSpecialMarks.Text = GetHealthPropNBText(_selectedHealthID, hpObj.healthFieldID, grpGeneral.Text);
			txtSpecialMarks.ReadOnly = false;
		}

		/// <summary>
		/// Same as the general boxes, using _divPropList, but it does not call FMCaveQuestion.
		/// </summary>
		protected virtual void CheckBoxDiv_Clicked(object sender, System.EventArgs e)
		{
			if (_loadingLocalData)
			{
				return;
			}

			try
			{
				if (_state == HealthDocumentStatus.UnlockedUnsigned)
				{

					OpusCheckBox chkBox = (OpusCheckBox) sender;
                    chkBox.Checked = !chkBox.Checked;

					HealthPropObject hpObj = _divPropList[(int) chkBox.Tag];

					SelectedHealthPropObject = hpObj;

                    UpdateHealthPropValue(ref hpObj, _selectedHealthID, chkBox.Checked);
					// An empty string is passed where the general and allergy handlers pass their
					// group caption.
					txtSpecialMarks.Text = GetHealthPropNBText(_selectedHealthID, hpObj.healthFieldID, "");
					txtSpecialMarks.ReadOnly = false;
				}
				else
				{
					UserMessage.ShowWarning(OPUS.UI.Dental.Properties.Resources.frmHealth_ErrMsg2_Text.Replace("\\n", "\n"));
				}
			}
			catch(Exception ex)
			{
				this.HandleError(ex);
			}
		}

        /// <summary>
        /// Same flow as the general boxes, applied to the allergy group.
        /// </summary>
        protected virtual void CheckBoxAllergies_Clicked(object sender, System.EventArgs e)
        {
            if (_loadingLocalData)
            {
                return;
            }

            try
            {
                if (_state == HealthDocumentStatus.UnlockedUnsigned)
                {
                    OpusCheckBox chkBox = (OpusCheckBox)sender;
                    SetAllergyCheckBox(chkBox);

                    this.FMCaveQuestion(chkBox);
                }
                else
                {
                    UserMessage.ShowWarning(OPUS.UI.Dental.Properties.Resources.frmHealth_ErrMsg2_Text.Replace("\\n", "\n"));
                }
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        /// <summary>
        /// The allergy counterpart of SetGeneralCheckBox. Tag indexes _allergiesPropList, and the
        /// note is fetched with the allergy group caption.
        /// </summary>
        private void SetAllergyCheckBox(CheckBox checkBox)
        {
            checkBox.Checked = !checkBox.Checked;

            HealthPropObject hpObj = _allergiesPropList[(int)checkBox.Tag];

            SelectedHealthPropObject = hpObj;

            UpdateHealthPropValue(ref hpObj, _selectedHealthID, checkBox.Checked);
            txtSpecialMarks.Text = GetHealthPropNBText(_selectedHealthID, hpObj.healthFieldID, grpAllergy.Text);
            txtSpecialMarks.ReadOnly = false;
        }


    }
}
