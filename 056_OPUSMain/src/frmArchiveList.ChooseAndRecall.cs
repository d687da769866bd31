/*
 * Runs the archive list search and the recall booking it leads to, and also handles the form's
 * permission set-up and texts. cmdChoose_Click writes an audit record when address protection is
 * filtered on, then calls GetArchiveList and sets which provider and recall buttons fit the
 * filters used. cmdRecall_Click works on the shared _dsSearchResult dataset. It compares the
 * active employee with _lastSearchedActorID and may narrow the Patient table to the active
 * employee's rows. For Norway it asks about unverified guardians through
 * ConfirmRecallWithUnverifiedGuardians. It then passes the dataset to OpenBookRecallWindow and
 * copies the returned booking values into the grid, so a search has to come before a recall.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Windows.Forms;
using log4net;
using OPUS.General;
using OPUS.Global;
using System.Xml.Serialization;
using OPUS.UI.General;
using Infragistics.Win.UltraWinGrid;
using OpusEnums = OPUS.Main;
using OPUSEnums = OPUS.Main;

namespace OPUS.Main
{
	/// <summary>
	///** Archive 
	/// </summary>
	public partial class frmArchiveList : OPUS.UI.General.frmBase
	{
		#region Event Handlers / Control Events

        /// <summary>
        /// Search handler, wrapped in performance logging. Any exception goes to HandleError.
        /// </summary>
        private void cmdChoose_Click(object sender, System.EventArgs e)
        {
            OPUS.BusinessLogic.PerformanceLogger.Instance.FeatureStarted("Archive list search", "cmdChoose_Click");
            try
            {
				OpusGlobal opGlobal = OpusGlobal.Instance();
				// When the address protection filter is on, a Read audit warning is written before
				// the search starts, with the active employee and business as actors and the
				// patient table as target. The record stays even if the search itself then fails.
				if (chkAddressProtection.Checked)
				{
					opGlobal.AuditAddRecord(null, new OpusAuditEventArgs(
						opGlobal.ActiveEmployee.ActorID,
						opGlobal.ActiveBusiness.ActorID,
						0,
						OpusEnums.AuditTable.Patient,
						0,
						0,
						OpusEnums.AuditType.Read,
						OpusEnums.AuditEvent.AddressProtected,
						OpusEnums.AuditSeverity.Warning,
						"List patient with code 6/7",
						false));
				}

				// The consent checkbox value is copied into a field at search time. Later code
				// reading the field sees the value this search used, even if the checkbox is
				// changed afterwards.
				_selectedConsentToMarketing = chkConsentToMarketing.Checked;
                GetArchiveList();

                // The change-provider button follows the registered and assigned-provider filters
                // of this search. It is reset on every search, so a search without those filters
                // hides it again.
                if (chkReg.Checked || chkAssignedprovider.Checked)
                {
                    this.cmdChangeProvider.Visible = true;
                }
                else
                {
                    this.cmdChangeProvider.Visible = false;
                }
                // Likewise, the change-recall-provider button is visible only while the last
                // search used the recall provider filter.
                if (chkRecallProvider.Checked)
                {
                    this.cmdChangeRecProvider.Visible = true;
                }
                else
                {
                    this.cmdChangeRecProvider.Visible = false;
                }

                OpusGlobal globals = OpusGlobal.Instance();

                //74201 Varslinger: Denne knappen skal være tilgjengelig kun for installasjon tilgangen.
                if ( globals.Permission.HasAccess(OpusEnums.Entity.RecallRegistering, OpusEnums.Permission.InstallByOwn) )
                {
                    // Only for users with InstallByOwn on recall registering. Recall is disabled
                    // when the recall provider filter is on with combo index 1, and re-enabled
                    // otherwise. Users without that permission keep whatever state cmdRecall
                    // already had.
                    if ( (cboRecallProvider.SelectedIndex == 1) && (chkRecallProvider.Checked == true) )
                    {
                        this.cmdRecall.Enabled = false;
                    }
                    else
                    {
                        this.cmdRecall.Enabled = true;
                    }
                }
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
            // Sits outside the try, so the feature is marked as ended even after a caught error.
            OPUS.BusinessLogic.PerformanceLogger.Instance.FeatureEnded("cmdChoose_Click");
        }


		private void cmdReset_Click(object sender, System.EventArgs e)
		{
			try
			{
				// Clearing the filters is left to ResetControls. Errors go to HandleError like the
				// other handlers.
				this.ResetControls();
			}
			catch (Exception ex)
			{
				this.HandleError(ex);
			}
		}

		private void cmdDeleteCat_Click(object sender, System.EventArgs e)
		{
			try
			{//lstPatientCat 
				// SelectedIndex is -1 when nothing is selected, and then nothing is removed.
				if (this.lstPatientCat.SelectedIndex != -1)
				{
					this.lstPatientCat.Items.Remove(this.lstPatientCat.SelectedItem);
				}

				// The delete button is disabled once the list is empty. It is never re-enabled
				// here, so adding categories elsewhere has to turn it back on.
				if (this.lstPatientCat.Items.Count == 0)
				{
					this.cmdDeleteCat.Enabled = false;
				}
			}
			catch (Exception ex)
			{
				this.HandleError(ex);
			}
		}

		private void lstPatientCat_DoubleClick(object sender, System.EventArgs e)
		{
			try
			{
				// A double-click is passed on unchanged, with the same sender and args, to the
				// DeSelectCat delegate.
				this.DeSelectCat.Invoke(sender, e);
			}
			catch (Exception ex)
			{
				this.HandleError(ex);
			}
		}

        private void chkRecallProvider_CheckedChanged(object sender, System.EventArgs e)
        {
            try
            {
                // Checking the recall provider also forces recall data on. The cast means this
                // handler must be wired to a CheckBox.
                if (!this.chkRecallData.Checked && ((CheckBox)sender).Checked)
                {
                    this.chkRecallData.Checked = true;
                }

                // While the recall provider is checked, recall data stays checked and locked.
                // Unchecking the provider unlocks recall data but leaves it checked.
                if (this.chkRecallProvider.Checked)
                {//Recall provider skal være valgt... hvis recalldata er valgt skal den bli disabled.
                    this.chkRecallData.Enabled = false;
                }
                else if (!this.chkRecallProvider.Checked)
                {//Hvis recall provider ikke er valgt skal recall data være enabled.
                    this.chkRecallData.Enabled = true;
                }
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

		private void chkWithoutRecall_CheckedChanged(object sender, EventArgs e)
		{
			try
			{
                // Forwarded only when a ChooseRecallData handler is attached; otherwise the change
                // does nothing here.
                if (this.ChooseRecallData != null)
				{
                    this.ChooseRecallData.Invoke(sender, e);
				}
			}
			catch (Exception ex)
			{
				this.HandleError(ex);
			}
		}
        #endregion

        #region Patient guardian verification Norway
        /// <summary>
        /// Whether a patient below legal age in Norway has a guardian that is not yet
        /// verified, provided that this installation can verify guardians.
        /// </summary>
        private static bool HasUnverifiedGuardian(object hasUnverifiedGuardian, object birthDate)
        {
            // All four conditions must hold. The && short-circuits, so Convert.ToDateTime runs
            // only when the birth date is not DBNull. A flag of 1, a set birth date, a minor under
            // Norwegian rules and an installation that can verify guardians gives true. Any flag
            // value other than 1 gives false.
            return
                OpusConvertDBNull.NullToInt(hasUnverifiedGuardian) == 1 &&
                birthDate != System.DBNull.Value &&
                !Functions.IsAdult(Convert.ToDateTime(birthDate), OpusEnums.OpusCountry.Norway) &&
                OpusGlobal.Instance().CanVerifyGuardians;
        }

        /// <summary>
        /// Returns the ActorIDs of patients below legal age who have an unverified guardian.
        /// Returns an empty set if the special API fields are not available.
        /// </summary>
        private System.Collections.Generic.HashSet<int> GetUnverifiedGuardianPatientIDs()
        {
            System.Collections.Generic.HashSet<int> ids = new System.Collections.Generic.HashSet<int>();
            // Reads the Patient table of the last search result, which is null when no search has
            // filled _dsSearchResult.
            System.Data.DataTable patientTable = (_dsSearchResult != null) ? _dsSearchResult.Tables["Patient"] : null;

            // A missing result, missing Patient table or missing HasUnverifiedGuardian column all
            // give an empty set, which callers treat as nothing to ask about.
            if (patientTable == null || !patientTable.Columns.Contains("HasUnverifiedGuardian"))
            {
                return ids;
            }

            foreach (System.Data.DataRow row in patientTable.Rows)
            {
                // Deleted rows are skipped because reading fields of a deleted DataRow throws.
                if (row.RowState == System.Data.DataRowState.Deleted)
                {
                    continue;
                }

                if (HasUnverifiedGuardian(row["HasUnverifiedGuardian"], row["BirthDate"]))
                {
                    // The ActorID column must hold a boxed int for this cast. The set keeps each
                    // patient once even when several rows share an ActorID.
                    ids.Add((int)row["ActorID"]);
                }
            }

            return ids;
        }

        /// <summary>
        /// When unverified guardians are involved, tells the user and lets them choose
        /// between: notify only the supreme guardians, or notify everyone who has a phone number.
        /// </summary>
        /// <param name="sendToUnverifiedGuardians">Set to false when the user picks the supreme-guardian-only option.</param>
        /// <returns>Whether to continue with the recall at all (false when the user cancels).</returns>
        private bool ConfirmRecallWithUnverifiedGuardians(out bool sendToUnverifiedGuardians)
        {
            // Defaults to true, so every early return below means recall goes ahead with the
            // normal recipients.
            sendToUnverifiedGuardians = true;

            System.Collections.Generic.HashSet<int> unverifiedPatientIDs = GetUnverifiedGuardianPatientIDs();
            // No minor with an unverified guardian in the result means no question is asked.
            if (unverifiedPatientIDs.Count == 0)
            {
                return true;
            }

            OPUS.UI.Main.SMS smsHelper = new OPUS.UI.Main.SMS();
            // When this installation's recall SMS does not go to guardians, unverified guardians
            // cannot receive anything, so there is nothing to confirm.
            if (!smsHelper.SendsSMSToGuardians())
            {
                // Guardians are not notified by this installation's recall SMS at all.
                return true;
            }

            List<DataRow> affectedRows = new List<DataRow>();
            foreach (DataRow row in _dsSearchResult.Tables["Patient"].Rows)
            {
                // Remove serves both as the membership test and as de-duplication. After an
                // ActorID is matched once it is gone from the set, so if ActorID 42 appears in two
                // rows, only the first row is added.
                if (row.RowState != DataRowState.Deleted && unverifiedPatientIDs.Remove((int)row["ActorID"]))
                {
                    affectedRows.Add(row);
                }
            }

            // The summary table comes from the dialog's own factory, so its columns match what
            // frmUnverifiedGuardians displays.
            var summaryTable = frmUnverifiedGuardians.CreatePatientTable();
            // The wait cursor covers the guardian lookup. The finally block restores the default
            // cursor even if the lookup throws.
            Cursor.Current = Cursors.WaitCursor;
            try
            {
                Dictionary<int, List<string>> guardiansPerPatient = smsHelper.GetUnverifiedGuardians(affectedRows);
                foreach (var patientRow in affectedRows)
                {
                    List<string> guardians;
                    // Patients with no entry in the returned dictionary are left out of the
                    // summary.
                    if (guardiansPerPatient.TryGetValue((int)patientRow["ActorID"], out guardians))
                    {
                        DataRow summaryRow = summaryTable.NewRow();
                        summaryRow["CustomerNo"] = patientRow["CustomerNo"].ToString();
                        summaryRow["LastName"] = patientRow["LastName"].ToString();
                        summaryRow["FirstName"] = patientRow["FirstName"].ToString();
                        summaryRow["BirthDate"] = patientRow["BirthDate"];
                        // A patient's guardians go into one cell, one per line.
                        summaryRow["Guardians"] = string.Join(Environment.NewLine, guardians);
                        summaryTable.Rows.Add(summaryRow);
                    }
                }
            }
            finally
            {
                Cursor.Current = Cursors.Default;
            }

            // If none of the flagged patients had guardians returned, there is nothing to show,
            // and recall goes ahead without asking.
            if (summaryTable.Rows.Count == 0)
            {
                return true;
            }

            using (frmUnverifiedGuardians dialog = new frmUnverifiedGuardians(summaryTable))
            {
                // Yes continues and sends to everyone with a phone number. No continues with
                // sendToUnverifiedGuardians set to false. Any other result, such as Cancel or
                // closing the dialog, sets it to false and returns false so the caller drops the
                // recall.
                DialogResult choice = dialog.ShowDialog(this);
                sendToUnverifiedGuardians = choice == DialogResult.Yes;
                return choice == DialogResult.Yes || choice == DialogResult.No;
            }
        }
        #endregion Patient guardian verification Norway

        /// <summary>
        /// Recall handler. It decides whether to go ahead, may narrow the result set, opens the
        /// recall booking window with the current dataset, and then shows the new booking date,
        /// resource and employee per grid row.
        /// </summary>
        private void cmdRecall_Click(object sender, System.EventArgs e)
		{
			try
			{
				// With an empty grid the handler does nothing.
				if (this.gridList.Rows.Count != 0)
				{
					bool selectedNewUser = false;
					// Looks for the first grid row without a recall employee. If the grid has no
					// RecallEmployeeNo column, selectedNewUser stays false.
					for (int i = 0; i < this.gridList.Rows.Count; i++)
					{
						if (this.gridList.DisplayLayout.Bands[0].Columns.Exists("RecallEmployeeNo"))
						{
							if (this.gridList.Rows[i].Cells["RecallEmployeeNo"].Value == DBNull.Value)
							{
								selectedNewUser = true;
								break;
							}
						}
					}
					bool silent = false;
					bool performRecall = false;
					// If the active employee differs from the one who searched, or a row has no
					// recall employee, the user must confirm. Yes starts the recall in silent
					// mode; any other answer leaves performRecall false.
					if (this._lastSearchedActorID != OpusGlobal.Instance().ActiveEmployee.ActorID || selectedNewUser)
					{
						DialogResult msgResult = UserMessage.ShowWarningQuestion(OPUS.Main.Properties.Resources.frmArchiveList_msgEmployeeChanged_Text);

						if (msgResult == DialogResult.Yes)
						{
							performRecall = true;
							silent = true;
						}
					}
					else
					{
						performRecall = true;
					}
                    // A user who may book recalls only for their own employee, but is working as a
                    // different employee than their login, gets a message. This cancels the recall
                    // even if they already confirmed above.
                    if (!OpusGlobal.Instance().Permission.HasAccess(OpusEnums.Entity.RecallRegistering, OpusEnums.Permission.Install) &&
                        OpusGlobal.Instance().Permission.HasAccess(OpusEnums.Entity.RecallRegistering, OpusEnums.Permission.InstallByOwn) && 
                        OpusGlobal.Instance().ActiveUser.Employee_ID != OpusGlobal.Instance().ActiveEmployee.ActorID)
                    {
					UserMessage.ShowInformation(OPUS.Main.Properties.Resources.frmArchiveList_msgAutoRecallChangeToUsersEmployee);
						performRecall = false;
					}
				    else if (!OpusGlobal.Instance().Permission.HasAccess(OpusEnums.Entity.RecallRegistering, OpusEnums.Permission.Install) &&
                        OpusGlobal.Instance().Permission.HasAccess(OpusEnums.Entity.RecallRegistering, OpusEnums.Permission.InstallByOwn))
                    {
						DataTable dt = _dsSearchResult.Tables["Patient"].Select("EmployeeNo = " + OpusGlobal.Instance().ActiveEmployee.EmployeeNo + "OR RecallEmployeeNo = " + OpusGlobal.Instance().ActiveEmployee.EmployeeNo).CopyToDataTable();
						// The copy is renamed Patient, so every later lookup of Tables["Patient"]
						// finds the filtered table.
						dt.TableName = "Patient";
						if (_dsSearchResult.Tables["Patient"].Rows.Count != dt.Rows.Count)
						{
							UserMessage.ShowInformation(OPUS.Main.Properties.Resources.frmArchiveList_msgAutoRecallFilterOwn);
							// Clear removes every table in the result set, not only Patient, so
							// after filtering the dataset holds just the narrowed Patient table.
							_dsSearchResult.Tables.Clear();
							_dsSearchResult.Tables.Add(dt);
						}
					}

                    // Norway only: guardian phone numbers are not allowed in an SMS until
                    // the clinic has verified the guardian, so ask what to do with the rest.
                    bool sendToUnverifiedGuardians = true;
                    // The guardian dialog is shown only in Norway and only when the recall is
                    // still going ahead. The short-circuit keeps it from opening after an earlier
                    // refusal.
                    if (performRecall &&
                        OpusGlobal.Instance().App.Country == OpusEnums.OpusCountry.Norway &&
                        !ConfirmRecallWithUnverifiedGuardians(out sendToUnverifiedGuardians))
                    {
                        performRecall = false;
                    }

                    if (performRecall)
					{
						// The current sort is saved because the dataset is replaced by the one the
						// recall window returns. The sort is re-applied to that dataset
						// afterwards.
						String sort = _dsSearchResult.Tables["Patient"].DefaultView.Sort;
                        // A booking model row is passed only when the demand checkbox is checked;
                        // otherwise null.
                        DataRow bookingModel = chkDemandBookingmodel.Checked ? ((DataRowView)comboBookingModel.SelectedItem).Row : null;
                        // The recall window gets the dataset, the recall provider date range, the
                        // silent flag and the guardian choice. The dataset it returns becomes
                        // _dsSearchResult and is read for the new booking values below.
                        _dsSearchResult = (OpusGlobal.Instance().OpenBookRecallWindow(this,
                                                                                             new OpusBookRecallFormEventArgs(this, dtmRecallProvFrom.Value,
                                                                                                 dtmRecallProvTo.Value, this._dsSearchResult,
                                                                                                 silent, bookingModel) { SendToUnverifiedGuardians = sendToUnverifiedGuardians }));

						// After a recall run the button stays disabled. For InstallByOwn users, a
						// new search in cmdChoose_Click can enable it again.
						this.cmdRecall.Enabled = false;
						// Shows the booking date column. Format "g" is the .NET general short date
						// and short time pattern.
						this.gridList.DisplayLayout.Bands[0].Columns["BookingDate"].Hidden = false;
						gridList.DisplayLayout.Bands[0].Columns["BookingDate"].Header.VisiblePosition = 9;
						gridList.DisplayLayout.Bands[0].Columns["BookingDate"].Header.Caption = OPUS.Main.Properties.Resources.frmArchiveList_Appointment;
						this.gridList.DisplayLayout.Bands[0].Columns["BookingDate"].Format = "g";
						this.gridList.DisplayLayout.Bands[0].Columns["BookingDate"].Width = 100;

						this.gridList.DisplayLayout.Bands[0].Columns["NewBookingResource"].Hidden = false;
						gridList.DisplayLayout.Bands[0].Columns["NewBookingResource"].Header.VisiblePosition = 9;
						gridList.DisplayLayout.Bands[0].Columns["NewBookingResource"].Header.Caption = OPUS.Main.Properties.Resources.frmArchiveList_Resource_Text;
						this.gridList.DisplayLayout.Bands[0].Columns["NewBookingResource"].Width = 50;

						this.gridList.DisplayLayout.Bands[0].Columns["NewBookingEmployeeNo"].Hidden = false;
						gridList.DisplayLayout.Bands[0].Columns["NewBookingEmployeeNo"].Header.VisiblePosition = 9;
						// The caption is the first letter of the appointment text, a dot, then the
						// provider text. With texts "Appointment" and "Provider" it reads
						// "A.Provider".
						gridList.DisplayLayout.Bands[0].Columns["NewBookingEmployeeNo"].Header.Caption = OPUS.Main.Properties.Resources.frmArchiveList_Appointment.Substring(0,1) + "." + OPUS.Main.Properties.Resources.frmArchiveList_Provider;
						this.gridList.DisplayLayout.Bands[0].Columns["NewBookingEmployeeNo"].Width = 50;

						// Each grid row is matched to its Patient row by ActorID. RecallGUID is
						// added to the filter when the grid has that column and the cell is set,
						// so a patient listed once per recall gets the right row. For example,
						// ActorID = 42 AND RecallGUID = 'x'. Only the first match is used, and
						// rows with no match keep their cells.
						for (int i = 0; i < this.gridList.Rows.Count; i++)
						{
							string filter = "";

							if (this.gridList.DisplayLayout.Bands[0].Columns.Exists("RecallGUID") && this.gridList.Rows[i].Cells["RecallGUID"].Value != DBNull.Value)
							{
								filter = "ActorID = " + this.gridList.Rows[i].Cells["ActorID"].Value + " AND RecallGUID = '" + this.gridList.Rows[i].Cells["RecallGUID"].Value + "'";
							}
							else
							{
								filter = "ActorID = " + this.gridList.Rows[i].Cells["ActorID"].Value;
							}
							DataRow[] foundRow = _dsSearchResult.Tables["Patient"].Select(filter);
							if (foundRow.Length != 0)
							{
								DataRow row = foundRow[0];
								this.gridList.Rows[i].Cells["BookingDate"].Value = row["NewBookingDate"];
								this.gridList.Rows[i].Cells["NewBookingResource"].Value = row["NewBookingResource"];
								this.gridList.Rows[i].Cells["NewBookingEmployeeNo"].Value = row["NewBookingEmployeeNo"];
							}
						}

						// Puts back the sort saved before the recall window replaced the dataset.
						_dsSearchResult.Tables["Patient"].DefaultView.Sort = sort;

                        // Moves the grid to its last row once the booking values are filled in.
                        gridList.PerformAction(UltraGridAction.LastRowInGrid);
					}
				}
			}
			catch (Exception ex)
			{
				this.HandleError(ex);
			}
		}

        #region "Helper functions"
		/// <summary>
		/// Ties each listed button to a permission entity and level through permissionProvider.
		/// cmdRecall uses InstallByOwn on RecallRegistering, the same level the two click handlers
		/// check by hand; the others use InstallBySite on their archive list entities.
		/// </summary>
		private void SetPermissions()
		{
			try
			{
                //Those buttons that are not to be blocked by permission (no menu equivalent)
                //should be removed from the list.

                permissionProvider.SetEntity(cmdPrint, OPUSEnums.Entity.ArchiveList);
                permissionProvider.SetPermission(cmdPrint, OPUSEnums.Permission.InstallBySite);
                permissionProvider.SetState(cmdPrint, true);

                permissionProvider.SetEntity(cmdEXL, OPUSEnums.Entity.ArchiveList);
                permissionProvider.SetPermission(cmdEXL, OPUSEnums.Permission.InstallBySite);
                permissionProvider.SetState(cmdEXL, true);

                permissionProvider.SetEntity(cmdRecall, OPUSEnums.Entity.RecallRegistering);
                permissionProvider.SetPermission(cmdRecall, OPUSEnums.Permission.InstallByOwn);
                permissionProvider.SetState(cmdRecall, true);

                permissionProvider.SetEntity(cmdMergeAddress, OPUSEnums.Entity.ArchiveListMergeAddress);
                permissionProvider.SetPermission(cmdMergeAddress, OPUSEnums.Permission.InstallBySite);
                permissionProvider.SetState(cmdMergeAddress, true);

                permissionProvider.SetEntity(cmdMail, OPUSEnums.Entity.ArchiveListSendEmail);
                permissionProvider.SetPermission(cmdMail, OPUSEnums.Permission.InstallBySite);
                permissionProvider.SetState(cmdMail, true);

                permissionProvider.SetEntity(cmdSMS, OPUSEnums.Entity.ArchiveListSendSMS);
                permissionProvider.SetPermission(cmdSMS, OPUSEnums.Permission.InstallBySite);
                permissionProvider.SetState(cmdSMS, true);

                permissionProvider.SetEntity(cmdExport, OPUSEnums.Entity.ArchiveListExport);
                permissionProvider.SetPermission(cmdExport, OPUSEnums.Permission.InstallBySite);
                permissionProvider.SetState(cmdExport, true);
            }
			catch (Exception ex)
			{
				this.HandleError(ex);
			}
		}

		/// <summary>
		/// Sets every caption from resource strings. An exception stops all remaining assignments
		/// and is only written to the trace output, with no message to the user.
		/// </summary>
		public override void Translate()
		{
			try
			{
				// Lokala strenger
				this.Text = OPUS.Main.Properties.Resources.frmArchiveList_Text;
				// Grupp visa
				this.grpGeneral.Text = OPUS.Main.Properties.Resources.frmArchiveList_grpShow_Text;
				this.chkNextAppointment.Text = OPUS.Main.Properties.Resources.frmArchiveList_chkNextAppointment_Text;
				this.chkRecallNotes.Text = OPUS.Main.Properties.Resources.frmArchiveList_chkRecallNotes_Text;
				this.chkLastExamBW.Text = OPUS.Main.Properties.Resources.frmArchiveList_chkLastExamBW_Text;
                this.chkRecallData.Text = OPUS.Main.Properties.Resources.frmArchiveList_chkRecallData_Text;
                // Some captions come from the shared UI resource sets and others from this form's
                // own resources, so a text change may belong in either set.
                this.chkAddress.Text = OPUS.UI.General.Properties.Resources.ResText_Address;
                this.chkOccupation.Text = OPUS.Main.Properties.Resources.frmArchiveList_chkOccupation_Text;
                this.chkTel.Text = OPUS.UI.General.Properties.Resources.ResText_Phone;
                this.chkRelative.Text = OPUS.Main.Properties.Resources.frmArchiveList_chkRelative_Text;
                this.chkSSN.Text = OPUS.UI.General.Properties.Resources.ResText_SSN;
				this.chkSSN.Text = OPUS.Main.Properties.Resources.ResText_SSN_Short;
				this.chkShowDateOfBirth.Text = OPUS.Main.Properties.Resources.frmArchiveList_chkShowDateOfBirth;

				// Grupp utvalg
				this.grpSelection.Text = OPUS.Main.Properties.Resources.frmArchiveList_grpSelection_Text;
				this.lblPatientCat.Text = OPUS.Main.Properties.Resources.frmArchiveList_lblPatientCat_Text;
				// Grupp sorter etter
				this.grpSortBy.Text = OPUS.Main.Properties.Resources.frmArchiveList_grpSortBy_Text;
				this.optCustNo.Text = OPUS.UI.General.Properties.Resources.ResText_PatientNo;
				this.optLastName.Text = OPUS.UI.General.Properties.Resources.ResText_LastName;
                this.chkDeceased.Text = OPUS.Main.Properties.Resources.frmArchiveList_chkNotDeceased_Text;


                this.chkWithoutRecall.Text = OPUS.Main.Properties.Resources.frmArchiveList_chkWithoutRecall_Text;
				this.chkAssignedprovider.Text = OPUS.Main.Properties.Resources.frmArchiveList_chkAssignedprovider_Text;
				this.chkAssignedBusiness.Text = OPUS.Main.Properties.Resources.frmArchiveList_chkAssignedBusiness_Text;
				this.chkOrthoTreat.Text = OPUS.Main.Properties.Resources.frmArchiveList_chkOrthoTreat_Text;
				this.chkRegWithoutNo.Text = OPUS.Main.Properties.Resources.frmArchiveList_chkRegWithoutNo_Text;
				this.chkRegNo.Text = OPUS.Main.Properties.Resources.frmArchiveList_chkRegNo_Text;
                chkMoved.Text = OPUS.UI.Main.Properties.Resources.frmPatientBase_chkRegMoved_Text;
				chkQuitted.Text = OPUS.UI.Main.Properties.Resources.frmPatientBase_chkQuitted_Text;
				this.chkPatientCall.Text = OPUS.Main.Properties.Resources.frmArchiveList_chkPatientCall_Text;
				// Grupp datoer
				this.grpDates.Text = OPUS.Main.Properties.Resources.frmArchiveList_grpDates_Text;
                this.chkActiveOrtho.Text = OPUS.Main.Properties.Resources.frmArchiveList_chkActiveOrtho_Text;
                this.chkRetention.Text = OPUS.Main.Properties.Resources.frmArchiveList_chkRetention_Text;
                this.chkOralHealth.Text = OPUS.Main.Properties.Resources.frmArchiveList_chkOralHealth_Text;
                this.chkDateOfBirth.Text = OPUS.Main.Properties.Resources.frmArchiveList_chkDateOfBirth_Text;

				this.chkReg.Text = OPUS.Main.Properties.Resources.frmArchiveList_chkReg_Text;
				this.chkPatientCategory.Text = OPUS.Main.Properties.Resources.frmArchiveList_chkPatientCategory_Text;
				// Knapper
				this.cmdReset.Text = OPUS.UI.General.Properties.Resources.cmdReset_Text;
				this.cmdChoose.Text = OPUS.UI.General.Properties.Resources.cmdChoose_Text;
				this.cmdClose.Text = OPUS.UI.General.Properties.Resources.cmdClose_Text;

				this.lblNoOfCaption.Text = OPUS.Main.Properties.Resources.frmArchiveList_lblNoOfCaption_Text;
				this.cmdMail.Text = OPUS.UI.General.Properties.Resources.ResText_Email;
				this.cmdChangeProvider.Text = OPUS.Main.Properties.Resources.frmArchiveList_cmdChangeProvider_Text;
				this.cmdChangeRecProvider.Text = OPUS.Main.Properties.Resources.frmArchiveList_cmdChangeRecProvider_Text;
				this.cmdMergeAddress.Text = OPUS.Main.Properties.Resources.frmArchiveList_cmdMergeAddress_Text;
				this.cmdRecall.Text = OPUS.Main.Properties.Resources.frmArchiveList_cmdRecall_Text;
				this.mnuRemove.Text = OPUS.Main.Properties.Resources.frmArchiveList_mnuRemove;
				this.chkCPTG.Text = OPUS.Main.Properties.Resources.frmArchiveList_chkCPTG_Text;
				this.grpCPTG.Text = OPUS.Main.Properties.Resources.frmArchiveList_grpCPTG_Text;
				this.chkCaries.Text = OPUS.Main.Properties.Resources.frmArchiveList_chkCaries_Text;
				this.chkPeriodontitis.Text = OPUS.Main.Properties.Resources.frmArchiveList_chkPeriodontitis_Text;
				this.chkTechnical.Text = OPUS.Main.Properties.Resources.frmArchiveList_chkTechnical_Text;
				this.chkGeneral.Text = OPUS.Main.Properties.Resources.frmArchiveList_chkGeneral_Text;

				this.lblMunicipality.Text = OPUS.Main.Properties.Resources.frmArchiveList_lblMunicipality_Text;

				this.lblSchool.Text = OPUS.Main.Properties.Resources.frmArchiveList_lblSchool_Text;
				// The school label and checkbox share one resource text, as do the home label and
				// checkbox below.
				this.chkSchool.Text = OPUS.Main.Properties.Resources.frmArchiveList_lblSchool_Text;
				this.chkHealthgroup.Text = OPUS.Main.Properties.Resources.frmArchiveList_chkHealthgroup_Text;

				this.lblClass.Text = OPUS.Main.Properties.Resources.frmArchiveList_lblClass_Text;

				this.lblYear.Text = OPUS.Main.Properties.Resources.frmArchiveList_lblYear_Text;

				this.lblHealthGroup.Text = OPUS.Main.Properties.Resources.frmArchiveList_lblHealthGroup_Text;

				this.chkSubscription.Text = OPUS.Main.Properties.Resources.frmArchiveList_chkSubscription_Text;

				this.chkUnsigned.Text = OPUS.Main.Properties.Resources.frmArchiveList_chkUnsigned_Text;

				this.lblNoOfRecallsCaption.Text = OPUS.Main.Properties.Resources.frmArchiveList_lblNoOfRecall_Text;

				this.mnuRecallReminder.Text = OPUS.Main.Properties.Resources.frmArchiveList_mnuRecallReminder_Text;

				this.mnuGeneralPrint.Text = OPUS.UI.General.Properties.Resources.cmdPrint_Text;

				this.mnuDLetter.Text = OPUS.Main.Properties.Resources.frmArchiveList_mnuDLetter_Text;

				this.lblMinutes.Text = OPUS.Main.Properties.Resources.frmArchiveList_lblMinutes_Text;

				this.chkActiveSpecDentist.Text = OPUS.UI.General.Properties.Resources.ResText_Active;

				this.chkActive.Text = OPUS.UI.General.Properties.Resources.ResText_Active;

				this.mnuDocSystem.Text = OPUS.Main.Properties.Resources.strDocumentManagementSystem;

				this.mnuDocSystemEdit.Text = OPUS.Main.Properties.Resources.strDocumentManagementSystemEdit;
				//155677 Lists filterede pasienter med siste time med spesifikk periode (fra/til)

                this.chkEndedInPeriod.Text = OPUS.Main.Properties.Resources.frmArchiveList_chkEndedInPeriod;


                //139153 Add ability to filter patients that has recall level, queue category 
                this.chkLevel.Text = OPUS.UI.Scheduler.Properties.Resources.COL_RECALL_LEVEL;
                this.chkQueue.Text = OPUS.UI.Scheduler.Properties.Resources.COL_RECALL_QUEUE_CATEGORY;

                this.lblHome.Text = OPUS.Main.Properties.Resources.frmArchiveList_lblHome_Text;
                this.chkHome.Text = OPUS.Main.Properties.Resources.frmArchiveList_lblHome_Text;

                //188012
                this.chkConnectedCounties.Text = OPUS.Main.Properties.Resources.frmArchiveList_lblConnectedCounties_Text;
				
				//Bug 233425
				this.chkConsentToMarketing.Text = OPUS.UI.General.Properties.Resources.ConsentToMarketing;
  
                //233755
                this.chkExcludeSelfCallers.Text = Properties.Resources.frmArchiveList_chkExcludeSelfCallers;

                // Bug 246130 app fixing administrate the SMS. OMO = Marketing Information 
				//  Bug 182699 Varslinger: Kan løses ved å sette opp standardmalen med fritt format

                this.mnuMarketingSMS.Text   = Functions.GetRightText(OPUS.UI.Main.Properties.Resources.SMSType_MarketingInformation);
                // Both SMS menu texts pass through Functions.GetRightText instead of being used as
                // stored.
                this.mnuGeneralSMS.Text = Functions.GetRightText(OPUS.UI.Main.Properties.Resources.ResText_SMSType_General);

                this.chkAddressProtection.Text = OPUS.Main.Properties.Resources.frmArchiveList_lblAddressProtection;

                this.chkExcludeAppointment.Text = OPUS.Main.Properties.Resources.frmArchiveList_chkExcludeAppointment;

                this.chkSIO.Text = OPUS.Main.Properties.Resources.frmArchiveList_chkSIO;

                this.lblUnverifiedGuardians.Text = OPUS.Main.Properties.Resources.frmArchiveList_lblUnverifiedGuardians;
                // The same text is set as the label's tooltip, so hovering shows it in full.
                this.toolTip.SetToolTip(this.lblUnverifiedGuardians, OPUS.Main.Properties.Resources.frmArchiveList_lblUnverifiedGuardians);
            }
			catch (Exception ex)
			{
				System.Diagnostics.Trace.WriteLine("Exception: " + ex.Message);
			}
		}
		#endregion
	}
}
