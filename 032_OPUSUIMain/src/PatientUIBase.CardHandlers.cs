/*
 * Event handlers and helpers for the patient edit form that react to user actions by editing the
 * current row of bmActor, setting _dirty and opening dialogs for last name changes, invoicing
 * reference numbers, waiting lists, history and settings. Most handlers do nothing while
 * _loadingData is set, so changes made by code while data loads are not counted as user edits. The
 * nursing home lookup runs FillHomeSection, which queries the home and section, shows their names
 * and, outside loading, passes the rows on to offer the home's address to the patient. The social
 * security number fields are locked by ShowTodaysCode through SetSSNReadOnly and unlocked by
 * ChangeSSN once permission and a reason, or a daily code, are given.
 */
#region

using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Data.SqlClient;
using System.Text;
using System.Windows.Forms;
using Rallavik.EPrescription.Finnish;
using OPUS.BusinessLogic;
using OPUS.BusinessLogic.DA;
using OPUS.BusinessLogic.Enums;
using OPUS.Data.Main;
using OPUS.General;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.Components;
using OPUS.UI.General;
using System.Linq;

#endregion

namespace OPUS.UI.Main
{
	public partial class PatientUIBase : CustomerUIBase
	{
		/// <summary>
		/// Marks the record dirty and runs the update from PRIVILIX only when the current row's
		/// PRIVILIXImport flag is false; when the flag is true it shows an information message
		/// instead.
		/// </summary>
		private void cmdPrivilixUpdate_Click(object sender,EventArgs e)
		{
			if (!_loadingData)
			{
				_dirty = true;
				if (bmActor.Position >= 0)
				{
					if(Convert.ToBoolean(((DataRowView)bmActor.Current)["PRIVILIXImport"])==false)
					{
						UpdatePatientFromPRIVILIX(_dsUpdatePasient);
					}
					else
					{
						UserMessage.ShowInformation("Pasient satt inaktiv til å oppdatere fra Folkeregisteret!");
					}
				}
			}
		}
        /// <summary>
        /// Builds a six-digit birth date and an eight-digit customer number from the form and
        /// passes them to the reference number dialog; the result is written only into an empty
        /// InvoicingRefNo.
        /// </summary>
        private void cmdInvoicingRefNo_Click(object sender, EventArgs e)
        {
            bool newValsPresenet = true;
            string birthDate = "";
            string custNbr = "";

            // Birth date is formatted as yyMMdd, so a birth date of 7 March 1990 gives "900307".
            if (frmPatient.opusSSN.DateIsValid())
            {
                DateTime dt = frmPatient.opusSSN.GetBirthDate();
                if (dt > DateTime.MinValue)
                    birthDate = dt.Year.ToString().Substring(2, 2) + dt.Month.ToString("00") + dt.Day.ToString("00");
            }
            // An invalid or missing birth date leaves birthDate empty and ends the handler after
            // the error message.
            if (birthDate.Length == 0)
            {
                newValsPresenet = false;
                UserMessage.ShowError(Properties.Resources.ResText_Warn_NoDateOfBirth);
                return;
            }

            #region Check customer number
            if (this.frmPatient.txtFirmBaseNo.TextLength > 0)
            {
                try
                {
                    // The parse is used only as a numeric check; its value is discarded and any
                    // failure ends the handler with an error.
                    int.Parse(this.frmPatient.txtFirmBaseNo.Text);
                }
                catch
                {
                    newValsPresenet = false;
                    UserMessage.ShowError(OPUS.UI.Main.Properties.Resources.ResText_Warn_PatNoNotNumeric);
                    return;
                }

                // Left-pads with eight zeros and then keeps the last eight characters, so "123"
                // becomes "00000000123" and is cut to "00000123"; because of the eight-zero prefix
                // the length is always above eight here.
                custNbr = "00000000" + this.frmPatient.txtFirmBaseNo.Text;
                if (custNbr.Length > 8)
                {
                    custNbr = custNbr.Substring(custNbr.Length - 8, 8);
                }
            }
            else
            {
                newValsPresenet = false;
                UserMessage.ShowError(OPUS.UI.Main.Properties.Resources.ResText_Warn_NoCustomerNbr);
                return;
            }

            #endregion

            // Every path that clears newValsPresenet has already returned, so this branch runs
            // whenever execution reaches it.
            if (newValsPresenet)
            {
                frmInvoicingReferenceNumber frm = new frmInvoicingReferenceNumber(birthDate, custNbr);
                if ((!frm.IsDisposed) && (DialogResult.OK == frm.ShowDialog()))
                {
                    if (bmActor.Position >= 0)
                    {
                        DataRowView rv = (DataRowView)bmActor.Current;

                        // An existing reference number is never overwritten; the dialog result is
                        // applied and the record marked dirty only when the column is DBNull.
                        if (rv.Row["InvoicingRefNo"] == DBNull.Value)
                        {
                            rv.Row["InvoicingRefNo"] = frm._refNo;
                            _dirty = true;
                        }
                    }
                }
            }
        }

		/// <summary>
		/// Records the current last name as a previous name, stores it through the web service,
		/// sets the new name from the dialog and saves the patient.
		/// </summary>
		private void cmdChangeLastName_Click(object sender,EventArgs e)
		{
			// OkToChangeLastName returns true, so this guard currently never stops the handler.
			if (!OkToChangeLastName())
			{
				return;
			}
            string actorNbr = "";
            // The name on the form before the dialog opens is the one stored as the previous last
            // name.
            string lastName = frmPatient.txtLastName.Text.Trim();
            short changeType = 0;
            OpusGlobal global = OpusGlobal.Instance();
            frmChangeLastName frm = new frmChangeLastName();
			try
			{
				// For a saved patient (ActorID above zero) who already has a previous last name,
				// automatic first-letter capitalisation is turned off on the dialog's text boxes;
				// any exception here, such as no current row, is swallowed and the dialog still
				// opens.
				if ((int)((DataRowView)bmActor.Current)["ActorID"] > 0 && frmPatient.txtPreLastName.Text.Trim() != "")
				{
                    foreach ( Control c in frm.Controls)
					{
						if (c is  FirstLetterUpperCaseTextBox)
						{
                            (c as  FirstLetterUpperCaseTextBox).UppercaseOff = true;
						}
					}
				}
			}
			catch(Exception ex)
			{
				// do nothing
			}
            // The dialog returns the new last name through actorNbr and the kind of change through
            // changeType; nothing is stored unless the user confirms and the dataset has a
            // PreLastName table.
            if (frm.ShowDialog(ref actorNbr, ref changeType) == DialogResult.OK && dsActor.Tables.Contains("PreLastName"))
            {
                LastNameChangeType cType;
                // A changeType of 1 maps to MarriedAnnual; every other value, including 0, maps to
                // MarriedAlways.
                if (changeType == 1)
                {
                    cType = LastNameChangeType.MarriedAnnual;
                }
                else
                {
                    cType = LastNameChangeType.MarriedAlways;
                }

                DataRow dr = dsActor.Tables["PreLastName"].NewRow();
                dr["Actor_ID"] = ((DataRowView)bmActor.Current)["ActorID"];
                dr["LastName"] = lastName;
                dr["ChangeType"] = (short)cType;
                dsActor.Tables["PreLastName"].Rows.Add(dr);

                // GetChanges sends every pending change in dsActor, not only the new PreLastName
                // row, and the returned PreLastName rows are merged back into the local table.
                DataSet dsm = global.MainWebService.SavePreLastName(dsActor.GetChanges());
                dsActor.Tables["PreLastName"].Merge(dsm.Tables["PreLastName"]);
                ((DataRowView)bmActor.Current)["LastName"] = actorNbr;
                // The PreLastName rows are marked unchanged after the merge, before the patient
                // row, which now carries the new last name, is saved.
                dsActor.Tables["PreLastName"].AcceptChanges();

                Save();
            }
		}

        #region Home-section in a nursing-home

        /// <summary>
        /// Loads the home row and the section row in one query, shows "home, section", only the
        /// home, or nothing, and then offers the home's address to the patient unless data is still
        /// loading.
        /// </summary>
        private void FillHomeSection(int homeID, int sectionID)
        {
            StringBuilder sb = new StringBuilder();
            sb.AppendLine("SELECT MainActor.DisplayedName, SectionActor.Home_ID, MainActor.ActorID, Address.Address1, Address.Address2, Address.PostalCode, Address.City, Address.MunicipalityCode, Address.AddressDiffer");
            sb.AppendLine("FROM MainActor ");
            sb.AppendLine("  LEFT OUTER JOIN SectionActor ON MainActor.ActorID = SectionActor.ActorID ");
            sb.AppendLine("  LEFT OUTER JOIN Address ON MainActor.ActorID = Address.Actor_ID ");
            // The first condition returns the home itself and the second returns the section only
            // when it belongs to that home; the left joins keep the home row even when it has no
            // SectionActor or Address entry.
            sb.AppendLine("WHERE (MainActor.ActorType = -14 AND MainActor.ActorID = @HomeID) OR ");
            sb.AppendLine("  (MainActor.ActorType = 3 AND SectionActor.ActorID = @SectionID AND SectionActor.Home_ID =  @HomeID)");

            List<SqlParameter> sqlParams = new List<SqlParameter>()
            {
                new SqlParameter("HomeID", homeID),
                new SqlParameter("SectionID", sectionID)
            };
            DataSet ds = DatabaseFactory.ExecuteDataSet(sb.ToString(), null, sqlParams);

            // Home
            string home = ds.Tables[0].AsEnumerable()
                .Where(row => row.Field<int>("ActorID") == homeID)
                .Select(row => row.Field<string>("DisplayedName"))
                .FirstOrDefault();
            // Section
            string section = ds.Tables[0].AsEnumerable()
                .Where(row => row.Field<int>("ActorID") == sectionID && row.Field<int>("Home_ID") == homeID)
                .Select(row => row.Field<string>("DisplayedName"))
                .FirstOrDefault();

            // Without a home name the field is cleared even if a section name was found.
            if (string.IsNullOrEmpty(home))
            {
                frmPatient.txtHomeSection.Text = "";
            }
            else if (string.IsNullOrEmpty(section))
            {
                frmPatient.txtHomeSection.Text = home;
            }
            else
            {
                frmPatient.txtHomeSection.Text = home + ", " + section;
            }

            // update patient address from selcted home, when user clicks edit button in home-section and selected values from there
            if (!loadingData)
            {
                SelectPatientAddressFromSelectedHome(ds, homeID, sectionID);
            }
        }

        /// <summary>
        /// Chooses the section's address when it has one and otherwise the home's, and does nothing
        /// when the home row is not in the result.
        /// </summary>
        private void SelectPatientAddressFromSelectedHome(DataSet ds, int homeID, int sectionID)
        {
            // home's address
            DataRow homeAddress = ds.Tables[0].AsEnumerable()
                .Where(row => row.Field<int>("ActorID") == homeID)
                .FirstOrDefault();

            if (homeAddress != null)
            {
                // section's address
                DataRow sectionAddress = ds.Tables[0].AsEnumerable()
                    .Where(row => row.Field<int>("ActorID") == sectionID && row.Field<int>("Home_ID") == homeID)
                    .FirstOrDefault();
                // use section's address, if home's address is empty (For NO customers)
                if (sectionAddress != null && !IsSectionAddressEmpty(sectionAddress))
                    UpdatePatientAddressForSelectedHome(sectionAddress);
                else
                    UpdatePatientAddressForSelectedHome(homeAddress);
            }
        }

        /// <summary>
        /// Compares the chosen address with the patient's stored address and, only if any field
        /// differs and the user agrees, copies it into the form's address fields.
        /// </summary>
        private void UpdatePatientAddressForSelectedHome(DataRow adress)
        {
            string address1 = adress["Address1"].ToString();
            string address2 = adress["Address2"].ToString();
            string postalCode = adress["PostalCode"].ToString();
            string city = adress["City"].ToString();
            string municipality = adress["MunicipalityCode"].ToString();
            bool addressDiffers = OpusConvertDBNull.NullToBool(adress["AddressDiffer"]);

            // get exiting patient's address
            string patientAddress1 = "";
            string patientAddress2 = "";
            string patientPostalCode = "";
            string patientCity = "";
            string patientMunicipality = "";
            bool patientAddressDiffers = false;
            // Without a current row the patient's values stay empty, so any non-empty home address
            // counts as different.
            if (bmActor.Position >= 0)
            {
                DataRowView rv = (DataRowView)bmActor.Current;
                patientAddress1 = rv.Row["Address1"].ToString();
                patientAddress2 = rv.Row["Address2"].ToString();
                patientPostalCode = rv.Row["PostalCode"].ToString();
                patientCity = rv.Row["City"].ToString();
                patientMunicipality = rv.Row["MunicipalityCode"].ToString();
                patientAddressDiffers = OpusConvertDBNull.NullToBool(rv.Row["AddressDiffer"]);
            }

            if (address1 != patientAddress1
                || address2 != patientAddress2
                || postalCode != patientPostalCode
                || city != patientCity
                || municipality != patientMunicipality
                || addressDiffers != patientAddressDiffers)
            {
                if (UserMessage.ShowQuestion(Properties.Resources.frmPatientSE_QuestionUpdateAddressFromHome) == DialogResult.Yes)
                {
                    frmPatient.txtAddress1.Text = address1;
                    frmPatient.txtAddress2.Text = address2;
                    frmPatient.txtPostalCode.Text = postalCode;
                    frmPatient.txtCity.Text = city;
                    frmPatient.txtMunicipalityCode.Text = municipality;
                    // The municipality name is cleared and the differ checkbox reset before
                    // setFullAddressInfo runs, so that call works from the new address with the
                    // differ flag off.
                    frmPatient.txtMunicipality.Text = "";
                    frmPatient.chkAddressDiffer.Checked = false;
                    setFullAddressInfo();
                    // When the home's address is marked as differing, the checkbox is set again
                    // with loadingData raised so handlers that test that flag ignore the change,
                    // and the municipality code and name are cleared.
                    if (addressDiffers)
                    {
                        loadingData = true;
                        frmPatient.chkAddressDiffer.Checked = addressDiffers;
                        frmPatient.txtMunicipalityCode.Text = "";
                        frmPatient.txtMunicipality.Text = "";
                        loadingData = false;
                    }
                }
            }
        }

        /// <summary>
        /// Returns true only when all four checked fields are null, empty or whitespace; DBNull
        /// converts to an empty string and counts as blank.
        /// </summary>
        private bool IsSectionAddressEmpty(DataRow address)
        {
            return string.IsNullOrWhiteSpace(address["Address1"].ToString())
                && string.IsNullOrWhiteSpace(address["Address2"].ToString())
                && string.IsNullOrWhiteSpace(address["PostalCode"].ToString())
                && string.IsNullOrWhiteSpace(address["MunicipalityCode"].ToString());
        }
        #endregion

        private void chkOBS_Click(object sender,EventArgs e)
		{
            if (!_loadingData)
			{
				_dirty = true;
				if (bmActor.Position >= 0)
				{
					DataRowView rv = (DataRowView)bmActor.Current;
					// Stores the checkbox as 1 or 0 in HaveNBActor on the current patient row.
					if (frmPatient.chkOBS.Checked)
					{
						rv.Row["HaveNBActor"] = 1;
					}
					else
					{
						rv.Row["HaveNBActor"] = 0;
					}
				}
			}
		}

		/// <summary>
		/// Refuses to open the waiting list for a deceased patient and otherwise opens it only for
		/// a patient that has a saved ActorID above zero.
		/// </summary>
		private void cmdWaitingList_Click(object sender,EventArgs e)
		{
			OpusGlobal global = OpusGlobal.Instance();
			if (((Patient)(global.ActiveCustomer)).HasDeceased)
			{
				UserMessage.ShowWarning(string.Format(Properties.Resources.frmPatientBase_PatientIsDeceased,Environment.NewLine));
				return;
			}
			if (bmActor.Position >= 0)
			{
				DataRowView rv = (DataRowView)bmActor.Current;
				if (rv.Row["ActorID"] != DBNull.Value && (int)rv.Row["ActorID"] > 0)
				{
					global.OpenCustomerWaitingListWindow(sender,new OpusFormEventArgs(true,(int)rv.Row["ActorID"]));					
				}
			}
		}

		/// <summary>
		/// Checking this box clears chkInvoice2 first; that raises chkInvoice2's handler, which
		/// sets EconomicResp_ID to DBNull for the second guardian, and only afterwards does this
		/// handler write the MotherOrFather guardian's ActorID, so the final value comes from this
		/// box.
		/// </summary>
		private void chkInvoice1_CheckedChanged(object sender,EventArgs e)
		{
            if (!_loadingData)
			{
				_dirty = true;
				if (bmActor.Position >= 0)
				{
					if (frmPatient.chkInvoice1.Checked && frmPatient.chkInvoice2.Checked)
					{
						frmPatient.chkInvoice2.Checked = false;
					}

					DataView childView = ((DataRowView)bmActor.Current).CreateChildView("Guardian");
					if (childView.Count > 0)
					{
						// Only guardians of type MotherOrFather change EconomicResp_ID here; with
						// no such guardian the value is left as it is, and with several the last
						// one wins.
						foreach (DataRowView guardian in childView)
						{
							if ((eGuardianType)guardian["GuardianType"] == eGuardianType.MotherOrFather)
							{
								if (frmPatient.chkInvoice1.Checked)
								{
									((DataRowView)bmActor.Current).Row["EconomicResp_ID"]= guardian["ActorID"];
								}
								else
								{
									((DataRowView)bmActor.Current).Row["EconomicResp_ID"]= DBNull.Value;
								}
							}
						}
					}
				}
			}
		}
		/// <summary>
		/// Mirror of chkInvoice1_CheckedChanged for the second guardian: the two boxes are kept
		/// mutually exclusive and this one writes the Second guardian's ActorID, or DBNull when
		/// unchecked, into EconomicResp_ID.
		/// </summary>
		private void chkInvoice2_CheckedChanged(object sender,EventArgs e)
		{
            if (!_loadingData)
			{
				_dirty = true;
				if (bmActor.Position >= 0)
				{
					if (frmPatient.chkInvoice2.Checked && frmPatient.chkInvoice1.Checked)
					{
						frmPatient.chkInvoice1.Checked = false;
					}

					DataView childView = ((DataRowView)bmActor.Current).CreateChildView("Guardian");
					if (childView.Count > 0)
					{
						foreach (DataRowView guardian in childView)
						{
							if ((eGuardianType)guardian["GuardianType"] == eGuardianType.Second)
							{
								if (frmPatient.chkInvoice2.Checked)
								{
									((DataRowView)bmActor.Current).Row["EconomicResp_ID"]= guardian["ActorID"];
								}
								else
								{
									((DataRowView)bmActor.Current).Row["EconomicResp_ID"]= DBNull.Value;
								}
							}
						}
					}
				}
			}
		}

		/// <summary>
		/// Same pattern as the invoice boxes but for ShowPhone_ID: unchecking chkPhone2 first lets
		/// its handler run before this box writes the MotherOrFather guardian's ActorID.
		/// </summary>
		private void chkPhone1_CheckedChanged(object sender,EventArgs e)
		{
            if (!_loadingData)
			{
				_dirty = true;
				if (bmActor.Position >= 0)
				{
					if (frmPatient.chkPhone1.Checked && frmPatient.chkPhone2.Checked)
					{
						frmPatient.chkPhone2.Checked = false;
					}
					
					DataView childView = ((DataRowView)bmActor.Current).CreateChildView("Guardian");
					if (childView.Count > 0)
					{
						foreach (DataRowView guardian in childView)
						{
							if ((eGuardianType)guardian["GuardianType"] == eGuardianType.MotherOrFather)
							{
								if (frmPatient.chkPhone1.Checked)
								{
									((DataRowView)bmActor.Current).Row["ShowPhone_ID"]= guardian["ActorID"];
								}
								else
								{
									((DataRowView)bmActor.Current).Row["ShowPhone_ID"]= DBNull.Value;
								}
							}
						}
					}
				}
			}
		}

		/// <summary>
		/// Mirror of chkPhone1_CheckedChanged for the Second guardian and ShowPhone_ID.
		/// </summary>
		private void chkPhone2_CheckedChanged(object sender,EventArgs e)
		{
            if (!_loadingData)
			{
				_dirty = true;
				if (bmActor.Position >= 0)
				{
					if (frmPatient.chkPhone2.Checked && frmPatient.chkPhone1.Checked)
					{
						frmPatient.chkPhone1.Checked = false;
					}
					
					DataView childView = ((DataRowView)bmActor.Current).CreateChildView("Guardian");
					if (childView.Count > 0)
					{
						foreach (DataRowView guardian in childView)
						{
							if ((eGuardianType)guardian["GuardianType"] == eGuardianType.Second)
							{
								if (frmPatient.chkPhone2.Checked)
								{
									((DataRowView)bmActor.Current).Row["ShowPhone_ID"]= guardian["ActorID"];
								}
								else
								{
									((DataRowView)bmActor.Current).Row["ShowPhone_ID"]= DBNull.Value;
								}
							}
						}
					}
				}
			}
		}

		private void cmdHistory_Click(object sender,EventArgs e)
		{
			OpusGlobal.Instance().OpenCustomerHistoryWindow(this,e);
		}



		private bool OkToChangeLastName()
		{
			return true;
		}

		/// <summary>
		/// Refuses to mark the patient active while quit, moved or deceased is checked, and
		/// otherwise passes the click to the base handler.
		/// </summary>
		public override void chkActive_Click(object sender,EventArgs e)
		{
			if (!_loadingData)
			{
				if (frmPatient.chkActive.Checked)
				{
					if (
						frmPatient.chkQuitted.Checked || 
						frmPatient.chkRegMoved.Checked ||
						frmPatient.chkRegDeceased.Checked
						)
					{
						// The box is unchecked with _loadingData raised, so handlers that test
						// that flag treat the change as coming from code, and the flag is lowered
						// again before returning.
						_loadingData = true;
						frmPatient.chkActive.Checked = false;
						_loadingData = false;
						return;
					}
					base.chkActive_Click(sender,e);
				}
				else
				{
					base.chkActive_Click(sender,e);
				}
			}
		}

		/// <summary>
		/// Flags any phone edit; the field named txtPhoneValue_4 also flags the SMS information as
		/// changed and warns when it is cleared while SMS is enabled.
		/// </summary>
		private void PhoneChanged(object sender, EventArgs e)
		{
			TextBox tb = (TextBox) sender;
			if (tb.Name == "txtPhoneValue_4")
			{
				_smsInfoHasChanged = true;
                if (string.IsNullOrWhiteSpace(tb.Text) && frmPatient.chkSMS.Checked)
                {
                    UserMessage.ShowInformation(Properties.Resources.frmPatientBase_MobileNumberDeleted);
                }
			}
		    _phoneChanged = true;
		}

        protected override void cmdToolBoxButton_Click(object sender, EventArgs e)
        {
            var frm = new frmPatientSettings();
            // The settings dialog is owned by the patient form, and controls are set up again only
            // when the user confirms.
            if (frm.ShowDialog(this.frm) == DialogResult.OK)
            {
                frmPatient.SetControls();
            }
        }

        protected override void SSN_Leave(object sender, EventArgs e)
        {
            try
            {
                base.SSN_Leave(sender, e);
                // The update button is enabled only when the SSN text has at least 11 characters
                // and the user has permission to update from PRIVILIX; an exception here goes to
                // HandleError.
                if (this.frmPatient.opusSSN.getText().Length >= 11 && _hasPermissionToUpdateFromPRIVILIX)
                {
                    this.frmPatient.cmdPrivilixUpdate.Enabled = true;
                }
                else
                {
                    this.frmPatient.cmdPrivilixUpdate.Enabled = false;
                }
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }

        }
        #region SSN
        /// <summary>
        /// Unlocks the SSN fields either for a Norwegian user with change permission on
        /// Entity.SSNSE, who must give an audited reason, or for anyone else who enters the day's
        /// code.
        /// </summary>
        private void ChangeSSN()
        {
            try
            {
                OpusGlobal global = OpusGlobal.Instance();
                bool allowUpdate = false;
                string reason = "";

                bool changeSSN = false;
                if (global.App.Country == OpusCountry.Norway)
                {
                    changeSSN = global.Permission.HasAccess(Entity.SSNSE, Permission.Change);
                }

                if (changeSSN)
                {
                    frmSSNChangeReason reasonBox = new frmSSNChangeReason();
                    if (reasonBox.ShowDialog() == DialogResult.OK)
                    {
                        reason = reasonBox.txtReason.Text;
                        // A reason of 5 to 255 characters is accepted, then prefixed with a label
                        // and ": " and cut back to 255 characters, so a 254-character reason loses
                        // the end of its text once the label is added.
                        if (reason.Length >= 5 && reason.Length <= 255)
                        {
                            reason = Properties.Resources.frmPatientBase_Reason + ": " + reason;
                            if (reason.Length > 255)
                            {
                                reason = reason.Substring(0, 255);
                            }
                        }
                        else
                        {
                            UserMessage.ShowError(Properties.Resources.frmPatientBase_NotVerified);
                            return;
                        }
                    }
                    else
                    {
                        return;
                    }
                    int patientID = ((Patient)global.ActiveCustomer).ActorID;
                    string reasonStr = reason;
                    // The audit record is written before the fields are unlocked, with the
                    // patient's ActorID as both the patient and the audited Actor row.
                    global.AuditAddRecord(this.frmPatient, new OpusAuditEventArgs(global.ActiveEmployee.ActorID, global.ActiveBusiness.ActorID, patientID, AuditTable.Actor, patientID, 0, AuditType.Change, AuditEvent.SSNChanged, AuditSeverity.Warning, reasonStr, false));
                    allowUpdate = true;
                }
                else
                {
                    // The message shows BLID times 6, and the expected code is that number times
                    // today's OLE Automation day number; with BLID 10 the message shows 60 and the
                    // code is 60 times the day number.
                    string body = Properties.Resources.frmPatientBase_Todays_code_message + "\n" + Properties.Resources.frmPatientBase_Todays_code_code + (((BusinessBase)global.ActiveBusiness).BLID * 6).ToString();
                    double todaysCode = ((BusinessBase)global.ActiveBusiness).BLID * 6 * DateTime.Today.ToOADate();

                    string enteredCode = UserMessage.InputBox(this.frmPatient, Properties.Resources.frmPatientBase_Todays_code, body, "", HorizontalAlignment.Left);
                    // An empty entry, including a cancelled input box, leaves the fields locked
                    // without a message.
                    if (enteredCode != "")
                    {
                        //Do a double test in case the different client PCs have different decimal separator, culture etc.
                        if (todaysCode != double.Parse(enteredCode))
                        {
                            UserMessage.ShowWarning(Properties.Resources.frmPatientBase_WrongCodeEntered);
                        }
                        else
                        {
                            allowUpdate = true;
                        }
                    }
                }

                // Unlocking also hides and disables the change button, because
                // SetSSNReadOnly(false) clears its visibility.
                if (allowUpdate)
                {
                    SetSSNReadOnly(false);
                    frmPatient.cmdChangeSSN.Enabled = false;
                }
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        /// <summary>
        /// Sets all five SSN parts to the given read-only state, shows the change button only while
        /// locked and mirrors the state in _showTodaysCode.
        /// </summary>
        private void SetSSNReadOnly(bool isReadOnly)
        {
            frmPatient.opusSSN.txtSSNCentury.ReadOnly = isReadOnly;
            frmPatient.opusSSN.txtSSNYear.ReadOnly = isReadOnly;
            frmPatient.opusSSN.txtSSNMonth.ReadOnly = isReadOnly;
            frmPatient.opusSSN.txtSSNDay.ReadOnly = isReadOnly;
            frmPatient.opusSSN.txtSSNNo.ReadOnly = isReadOnly;
            //TCode bypass helper button
            frmPatient.cmdChangeSSN.Visible = isReadOnly;
            _showTodaysCode = isReadOnly;
        }

        /// <summary>
        /// True while SetSSNReadOnly has last locked the SSN fields and false after it has unlocked
        /// them.
        /// </summary>
        public bool _showTodaysCode { get; set; }

        /// <summary>
        /// Locks the SSN fields when Functions.ValidateNorwegianSSN returns 0, 1 or 2 for the
        /// entered number and the current row has a stored PersonalNo; otherwise the lock state is
        /// left as it was.
        /// </summary>
        private void ShowTodaysCode()
        {
            bool showTodaysCode = false;
            short result = Functions.ValidateNorwegianSSN(frmPatient.opusSSN.Text);
            if (result >= 0 && result <= 2)
            {
                showTodaysCode = true;
            }
            else
            {
                showTodaysCode = false;
            }
            // No SSN
            if (string.IsNullOrEmpty(((DataRowView)bmActor.Current)["PersonalNo"].ToString()))
            {
                showTodaysCode = false;
            }
            if (showTodaysCode)
            {
                SetSSNReadOnly(true);
            }
        }
        
        private void frmPatientBase_cmdChangeSSN_Click(object sender, EventArgs e)
        {
            ChangeSSN();
        }

        #endregion
        /// <summary>
        /// Checks if a patient can have guardians and altough if the role of the guardian can be selected.
        /// </summary>
        /// <returns></returns>
        public virtual bool IsGuardianSelectionEnabled()
        {
            return true;
        }

        /// <summary>
        /// Adds 40 to the first two digits and keeps the next nine characters, so "01019012345"
        /// becomes "41019012345"; the input needs at least 11 characters.
        /// </summary>
        private string AddDNumberToSSN(string ssn)
        {
            return ((Convert.ToInt16(ssn.Substring(0, 2)) + 40)).ToString() + ssn.Substring(2, 9);
        }

        /// <summary>
        /// Adds 80 to the third and fourth digits, so "01019012345" becomes "01819012345";
        /// characters after the eleventh are dropped.
        /// </summary>
        private string AddTestNumberToSSN(string ssn)
        {
            var testSuffix = Convert.ToInt16(ssn.Substring(2, 2)) + 80;
            return ssn.Substring(0, 2) + testSuffix.ToString() + ssn.Substring(4, 7);
        }

        /// <summary>
        /// Same as AddTestNumberToSSN with 65 added, so "01019012345" becomes "01669012345".
        /// </summary>
        private string AddTestNumber65ToSSN(string ssn)
        {
            var testSuffix = Convert.ToInt16(ssn.Substring(2, 2)) + 65;
            return ssn.Substring(0, 2) + testSuffix.ToString() + ssn.Substring(4, 7);
        }

        #region Updating patient from PRIVILIX
        /// <summary>
        /// Holds a guardian's optional parent role, name and two phone numbers; the strings start
        /// empty rather than null.
        /// </summary>
        private sealed class GuardianPreview
        {
            public int? ParentRole { get; set; }
            public string Name { get; set; } = "";
            public string Phone1 { get; set; } = "";
            public string Phone2 { get; set; } = "";
        }

        #endregion

        #region Sectra message

        /// <summary>
        /// Returns true only for a Norwegian dental care installation where both the radiographic
        /// request helper's service check and its accession number check pass.
        /// </summary>
        private bool CanSendSectraMessage()
        {
            OpusGlobal global = OpusGlobal.Instance();
            if (global.App.Country == OpusCountry.Norway && global.App.MinorType == MinorApplicationType.DentalCare)
            {
                Helper.RadiographicRequest request = new Helper.RadiographicRequest();

                if (!request.IsSectraPacsServiceOK())
                    return false;
                if (!request.IsSectraPacsAccessionNumberOK())
                    return false;
                
                return true;
            }

            return false;
        }

        /// <summary>
        /// Uses a new helper instance, separate from the one used by CanSendSectraMessage, to send
        /// the patient update message.
        /// </summary>
        private void SendSectraMessage()
        {
            Helper.RadiographicRequest request = new Helper.RadiographicRequest();
            request.SendSectraPatientUpdateMessage();
        }

        #endregion

        /// <summary>
        /// Passes the call to the form, which must be a frmPatientBase or the cast throws
        /// InvalidCastException.
        /// </summary>
        public void SetReadOnlyMode()
        {
            ((frmPatientBase)base.frm).SetReadOnlyMode();
        }

    }
}
