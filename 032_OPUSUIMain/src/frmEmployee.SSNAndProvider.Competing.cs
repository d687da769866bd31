/*
 * Validates and maintains the identity-number, provider and e-prescription fields of the employee
 * form, and keeps the bound employee row and the form's modified state in step with the controls.
 * CheckSSN drives validation: it checks the date, calls Functions.ValidateSwedishSSN, falls back
 * to the local SSNValidate check-digit routine, and turns the resulting code into a warning, a
 * coordination-number flag or a generated reserve number from GetTempSSN. Most handlers write
 * control values into the current DataRowView of _bindingManager and call SetModified, but skip
 * that while _updatingData is set, so loading a record is not counted as an edit. The
 * e-prescription user name box is fed by FillUserList, filtered into a separate list box, and
 * hidden again through a short timer and focus flags.
 */
using System;
using System.Data;
using System.Resources;
using System.Threading;
using System.Windows.Forms;
using OPUS.Main;
using OPUS.Data.Main;
using OPUS.UI.General;
using OPUS.Global;
using OPUS.General;
using OPUS.BusinessLogic.Interfaces;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.Presenters;
using OPUS.UI.Main.HprLookup;

namespace OPUS.UI.Main
{
	public partial class frmEmployee : frmMainActor
	{
		/// <summary>
		/// Returns true when the entered number may be kept. A bad date stops everything before the
		/// row is touched, and internal installations skip all further checks.
		/// </summary>
		public virtual bool CheckSSN()
		{
			OpusGlobal global = OpusGlobal.Instance();
			bool returnValue = false;
			// The text is captured once so the reserve-number branch can read the sex digit from
			// the number as it was entered.
			string pSnr = opusSSN.getText();
			short v = 0;

			// ValidateDate of SSN
			if (!opusSSN.DateIsValid())
			{
				UserMessage.ShowWarning("Ogiltigt datum i personnumret!");
				return false;
			}

			// ValidateDate off Internal local Employee
			if (global.App.Internal) { return true; }

			((DataRowView)_bindingManager.Current)["HasSamordNumber"] = false;
			((DataRowView)_bindingManager.Current).EndEdit();

			// A code of 9 from the shared validator is acted on directly. Any other code is
			// replaced by the result of the local SSNValidate.
			v = Functions.ValidateSwedishSSN(opusSSN.getText());
			if (v != 9)
			{
				v = SSNValidate(opusSSN.getText());
			}

			// Codes not listed below, including 0 and 1-style success codes that SSNValidate
			// returns on a correct check digit, fall through to default and are accepted.
			switch (v)
			{
				case 1:
					// Invalid SSN
				case 5:
					if (UserMessage.ShowWarningQuestionCancel("Personnummer ej korrekt. Är detta ett reservnummer?") == DialogResult.Yes)
					{
						returnValue = false;
						// Index 11 is the sex digit of a 13-character number; shorter text uses the
						// second-to-last character. The result stays false even after a reserve
						// number is assigned.
						opusSSN.setSSNNo(GetTempSSN(pSnr.Substring(pSnr.Length >= 12 ? 11 : pSnr.Length - 2, 1)));
					}
					break;
				case 3:
					// Invalid date
					returnValue = false;
					UserMessage.ShowWarning("Ogiltigt datum i personnummer.");
					break;
				case 4:
					// Invalid last token
					returnValue = false;
					UserMessage.ShowWarning("Ogiltigt personnummer. Checksiffra stämmer ej.");
					break;
				case 7:
					// Invalid RserveNr
					returnValue = false;
					UserMessage.ShowWarning("Felaktigt reservnr.");
					break;
				case 9:
					// The flag was reset to false before validation, so HasSamordNumber ends up
					// true only when the user confirms here.
					if (UserMessage.ShowWarningQuestion("Personnummer ej korrekt. Är detta ett samordningsnummer?") == DialogResult.Yes)
					{
						// Samordningsnumber as OK
						((DataRowView)_bindingManager.Current)["HasSamordNumber"] = true;
						((DataRowView)_bindingManager.Current).EndEdit();
						returnValue = true;
						opusSSN.SSNSetData();
					}
					else
					{
						// Samordningsnumber NOT OK
						((DataRowView)_bindingManager.Current)["HasSamordNumber"] = false;
						((DataRowView)_bindingManager.Current).EndEdit();
						returnValue = false;
					}
					break;
				default:
					returnValue = true;
					break;
			}

			return returnValue;
		}

		/// <summary>
		/// Reads the digit at index 11, which is the third serial digit of a 13-character number
		/// such as 19121212-1212. Odd digits select index 1 and even digits select index 2. Shorter
		/// text leaves the combo unchanged.
		/// </summary>
		private void SetSex()
		{
			string pSSN = opusSSN.getText();
			if (pSSN.Length >= 12)
			{
				switch (Convert.ToInt32(pSSN.Substring(11, 1)))
				{
					case 1:
					case 3:
					case 5:
					case 7:
					case 9:
						cboSex.SelectedIndex = 1;// SEX_MALE;
						break;
					default:
						cboSex.SelectedIndex = 2;// SEX_FEMALE;
						break;
				}
			}
		}

		/// <summary>
		/// Functions.CalculateAge signals an unusable date with -1, which is shown as "--". Any
		/// exception goes to HandleError instead of reaching the caller.
		/// </summary>
		public void CalculateAge(DateTime birthDate)
		{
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
				HandleError(ex);
			}
		}

		/// <summary>
		/// Builds a 10-digit string from the 13-character form (century and separator dropped) or
		/// the 11-character form (separator dropped), then applies a Luhn-style check. It returns 0
		/// for a valid 13-character number and 1 for any other valid length, and small codes for
		/// each failure. Any exception during parsing returns 8.
		/// </summary>
		private short SSNValidate(string pPnr)
		{
			short pIslagg;
			short pContr = 0;
			try
			{
				short count;
				string number;
				if (pPnr.Length == 13)
				{
					// For "19121212-1212" this gives "121212" + "1212", which is the same string
					// the 11-character form "121212-1212" produces.
					number = pPnr.Substring(2, 6) + pPnr.Substring(9, 4);
					pIslagg = 0;
				}
				else if (pPnr.Length == 11)
				{
					number = pPnr.Substring(0, 6) + pPnr.Substring(7, 4);
					pIslagg = 1;
				}
				else
				{
					number = pPnr;
					pIslagg = 1;
				}

				// check på storlek
				if (pPnr.Length < 8)
				{
					return 8;
				}

				if (number.Length != 10)
				{
					return 6;
				}

				// Only the 13-character form is checked for a '-' or '+' separator at index 8. A
				// wrong separator returns 4.
				if (pPnr.Length == 13 && pPnr.Substring(8, 1) != "-" & pPnr.Substring(8, 1) != "+")
				{
					return 4;
				}

				count = 1;
				int idx = 0;
				// Sums the first nine digits, doubling the ones in odd positions and subtracting 9
				// from any product above 9. For "1212121212" the nine terms are 2,2,2,2,2,2,2,2,2,
				// which sum to 18. A non-digit ends the loop early.
				while (System.Text.RegularExpressions.Regex.IsMatch(number.Substring(idx, 1), "[0-9]") && count < 10)
				{
					short juport;
					juport = 0;
					if (count % 2 != 0)
					{
						juport = (short)(Convert.ToInt16(number.Substring(idx, 1)) * 2);
					}
					else
					{
						juport = Convert.ToInt16(number.Substring(idx, 1));
					}
					if (juport > 9)
					{
						juport = (short)(juport - 9);
					}
					pContr += juport;
					count++;
					idx++;
				}


				// check check sum
				if (count < 9)
				{
					// check för samordningsnummer
					if (Convert.ToInt32(number.Substring(8, 1)) >= 0 & Convert.ToInt32(number.Substring(8, 1)) <= 10)
					{
						return 2;
					}
					return 7; // felaktigt reservnr.
				}

				// The tenth digit must bring the total to a multiple of 10. In the example, 18 + 2
				// = 20 passes, so pIslagg is returned.
				if ((pContr + Convert.ToInt16(number.Substring(idx, 1))) % 10 != 0)
				{
					return 5;
				}

				return pIslagg;
			}
			catch
			{
				return 8;
			}
		}

		/// <summary>
		/// Produces the next four-character reserve code from a counter kept in setting group 300,
		/// item 1, and saves it back. Positions 0, 1 and 3 count like an odometer from A to Z, and
		/// position 2 always holds the sex digit passed in.
		/// </summary>
		private string GetTempSSN(string iSex)
		{
			OpusSetting setting = new OpusSetting(false);
			GroupSetting settingGrp = setting.GetSettingGroup(300);
			string tempPnr = settingGrp[1].ValueToString();
			// On first use the counter starts at "AA" + sex + "A" and that value is returned as it
			// is.
			if (tempPnr == "")
			{
				tempPnr = "AA" + iSex + "A";
				settingGrp[1].Value = tempPnr.ToString();
				setting.SaveSettingGroup(settingGrp);
			}
			else
			{
				// Walks from the last position leftwards. The first character that is not Z is
				// raised by one character code and everything to its right has already wrapped to
				// A. For "AA1Z" with sex "2", position 3 wraps to A and position 1 becomes B,
				// giving "AB2A".
				for (int i = 3; i >= 0; i += -1)
				{
					if (i != 2) // Don't check for Sex here
					{
						if (tempPnr.Substring(i, 1) != "Z")
						{
							if (i == 0)
							{
								tempPnr = Functions.Chr(Functions.Asc(char.Parse(tempPnr.Substring(i, 1))) + 1).ToString() + tempPnr.Substring(1, 3);
							}
							else if (i != 3)
							{
								tempPnr = tempPnr.Substring(0, i) + Functions.Chr(Functions.Asc(char.Parse(tempPnr.Substring(i, 1))) + 1).ToString() + tempPnr.Substring(i + 1, 3 - i);
							}
							else
							{
								tempPnr = tempPnr.Substring(0, i) + Functions.Chr(Functions.Asc(char.Parse(tempPnr.Substring(i, 1))) + 1).ToString();
							}
							// The sex digit is re-inserted after every increment, so the stored
							// counter follows the sex of the most recent request.
							tempPnr = tempPnr.Substring(0, 2) + iSex + tempPnr.Substring(3, 1);
							settingGrp[1].Value = tempPnr;
							setting.SaveSettingGroup(settingGrp);
							return tempPnr;
						}
						else
						{
							if (i == 0)
							{
								tempPnr = "A" + tempPnr.Substring(1, 3);
							}
							else if (i != 3)
							{
								tempPnr = tempPnr.Substring(0, i) + "A" + tempPnr.Substring(i + 1, 3 - i);
							}
							else
							{
								tempPnr = tempPnr.Substring(0, i) + "A";
							}
						}
					}
				}
			}

			// Reached only when positions 0, 1 and 3 were all Z and wrapped to A. That value is
			// returned unsaved and keeps its previous sex character.
			return tempPnr;
		}

		/// <summary>
		/// Shared change handler: any bound edit marks the form dirty unless data is being loaded
		/// programmatically.
		/// </summary>
		public void guiElement_DataChanged(object sender, System.EventArgs e)
		{
			if (!_updatingData)
			{
				SetModified(true);
			}
		}

		private void ShowNavigationButtons(bool visible)
		{
			cmdNext.Visible = visible;
			cmdPrevious.Visible = visible;
			cmdFirst.Visible = visible;
			cmdLast.Visible = visible;
		}

		private void cmdClose_Click(object sender, System.EventArgs e)
		{
			Close();
		}

		private void cmdSave_Click(object sender, System.EventArgs e)
		{
			Save();
		}

		private void cmdUndo_Click(object sender, System.EventArgs e)
		{
			Undo();
		}

		private void cmdPrint_Click(object sender, System.EventArgs e)
		{
		}

		private void cmdFirst_Click(object sender, System.EventArgs e)
		{
			_bindingManager.Position = 0;
		}

		private void cmdPrevious_Click(object sender, System.EventArgs e)
		{
			_bindingManager.Position = _bindingManager.Position - 1;
		}

		private void cmdNext_Click(object sender, System.EventArgs e)
		{
			_bindingManager.Position = _bindingManager.Position + 1;
		}

		private void cmdLast_Click(object sender, System.EventArgs e)
		{
			_bindingManager.Position = _bindingManager.Count;
		}

		/// <summary>
		/// Keeps the Specialist column as a combined speciality value built by
		/// MainFunctions.SetFiSpeciality. Only senders whose exact type is OpusCheckBox are
		/// handled, and the checkbox name selects the speciality.
		/// </summary>
		private void Speciality_Click(object sender, System.EventArgs e)
		{
			if (_bindingManager.Position >= 0)
			{
				if (sender.GetType() == typeof(OpusCheckBox))
				{
					OpusCheckBox chkBox = (OpusCheckBox)sender;
					DataRowView currentRow = (DataRowView)_bindingManager.Current;
					int specValue = 0;
					// A null column is treated as 0, meaning no speciality.
					if (currentRow.Row["Specialist"] != DBNull.Value)
					{
						specValue = (int)currentRow.Row["Specialist"];
					}

					switch (chkBox.Name.ToString())
					{
						case "chkOralSurgery":
							currentRow.Row["Specialist"] = MainFunctions.SetFiSpeciality(
								specValue, eFiSpeciality.OralSurgery, chkBox.Checked);
							break;
						case "chkOrthodontics":
							currentRow.Row["Specialist"] = MainFunctions.SetFiSpeciality(
								specValue, eFiSpeciality.Orthodontics, chkBox.Checked);
							break;
						case "chkClinicalDentalTreatment":
							currentRow.Row["Specialist"] = MainFunctions.SetFiSpeciality(
								specValue, eFiSpeciality.ClinicalDentalTreatment, chkBox.Checked);
							break;
						case "chkProstheticsStomatognathicPhysiology":
							currentRow.Row["Specialist"] = MainFunctions.SetFiSpeciality(
								specValue, eFiSpeciality.ProstheticsStomatognathicPhysiology, chkBox.Checked);
							break;
						case "chkCariologyEndodontology":
							currentRow.Row["Specialist"] = MainFunctions.SetFiSpeciality(
								specValue, eFiSpeciality.CariologyEndodontology, chkBox.Checked);
							break;
						case "chkPediatricDentistry":
							currentRow.Row["Specialist"] = MainFunctions.SetFiSpeciality(
								specValue, eFiSpeciality.PediatricDentistry, chkBox.Checked);
							break;
						case "chkParodontology":
							currentRow.Row["Specialist"] = MainFunctions.SetFiSpeciality(
								specValue, eFiSpeciality.Parodontology, chkBox.Checked);
							break;
					}

					// A combined value of 0 is stored as DBNull, so a row with every speciality
					// cleared looks the same as one that never had any.
					if (currentRow.Row["Specialist"] != DBNull.Value)
					{
						if ((int)currentRow.Row["Specialist"] == 0)
						{
							currentRow.Row["Specialist"] = DBNull.Value;
						}
					}
					SetModified(true);
				}
			}
		}

		/// <summary>
		/// Copies the checkbox state into ServicePermission only when a record is current, i.e.
		/// Position is not -1.
		/// </summary>
		private void chkServiceproducer_Click(object sender, EventArgs e)
		{
			try
			{
				if (_bindingManager.Position != -1)
				{
					DataRowView currentRow = (DataRowView)_bindingManager.Current;

					if (chkServiceproducer.Checked)
					{
						currentRow.Row["ServicePermission"] = true;
					}
					else
					{
						currentRow.Row["ServicePermission"] = false;
					}

					this.SetModified(true);
				}
			}
			catch (Exception ex)
			{
				HandleError(ex);
			}
		}

		private void btnFetchHpr_Click(object sender, EventArgs e)
		{
			// Lock in any pending control edits into the CurrencyManager
			// before we synchronize the data.
			this._bindingManager.EndCurrentEdit();

			// Get the row we are about to change.
			DataRow dataRow = ((DataRowView)this._bindingManager.Current).Row;

			// Get the ActorID of the row duing edit to identify the audit
			// log record, if any.
			//
			// At this point in the workflow, for a new ActorMain record, 
			// this will be NULL. Eventually, when the record is saved, 
			// the BusinessLogic for saving the ActorMain will inject
			// the actual new ActorID value into the related HPR audit 
			// log record.
			int? actorID = (int?)(dataRow["ActorID"] != DBNull.Value
				? (int)dataRow["ActorID"]
				: (int?)null);

			var hprClient = new HprController();

			var hprAudit = new HprLookupAuditLog(actorID);

			if (HprController.IsLegacyDialogActive())
			{
				using (var dialog = new frmHprLookup(hprClient, hprAudit))
				{
					if (dialog.ShowDialog(this) == DialogResult.OK)
					{
						dialog.Presenter.Confirm(dataRow);
						this.SetModified(true);
					}
				}
			}
			else
			{
				var prompt = new HprCardSyncMessageBoxPrompt(this);

				var presenter = new HprCardSyncPresenter(hprClient, prompt, hprAudit);

				var ssn = CleanSSN(opusSSN.getText());

				// An empty cleaned number gives no birth date. A parsed date of DateTime.MinValue
				// is also passed to Sync as null.
				DateTime birthDate = string.IsNullOrEmpty(ssn)
					? DateTime.MinValue
					: opusSSN.GetBirthDate();

				DateTime? birthDay = birthDate != DateTime.MinValue
					? birthDate
					: (DateTime?)null;

				// Synchronize data from the HPR based on the actor being 
				// edited, and assuming the requirements for role-based
				// access to the reference database.
				if (presenter.Sync(dataRow, ssn, birthDay))
				{
					// If the data record is changed, mark the form as modified.
					this.SetModified(true);
				}
			}
        }

		private void txtProviderID_TextChanged(object sender, System.EventArgs e)
		{
			if (!_updatingData)
			{
				SetModified(true);
			}
		}

		/// <summary>
		/// While data is loading, the row is not written and the form is not marked modified, but
		/// the field visibility below is still updated for the loaded country.
		/// </summary>
		private void cboCountry_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			if (!_updatingData)
			{
				SetModified(true);
				if (_bindingManager.Position >= 0)
				{
					DataRowView currentRow = (DataRowView)_bindingManager.Current;
					// A selected value of 0 or less means no country and clears the column.
					// Positive values are converted by getCountryFromAsc.
					int ctry = (int)cboCountry.SelectedValue;
					if (ctry > 0)
					{
						currentRow.Row["Country"] = getCountryFromAsc(ctry);
					}
					else
					{
						currentRow.Row["Country"] = null;
					}
				}
			}

			// hide/show fields dependant of selected country
			if (_bindingManager != null)
			{
				if (_bindingManager.Position >= 0)
				{
					DataRowView rowView = (DataRowView)_bindingManager.Current;
					// An empty country or "SE" shows the identity-number control. Any other
					// country shows the free-text txtSSN2 field instead.
					if (OPUS.General.Functions.NotDBNullString(rowView.Row["Country"]) != "" &&
						OPUS.General.Functions.NotDBNullString(rowView.Row["Country"]) != "SE")
					{
						lblSSN2.Visible = true;
						txtSSN2.Visible = true;

						lblMainActoralNo.Visible = false;
						opusSSN.Visible = false;
					}
					else
					{
						lblSSN2.Visible = false;
						txtSSN2.Visible = false;

						lblMainActoralNo.Visible = true;
						opusSSN.Visible = true;
					}
				}
			}
		}

		/// <summary>
		/// Free text typed in txtSSN2 is stored in OrgNo, and an empty box clears the column.
		/// </summary>
		private void txtSSN2_TextChanged(object sender, System.EventArgs e)
		{
			if (!_updatingData)
			{
				SetModified(true);
				if (_bindingManager.Position >= 0)
				{
					DataRowView currentRow = (DataRowView)_bindingManager.Current;
					if (txtSSN2.TextLength != 0)
					{
						currentRow.Row["OrgNo"] = txtSSN2.Text;
					}
					else
					{
						currentRow.Row["OrgNo"] = null;
					}
				}
			}
		}
		/// <summary>
		/// Marks the form as modified even while _updatingData is set.
		/// </summary>
		private void cbUseSpecializedReferencePrice_CheckedChanged(object sender, EventArgs e)
		{
			SetModified(true);
		}

		/// <summary>
		/// Finds the user whose UserName exactly equals the text box, with single quotes doubled
		/// for the DataTable.Select filter. Only the first match raises the change event for this
		/// employee.
		/// </summary>
		private void EprescriptionNorwaySaveEmployeeInfo(int employeeID)
		{
			try
			{
				if (!string.IsNullOrWhiteSpace(txtEPrescriptionUserName.Text))
				{
					DataRow[] userRow = OpusGlobal.Instance().MainWebService.GetPermissionUserList().Tables["User"].Select("UserName = '" + txtEPrescriptionUserName.Text.Replace("'", "''") + "'");
					if (userRow.Length > 0)
					{
						RaiseEprescriptionNorwayUserInfoChanged((int)userRow[0]["UserID"], employeeID);
					}
				}
			}
			catch (Exception ex)
			{
				HandleError(ex);
			}
		}

		/// <summary>
		/// Fills the auto-complete source with entries of the form "UserName (FullName)", sorted by
		/// user name. With both flags the filter is "Active = true AND EprescriptionPrescriber =
		/// true", and with neither it is empty, so every user is included.
		/// </summary>
		private void FillUserList(bool showOnlyActiveUser = true, bool showUser_Prescriber = true)
		{
			UserDS userDS = OpusGlobal.Instance().MainWebService.GetPermissionUserList();
			string filter = "";
			AutoCompleteStringCollection autoCompleteStringCollection = new AutoCompleteStringCollection();
			try
			{
				if (showOnlyActiveUser)
				{
					filter = "Active = true";
				}
				if (showUser_Prescriber)
				{
					if (showOnlyActiveUser)
					{
						filter += " AND ";
					}
					filter += "EprescriptionPrescriber = true";
				}

				DataTable userTable = userDS.Tables["User"];
				string sort = "UserName Asc";
				foreach (DataRow row in userTable.Select(filter, sort))
				{
					string acList = row["UserName"].ToString() + " (" + row["FullName"].ToString() + ")";
					autoCompleteStringCollection.Add(acList);
				}

				txtEPrescriptionUserName.AutoCompleteCustomSource = autoCompleteStringCollection;
				// AutoCompleteMode.None keeps the built-in dropdown off. The collection serves
				// only as the source that Populate_lstEprescriptionUserName filters.
				txtEPrescriptionUserName.AutoCompleteMode = AutoCompleteMode.None;
				txtEPrescriptionUserName.AutoCompleteSource = AutoCompleteSource.CustomSource;
			}
			catch (Exception ex)
			{
				HandleError(ex);
			}
		}

		private void txtEPrescriptionUserName_TextChanged(object sender, EventArgs e)
		{
		}

		private void Populate_lstEprescriptionUserName()
		{
			lstEprescriptionUserName.Items.Clear();
			// Matches anywhere in the entry, ignoring case, so empty text matches every entry. The
			// list is made visible only when at least one entry matches.
			foreach (string autoCompleteItem in txtEPrescriptionUserName.AutoCompleteCustomSource)
			{
				if (autoCompleteItem.IndexOf(txtEPrescriptionUserName.Text, StringComparison.CurrentCultureIgnoreCase) >= 0)
				{
					lstEprescriptionUserName.Items.Add(autoCompleteItem);
					lstEprescriptionUserName.Visible = true;
				}
			}
		}

		private void lstEprescriptionUserName_SelectedIndexChanged(object sender, EventArgs e)
		{
			if (lstEprescriptionUserName.SelectedIndex >= 0)
			{
				string val = lstEprescriptionUserName.Items[lstEprescriptionUserName.SelectedIndex].ToString();
				// Keeps the text before "(" and trims it, so "abc (Full Name)" becomes "abc". That
				// is the form the exact-match lookup in EprescriptionNorwaySaveEmployeeInfo
				// expects.
				txtEPrescriptionUserName.Text = val.Substring(0, val.IndexOf("(")).Trim();
				HideResults_lstEprescriptionUserName(false);
			}
		}

		/// <summary>
		/// The focus flag is cleared before hiding, so a pending timer tick will also find the list
		/// unfocused.
		/// </summary>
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
		/// With wait set, hiding is deferred 500 ms through _ePrescriptionTimer so a click can move
		/// focus into the list first. Otherwise the list is hidden at once.
		/// </summary>
		private void HideResults_lstEprescriptionUserName(Boolean wait = false)
		{
			if (wait == true)
			{
				_ePrescriptionTimer.Interval = 500;
				_ePrescriptionTimer.Tick += HideResults_lstEprescriptionUserName_TimerElapsed;
				_ePrescriptionTimer.Start();
			}
			else
			{
				lstEprescriptionUserName.Visible = false;
			}
		}

		/// <summary>
		/// The timer is stopped on its first tick. The list is hidden only if it has not gained
		/// focus during the delay.
		/// </summary>
		private void HideResults_lstEprescriptionUserName_TimerElapsed(object sender, System.EventArgs e)
		{
			_ePrescriptionTimer.Stop();
			if (_lstEprescriptionFocus == false)
			{
				HideResults_lstEprescriptionUserName();
			}
		}

		private void txtEPrescriptionUserName_GotFocus(object sender, EventArgs e)
		{
		}

		private void txtEPrescriptionUserName_LostFocus(object sender, EventArgs e)
		{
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
		}

		private void chkFiIndependentPractitioner_CheckedChanged(object sender, EventArgs e)
		{
			if (!_updatingData)
			{
				SetModified(true);
			}
		}

		/// <summary>
		/// The getter reports only the text box's visibility. The setter shows or hides the text
		/// box and its label together.
		/// </summary>
		public bool ShowNationalRegistryControls
		{
			get { return this.txtNationalRegistryId.Visible; }
			set
			{
				this.txtNationalRegistryId.Visible = value;
				this.lblNationalRegistry.Visible = value;
			}
		}
	}
}
