/*
 * Validates the personal identity number typed into the employee form and handles the
 * provider-related controls around it. CheckSSN checks the date, asks
 * Functions.ValidateNorwegianSSN for a result code, and then writes the HasDNumber and test-person
 * flags into the current DataRowView of _bindingManager. Depending on the code it also asks the
 * user questions and may swap in a generated reserve number from GetTempSSN. Most change handlers
 * call SetModified only when _updatingData is false, so programmatic loading does not mark the
 * record dirty. The rest covers record navigation, the speciality bit field, the HPR lookup,
 * country-dependent visibility and an e-prescription user picker whose list is hidden through a
 * focus flag and a delay timer.
 */
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.Presenters;
using OPUS.Data.Main;
using OPUS.Main;
using System;
using System.Data;
using System.Data.SqlClient;
using System.Text.RegularExpressions;
using System.Windows.Forms;
using Infragistics.Win.UltraWinGrid;
using static OPUS.DataAccess.DBManager;
using OPUS.Global;
using OPUS.UI.DBManager;
using OPUS.UI.General;
using OPUS.General;
using XL = Infragistics.Excel;

namespace OPUS.UI.Main
{
	public partial class frmEmployee : frmMainActor
	{
			#region Methods

		/// <summary>
		/// Returns true when the number is accepted, or when the application is internal. An
		/// invalid date returns false at once, before any row flag is touched.
		/// </summary>
		public virtual bool CheckSSN()
		{
			var globalInstance = OpusGlobal.Instance();
			var isValidSsn = false;
			var fullSsn = opusSSN.getText();
			var result = Int16.MinValue;
			if (!opusSSN.DateIsValid())
			{
				UserMessage.ShowWarning("Ogiltigt datum i personnumret!");
				return false;
			}
			// Internal installations return here, so the HasDNumber and test-number flags are left
			// as they are.
			if (globalInstance.App.Internal) return true;
			
			((DataRowView)_bindingManager.Current)["HasDNumber"] = false;
			if (HasTestNumberColumns((DataRowView)_bindingManager.Current))
			{
				((DataRowView)_bindingManager.Current)["HasTestNumber"] = false;
				((DataRowView)_bindingManager.Current)["HasTestNumber65"] = false;
			}
			((DataRowView)_bindingManager.Current).EndEdit();

			// The first switch collapses several validator codes into 4, so they all show the same
			// "not correct" warning in the second switch.
			switch ((result = Functions.ValidateNorwegianSSN(opusSSN.getText())))
			{
				case 5:
				case 10:
				case 13:
				case 16:
					result = 4;
					break;
				default:
					break;
			}
			switch (result)
			{
				case 1:
				case 5:
					// Answering Yes replaces the number with a generated reserve number built from
					// the character at index 11. The method still returns false, so the caller
					// does not treat it as a validated number.
					if (UserMessage.ShowWarningQuestionCancel("Personnummer ej korrekt. Är detta ett reservnummer?") == DialogResult.Yes)
					{
						isValidSsn = false;
						opusSSN.setSSNNo(GetTempSSN(fullSsn.Substring(11, 1)));
					}
					break;
				case 3:
					isValidSsn = false;
					UserMessage.ShowWarning("Ogiltigt datum i personnummer.");
					break;
				case 4:
					isValidSsn = false;
					UserMessage.ShowWarning("Fødselsnummer er ikke korrekt.");
					break;
				case 7:
					isValidSsn = false;
					UserMessage.ShowWarning("Felaktigt reservnr.");

					break;
				// A date-invalid result can still be a D-number. Yes sets HasDNumber, calls
				// SSNSetData and accepts the number; No clears the flag and rejects it.
				case 9:
					if (UserMessage.ShowWarningQuestion("Ugyldig dato i fødselsnummer. Er dette et D-nummer?") == DialogResult.Yes)
					{
						((DataRowView)_bindingManager.Current)["HasDNumber"] = true;
						((DataRowView)_bindingManager.Current).EndEdit();
						isValidSsn = true;
						opusSSN.SSNSetData();
					}
					else
					{
						((DataRowView)_bindingManager.Current)["HasDNumber"] = false;
						((DataRowView)_bindingManager.Current).EndEdit();
						isValidSsn = false;
					}
					break;
				case 14:
					isValidSsn = ConfirmTestPerson(
						"Du har registrert et fødselsnummer med D-nummer som tilhører en testperson (måned +80). Vil du lagre behandleren som testperson?",
						"HasTestNumber");
					break;
				case 17:
					isValidSsn = ConfirmTestPerson(
						"Du har registrert et fødselsnummer med D-nummer som tilhører en testperson (måned +65). Vil du lagre behandleren som testperson?",
						"HasTestNumber65");
					break;

				case 15:
					isValidSsn = false;
					UserMessage.ShowWarning("Fødselsnummer for testperson er ikke korrekt.");
					break;
				// Every code not listed, such as 0 or 2, is accepted.
				default:
					isValidSsn = true;
					break;
			}
			return isValidSsn;
		}

		/// <summary>
		/// Both columns must exist; a table that has only one of them counts as having neither.
		/// </summary>
		private static bool HasTestNumberColumns(DataRowView dataRowView)
		{
			var table = dataRowView.DataView.Table;
			return table.Columns.Contains("HasTestNumber") && table.Columns.Contains("HasTestNumber65");
		}

		/// <summary>
		/// If user answer 'Yes' the column HasDNumber, found in the current row, will be
		/// set  to true, there will also be modifications to other columns on the same row.
		/// </summary>
		/// <returns>
		/// True if HasDNumber is set to true, i.e, if user answered yes, otherwise false, and also in the case user answered
		/// no
		/// </returns>
		private bool ConfirmTestPerson(string question, string testNumberColumn)
		{
			var dataRowView = (DataRowView)_bindingManager.Current;
            // Without both test columns the method returns false and no question is shown.
            if (!HasTestNumberColumns(dataRowView)) return false;

			var hasTestNumber = UserMessage.ShowWarningQuestion(question) == DialogResult.Yes;
			dataRowView["HasDNumber"] = hasTestNumber;
			dataRowView[testNumberColumn] = hasTestNumber;
			dataRowView.EndEdit();
			if (hasTestNumber) opusSSN.SSNSetData();
			return hasTestNumber;
		}

		/// <summary>
		/// Sets cboSex from the parity of the character at index 11: odd digits select index 1,
		/// even digits select index 2. Texts shorter than 12 characters leave the combo unchanged.
		/// A non-digit at that index makes Convert.ToInt32 throw.
		/// </summary>
		private void SetSex()
		{
			string pnr = opusSSN.getText();
			if (pnr.Length >= 12)
			{
				switch (Convert.ToInt32(pnr.Substring(11, 1)))
				{
					case 1:
					case 3:
					case 5:
					case 7:
					case 9:
						cboSex.SelectedIndex = 1;
						break;
					default:
						cboSex.SelectedIndex = 2;
						break;
				}
			}
		}

		/// <summary>
		/// Method to calculate the age of a customer.
		/// </summary>
		/// <param name="birthDate">The birthdate of the current customer.</param>		
		public void CalculateAge(DateTime birthDate)
		{
			// A -1 result from Functions.CalculateAge is shown as "--". Any exception is passed to
			// HandleError instead of leaving the field half updated.
			try
			{
				int age = -1;
				age = Functions.CalculateAge(birthDate);
				if (age != -1)
				{
					txtAge.Text = age.ToString();
				}
				else
				{
					txtAge.Text = "--";
				}
			}
			catch (Exception ex)
			{

				this.HandleError(ex);
			}
		}

		/// <summary>
		/// Computes a Luhn-style check over ten digits and returns a status code: 0 for a valid
		/// 13-character number, 1 for a valid 11-character or other-length number. Codes 2, 4, 5,
		/// 6, 7 and 8 mark the failures below.
		/// </summary>
		private short SSNValidate(string pPnr)
		{
			short result;
			short sumControl = 0;
			try
			{
				string checkString;
				switch (pPnr.Length)
				{
					// The 13-character form has a four-digit year and a separator at index 8.
					// "19811218-9876" gives "811218" + "9876".
					case 13:
						checkString = pPnr.Substring(2, 6) + pPnr.Substring(9, 4);
						result = 0;
                        
						break;
					// The 11-character form has a separator at index 6. "811218-9876" gives
					// "811218" + "9876".
					case 11:
						checkString = pPnr.Substring(0, 6) + pPnr.Substring(7, 4);
						result = 1;
						break;
					default:
						checkString = pPnr;
						result = 1;
						break;
				}
				// Texts shorter than 8 characters return 8. In the default case they would also
				// fail the length-10 check.
				if (pPnr.Length < 8)
				{
					return 8;
				}
				if (checkString.Length != 10)
				{
					return 6;
				}
				if (pPnr.Length == 13)
				{
					if (pPnr.Substring(8, 1) != "-" & pPnr.Substring(8, 1) != "+")
					{
						return 4;
					}
				}
				// Processes at most nine digits. Digits at odd positions (i = 1, 3, 5...) are
				// doubled and reduced by 9 when above 9. For "8112189876" the sum is
				// 7+1+2+2+2+8+9+8+5 = 44, and adding the tenth digit 6 gives 50, which passes the
				// mod-10 check.
				short i = 1; int j = 0;
				while (Regex.IsMatch(checkString.Substring(j, 1), "[0-9]") && i < 10)
				{
					var mult = (short)0;
					if (i % 2 != 0)
					{
						mult = (short)(Convert.ToInt16(checkString.Substring(j, 1)) * 2);
					}
					else
					{
						mult = Convert.ToInt16(checkString.Substring(j, 1));
					}
					if (mult > 9)
					{
						mult -= 9;
					}
					sumControl += mult;
					i++; j++;
				}
				// The loop stopped on a non-digit before reaching eight digits. The result then
				// depends on the character at index 8: a digit returns 2, and a non-digit makes
				// Convert throw, which returns 8.
				if (i < 9)
				{
					if (Convert.ToInt32(checkString.Substring(8, 1)) >= 0 & Convert.ToInt32(checkString.Substring(8, 1)) <= 10)
					{
						return 2;
					}
					else
					{
						return 7;
					}
				}
				if (((sumControl) + Convert.ToInt16(checkString.Substring(j, 1))) % 10 != 0)
				{
					return 5; //Error in PNr Control digit incorrect
				}
				return result;
			}
			catch
			{
				// Any exception, including a failed conversion of a non-digit, returns 8.
				return 8;
			}
		}

		/// <summary>
		/// Builds the next four-character reserve number from the last one stored as item 1 of
		/// setting group 300, and saves the new value back there. Index 2 always holds iSex.
		/// </summary>
		private string GetTempSSN(string iSex)
		{
			var opusSetting = new OpusSetting(false);
			GroupSetting settingGroup = opusSetting.GetSettingGroup(300);
			string tempSSN = settingGroup[1].ValueToString();
			// With no stored value, the first number is "AA" + sex + "A".
			if (tempSSN == "")
			{
				tempSSN = "AA" + iSex + "A";
				settingGroup[1].Value = tempSSN;
				opusSetting.SaveSettingGroup(settingGroup);
				return tempSSN;
			}
			// Works like an odometer over indexes 3, 1 and 0, skipping the sex position. For
			// "AB1Z" with sex "2": index 3 wraps from Z to A and carries, index 1 goes from B to
			// C, and the result "AC2A" is saved.
			for (int i = 3; i >= 0; i--)
			{
				if (i != 2)
				{
					if (tempSSN.Substring(i, 1) != "Z")
					{
						switch (i)
						{
							case 0:
								tempSSN = Functions.Chr(Functions.Asc(char.Parse(tempSSN.Substring(i, 1))) + 1) + tempSSN.Substring(1, 3);
								break;
							case 3:
								tempSSN = tempSSN.Substring(0, i) + Functions.Chr(Functions.Asc(char.Parse(tempSSN.Substring(i, 1))) + 1);
								break;
							default:
								tempSSN = tempSSN.Substring(0, i) + Functions.Chr(Functions.Asc(char.Parse(tempSSN.Substring(i, 1))) + 1) + tempSSN.Substring(i + 1, 3 - i);
								break;
						}
						// Overwrites index 2 with the current sex before saving, so the stored
						// value keeps the latest sex character.
						tempSSN = tempSSN.Substring(0, 2) + iSex + tempSSN.Substring(3, 1);
						settingGroup[1].Value = tempSSN;
						opusSetting.SaveSettingGroup(settingGroup);
						return tempSSN;
					}
					else
					{
						switch (i)
						{
							case 0:
								tempSSN = "A" + tempSSN.Substring(1, 3);
								break;
							case 3:
								tempSSN = tempSSN.Substring(0, i) + "A";
								break;
							default:
								tempSSN = tempSSN.Substring(0, i) + "A" + tempSSN.Substring(i + 1, 3 - i);
								break;
						}
					}
				}
			}
			// Reached only when indexes 0, 1 and 3 were all Z. They wrap to A, and this value is
			// returned without being saved and without its sex character being replaced.
			return tempSSN;
		}

		/// <summary>
		/// Shared change handler. The _updatingData guard keeps values loaded by code from marking
		/// the form as modified.
		/// </summary>
		public void guiElement_DataChanged(object sender, EventArgs e)
		{
			if (!_updatingData)
			{
				this.SetModified(true);
			}
		}
		#endregion

		private void ShowNavigationButtons(bool visible)
		{
			cmdNext.Visible = visible;
			cmdPrevious.Visible = visible;
			cmdFirst.Visible = visible;
			cmdLast.Visible = visible;
		}

		private void cmdClose_Click(object sender, EventArgs e)
		{
			this.Close();
		}

		private void cmdSave_Click(object sender, EventArgs e)
		{
			this.Save();
		}

		private void cmdUndo_Click(object sender, EventArgs e)
		{
			this.Undo();
		}

		private void cmdPrint_Click(object sender, EventArgs e)
		{
		}

		private void cmdFirst_Click(object sender, EventArgs e)
		{
			// Navigation moves the binding manager's position, which moves every control bound
			// through it to the chosen row.
			_bindingManager.Position = 0;
		}

		private void cmdPrevious_Click(object sender, EventArgs e)
		{
			_bindingManager.Position -= 1;
		}

		private void cmdNext_Click(object sender, EventArgs e)
		{
			_bindingManager.Position += 1;
		}

		private void cmdLast_Click(object sender, EventArgs e)
		{
			_bindingManager.Position = _bindingManager.Count;
		}

		/// <summary>
		/// The exact type test excludes classes derived from OpusCheckBox. Nothing happens when no
		/// row is current.
		/// </summary>
		private void Speciality_Click(object sender, EventArgs e)
		{
			if (_bindingManager.Position >= 0 && sender.GetType() == typeof(OpusCheckBox))
			{
				var chkSpeciality = (OpusCheckBox)sender;
				var rowView = (DataRowView)_bindingManager.Current;
				// A DBNull Specialist value is treated as 0, meaning no speciality flags are set.
				var dbSpeciality = 0;

				if (rowView.Row["Specialist"] != DBNull.Value)
				{
					dbSpeciality = (int)rowView.Row["Specialist"];
				}

				// Each check box name maps to one eFiSpeciality value that
				// MainFunctions.SetFiSpeciality sets or clears in the stored integer. A name not
				// listed here leaves the value unchanged but still marks the form modified.
				switch (chkSpeciality.Name.ToString())
				{
					case ("chkOralSurgery"):
						rowView.Row["Specialist"] = MainFunctions.SetFiSpeciality(dbSpeciality, eFiSpeciality.OralSurgery, chkSpeciality.Checked);
						break;
					case ("chkOrthodontics"):
						rowView.Row["Specialist"] = MainFunctions.SetFiSpeciality(dbSpeciality, eFiSpeciality.Orthodontics, chkSpeciality.Checked);
						break;
					case ("chkClinicalDentalTreatment"):
						rowView.Row["Specialist"] = MainFunctions.SetFiSpeciality(dbSpeciality, eFiSpeciality.ClinicalDentalTreatment, chkSpeciality.Checked);
						break;
					case ("chkProstheticsStomatognathicPhysiology"):
						rowView.Row["Specialist"] = MainFunctions.SetFiSpeciality(dbSpeciality, eFiSpeciality.ProstheticsStomatognathicPhysiology, chkSpeciality.Checked);
						break;
					case ("chkCariologyEndodontology"):
						rowView.Row["Specialist"] = MainFunctions.SetFiSpeciality(dbSpeciality, eFiSpeciality.CariologyEndodontology, chkSpeciality.Checked);
						break;
					case ("chkPediatricDentistry"):
						rowView.Row["Specialist"] = MainFunctions.SetFiSpeciality(dbSpeciality, eFiSpeciality.PediatricDentistry, chkSpeciality.Checked);
						break;
					case ("chkParodontology"):
						rowView.Row["Specialist"] = MainFunctions.SetFiSpeciality(dbSpeciality, eFiSpeciality.Parodontology, chkSpeciality.Checked);
						break;
				}
				// Set null instead of 0.
				if (rowView.Row["Specialist"] != DBNull.Value && (int)rowView.Row["Specialist"] == 0)
					rowView.Row["Specialist"] = DBNull.Value;

				SetModified(true);
			}
		}

		private void chkServiceproducer_Click(object sender, EventArgs e)
		{
			try
			{
				if (_bindingManager.Position != -1)
				{
					// Copies the check state straight into ServicePermission, so the row value
					// always follows the box after a click.
					DataRowView rowView = (DataRowView)_bindingManager.Current;
					if (chkServiceproducer.Checked)
					{
						rowView.Row["ServicePermission"] = true;
					}
					else
					{
						rowView.Row["ServicePermission"] = false;
					}
					SetModified(true);
				}
			}
			catch (Exception ex)
			{

				this.HandleError(ex);
			}
		}

		private void btnFetchHpr_Click(object sender, EventArgs e)
		{
			// EndCurrentEdit pushes pending control edits into the row, so the lookup and the sync
			// work on current values.
			_bindingManager.EndCurrentEdit();
			var row = ((DataRowView)_bindingManager.Current).Row;
			int? actorId = null;
			// ActorID is DBNull for a row that has never been saved; the audit log then gets a
			// null id.
			if (row["ActorID"] != DBNull.Value)
				actorId = (int)row["ActorID"];

			var controller = new HprController();
			var auditLog = new HprLookup.HprLookupAuditLog(actorId);

			// In the legacy path the dialog's presenter writes into the row only when the user
			// confirms with OK.
			if (HprController.IsLegacyDialogActive())
			{
				using (var hprForm = new HprLookup.frmHprLookup(controller, auditLog))
				{
					if (hprForm.ShowDialog(this) == DialogResult.OK)
					{
						hprForm.Presenter.Confirm(row);
						this.SetModified(true);
					}
				}
				return;
			}

			var prompt = new HprLookup.HprCardSyncMessageBoxPrompt(this);
			var presenter = new HprCardSyncPresenter(controller, prompt, auditLog);
			string ssn = CleanSSN(opusSSN.getText());
			// An empty cleaned number skips GetBirthDate. DateTime.MinValue from either source is
			// passed on as a null birth date.
			DateTime dob = string.IsNullOrEmpty(ssn) ? DateTime.MinValue : opusSSN.GetBirthDate();
			DateTime? birthDate = dob == DateTime.MinValue ? null : dob;

			// The form is marked modified only when Sync reports that it changed the row.
			if (presenter.Sync(row, ssn, birthDate))
			{
				this.SetModified(true);
			}
		}

		private void txtProviderID_TextChanged(object sender, EventArgs e)
		{
			if (!_updatingData)
			{
				SetModified(true);
			}
		}
		#region SE/NO cboCountry
		/// <summary>
		/// The Country value is written only for user changes, but the visibility part below runs
		/// on every index change, including loads, so the controls match the loaded row.
		/// </summary>
		private void cboCountry_SelectedIndexChanged(object sender, EventArgs e)
		{
			if (!_updatingData)
			{
				SetModified(true);
				if (_bindingManager.Position >= 0)
				{
					var rowView = (DataRowView)_bindingManager.Current;
					var countryId = (int)cboCountry.SelectedValue;
					if (countryId > 0)
					{
						// Positive ids are turned into a country value by getCountryFromAsc; zero
						// or negative ids clear the column.
						rowView.Row["Country"] = getCountryFromAsc(countryId);
					}
					else
					{
						rowView.Row["Country"] = null;
					}
				}
			}
			//Set Visible form depending on country selection
			if (_bindingManager != null && _bindingManager.Position >= 0)
			{
				DataRowView rowView = (DataRowView)_bindingManager.Current;
				// An empty country or "SE" shows the opusSSN control. Any other country shows the
				// free-text txtSSN2 instead.
				if (Functions.NotDBNullString(rowView.Row["Country"]) != "" && Functions.NotDBNullString(rowView.Row["Country"]) != "SE")
				{
					lblSSN2.Visible = true;
					txtSSN2.Visible = true;
					lblMainActoralNo.Visible = false;
					opusSSN.Visible = false;
				}
				else  //Handle SWE
				{
					lblSSN2.Visible = false;
					txtSSN2.Visible = false;
					lblMainActoralNo.Visible = true;
					opusSSN.Visible = true;
				}
			}
		}
		#endregion

		#region NO/SWE txtSSN2
		private void txtSSN2_TextChanged(object sender, EventArgs e)
		{
			if (!_updatingData)
			{
				SetModified(true);
				if (_bindingManager.Position >= 0)
				{
					var rowView = (DataRowView)_bindingManager.Current;
					// An empty text box clears OrgNo rather than storing an empty string.
					if (txtSSN2.TextLength != 0)
					{
						rowView.Row["OrgNo"] = txtSSN2.Text;
					}
					else
					{
						rowView.Row["OrgNo"] = null;
					}
				}
			}
		}
		#endregion
		private void cbUseSpecializedReferencePrice_CheckedChanged(object sender, EventArgs e)
		{
			SetModified(true);
		}

		
        private void EprescriptionNorwaySaveEmployeeInfo(int employeeID)
        {
            try
            {
                if (!string.IsNullOrWhiteSpace(txtEPrescriptionUserName.Text))
                {
                    // Single quotes are doubled so the typed name is read as a literal inside the
                    // DataTable.Select filter. Only the first matching user's UserID is raised
                    // together with the employee id.
                    DataRow[] rows = OpusGlobal.Instance().MainWebService.GetPermissionUserList().Tables["User"].Select("UserName = '" + txtEPrescriptionUserName.Text.Replace("'", "''") + "'");
                    if (rows.Length > 0)
                        RaiseEprescriptionNorwayUserInfoChanged((int)rows[0]["UserID"], employeeID);
                }
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }
        /// <summary>
        /// Loads the permission users into the custom autocomplete source as "UserName (FullName)",
        /// sorted by user name. With both flags true the filter is "Active = true AND
        /// EprescriptionPrescriber = true"; with both false the empty filter selects every user.
        /// </summary>
        private void FillUserList(bool showOnlyActiveUser = true, bool showUser_Prescriber = true)
        {
            OPUS.Data.Main.UserDS ds = OpusGlobal.Instance().MainWebService.GetPermissionUserList();
            string newFilter = "";
            AutoCompleteStringCollection acsc = new AutoCompleteStringCollection();
            try
            {
                if (showOnlyActiveUser)
                {
                    newFilter = "Active = true";
                }
                if (showUser_Prescriber)
                {
                    if (showOnlyActiveUser)
                    {
                        newFilter = newFilter + " AND ";
                    }
                    newFilter = newFilter + "EprescriptionPrescriber = true";
                }

                DataTable dt = ds.Tables["User"];
                string intialSortingField = "UserName Asc";
                foreach (DataRow dr in dt.Select(newFilter, intialSortingField))
                {
                    var dataItem = dr["UserName"].ToString() + " (" + dr["FullName"].ToString() + ")";
                    acsc.Add(dataItem);
                }
                txtEPrescriptionUserName.AutoCompleteCustomSource = acsc;
                // AutoCompleteMode.None turns off the built-in suggestion dropdown. The collection
                // is used only as the data source that Populate_lstEprescriptionUserName searches.
                txtEPrescriptionUserName.AutoCompleteMode = AutoCompleteMode.None;
                txtEPrescriptionUserName.AutoCompleteSource = AutoCompleteSource.CustomSource;
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }
        private void txtEPrescriptionUserName_TextChanged(object sender, EventArgs e)
        {
            Populate_lstEprescriptionUserName();
        }
        /// <summary>
        /// Refills the list with every entry that contains the typed text, ignoring case. The list
        /// becomes visible only when at least one entry matches; with no match it keeps its
        /// previous visibility.
        /// </summary>
        private void Populate_lstEprescriptionUserName()
        {
            lstEprescriptionUserName.Items.Clear();
            foreach (string Item in txtEPrescriptionUserName.AutoCompleteCustomSource)
            {
                if (Item.IndexOf(txtEPrescriptionUserName.Text, StringComparison.CurrentCultureIgnoreCase) >= 0)
                {
                    lstEprescriptionUserName.Items.Add(Item);
                    lstEprescriptionUserName.Visible = true;
                }
            }
        }
        private void lstEprescriptionUserName_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (lstEprescriptionUserName.SelectedIndex >= 0)
            {
                string stringItem = lstEprescriptionUserName.Items[lstEprescriptionUserName.SelectedIndex].ToString();
                // Keeps the part before " (" so the text box holds only the user name. This relies
                // on the "UserName (FullName)" entries built in FillUserList.
                txtEPrescriptionUserName.Text = stringItem.Substring(0, stringItem.IndexOf("(")).Trim();
                HideResults_lstEprescriptionUserName();
            }
        }
        private void lstEprescriptionUserName_LostFocus(object sender, EventArgs e)
        {
	        _lstEprescriptionFocus = false;
            HideResults_lstEprescriptionUserName();
        }
        private void lstEprescriptionUserName_GotFocus(object sender, EventArgs e)
        {
	        _lstEprescriptionFocus = true;
        }
        /// <summary>
        /// The delayed hide lets a click on the list take focus before the text box's LostFocus
        /// hides it. The timer tick hides the list only if _lstEprescriptionFocus is still false.
        /// </summary>
        private void HideResults_lstEprescriptionUserName(bool wait = false)
        {
            if (wait)
            {
                //wait for 0.5 seconds
                _ePrescriptionTimer.Interval = 500;
                _ePrescriptionTimer.Tick += HideResults_lstEprescriptionUserName_TimerElapsed;
                _ePrescriptionTimer.Start();
            }
            else
            {
                lstEprescriptionUserName.Visible = false;
            }

        }
        private void HideResults_lstEprescriptionUserName_TimerElapsed(object sender, EventArgs e)
        {
            // Stopping first makes the tick act once per delayed hide.
            _ePrescriptionTimer.Stop();
            if (!_lstEprescriptionFocus)
            {
                HideResults_lstEprescriptionUserName();
            }
        }
        private void txtEPrescriptionUserName_GotFocus(object sender, EventArgs e)
        {
            Populate_lstEprescriptionUserName();

        }
        private void txtEPrescriptionUserName_LostFocus(object sender, EventArgs e)
        {
            HideResults_lstEprescriptionUserName(true);
        }
        private void TextBox_TextChanged(object sender, EventArgs e)
        {
            if (!_updatingData)
            {
                SetModified(true);
            }
        }
        private void chkFiIndependentPractitioner_Click(object sender, EventArgs e)
        {
            // Checking the box opens a modal dialog. The check is undone unless the dialog sets
            // didValidate.
            if (chkFiIndependentPractitioner.Checked)
            {
                frmNoDisconnectBookingTreatment frm = new frmNoDisconnectBookingTreatment();
                frm.ShowDialog();
                if (!frm.didValidate)
                {
                    chkFiIndependentPractitioner.Checked = false;
                }
            }
        }
        private void chkFiIndependentPractitioner_CheckedChanged(object sender, EventArgs e)
        {
            if (!_updatingData)
            {
                SetModified(true);
            }
        }

        /// <summary>
        /// The getter reports only the text box's visibility, while the setter shows or hides both
        /// the text box and its label.
        /// </summary>
        public bool ShowNationalRegistryControls
        {
            get { return txtNationalRegistryId.Visible; }
            set
            {
                txtNationalRegistryId.Visible = value;
                lblNationalRegistry.Visible = value;
            }
        }
    }
}
