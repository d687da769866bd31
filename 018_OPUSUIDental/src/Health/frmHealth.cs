/*
 * Health questionnaire form logic: handles the health-cave question flow, button permissions, and
 * the rows of the "UseOfMedicament" table in _dsHealth for the selected health record. It also
 * prints an empty form, sets captions for the active language and application type, and links each
 * question checkbox and label to a list entry. Medicament rows are matched on both Health_ID and
 * the form's _selectedHealthID, so several health records can share the table.
 * GenerateNewMedication drives the add and remove helpers from the medicine dialog, then rebuilds
 * the grid from the table. initHealthPropList must run before anything reads the four prop lists
 * or relies on control Tags.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Windows.Forms;

using DataDynamics.ActiveReports;

using OPUS.BusinessLogic.Const;
using OPUS.BusinessLogic.Controllers;
using OPUS.Data;
using OPUS.Data.Main;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.General;


namespace OPUS.UI.Dental.Health
{
	public partial class frmHealth : frmBase
	{
		#region EventHandlers

		/// <summary>
		/// Picks one of two paths from General.UseFM. In FM mode, the modal question dialog opens
		/// only when the active user is an FM user and the Norwegian e-prescription service is
		/// running. Otherwise, the user is asked the SFM allergy warning question only when
		/// _sfmAvailable is set, and SFM opens on Yes. When none of these conditions hold, nothing
		/// is shown and no checkbox is touched.
		/// </summary>
		private void OpenHealthCaveQuestion()
		{
			OpusGlobal global = OpusGlobal.Instance();

			if (OPUS.BusinessLogic.Const.General.UseFM)
			{
				if (global.ActiveUser.IsFMUser && global.IsEprescriptionNorwayServiceRunning())
				{
					var healthCaveQuis = new frmHealthCaveQuestion();

					healthCaveQuis.ShowDialog();
					// Runs only after ShowDialog returns, so the checkbox states re-applied here
					// are the ones present once the modal dialog has closed.
					SetSFMAllergyAndDesease();
				}
			}
			else
			{
				if (_sfmAvailable)
				{
					if (UserMessage.ShowWarningQuestion(Dental.Properties.Resources.frmHealth_ePrescriptionNo_SFMAllergyWarning)
						== DialogResult.Yes)
					{
						// Called with two nulls, in the same way as an event handler invoked
						// without a sender or arguments.
						global.OpenSFM(null, null);
						SetSFMAllergyAndDesease();
					}
				}
			}
		}

		/// <summary>
		/// After user misses health cave question, we cannot show SFM when closing the question dialog.
		/// This happens because question dialog is modal dialog.
		/// This method is called to set Allergy checkboxes to Checked state. 
		/// </summary>
		private void SetSFMAllergyAndDesease()
		{
			// Only checked boxes are passed on, and unchecked ones are left as they are. In
			// initHealthPropList, checkBox34, 35 and 40 are allergy entries (Tags 1, 2 and 7),
			// while checkBox1 and 2 are general entries (Tags 0 and 1).
			if(checkBox34.Checked)
				SetAllergyCheckBox(checkBox34);

			if (checkBox35.Checked)
				SetAllergyCheckBox(checkBox35);

			if (checkBox40.Checked)
				SetAllergyCheckBox(checkBox40);

			if (checkBox1.Checked)
				SetGeneralCheckBox(checkBox1);

			if (checkBox2.Checked)
				SetGeneralCheckBox(checkBox2);
		}

		#endregion

		#region Methods

		/// <summary>
		/// The Save button's state is set first and ApplyPermissions is called afterwards, so the
		/// new state is applied together with the Update permission registered in SetPermissions.
		/// </summary>
		public void SetModified(bool modified)
		{
			permissionProvider.SetState(buttonPanel.Save_Button, modified);
			permissionProvider.ApplyPermissions();
		}

		/// <summary>
		/// Each of the five panel buttons gets an entity, a required permission and an initial
		/// state of true. New, Save and Delete use Entity.Health, while Print and ToolBox use the
		/// UI entities. SetModified later changes only the Save state.
		/// </summary>
		private void SetPermissions()
		{
			permissionProvider.SetEntity(buttonPanel.New_Button, Entity.Health);
			permissionProvider.SetPermission(buttonPanel.New_Button, Permission.Create);
			permissionProvider.SetState(buttonPanel.New_Button, true);

			permissionProvider.SetEntity(buttonPanel.Save_Button, Entity.Health);
			permissionProvider.SetPermission(buttonPanel.Save_Button, Permission.Update);
			permissionProvider.SetState(buttonPanel.Save_Button, true);

			permissionProvider.SetEntity(buttonPanel.Delete_Button, Entity.Health);
			permissionProvider.SetPermission(buttonPanel.Delete_Button, Permission.Delete);
			permissionProvider.SetState(buttonPanel.Delete_Button, true);

			permissionProvider.SetEntity(buttonPanel.Print_Button, Entity.UI_Health);
			permissionProvider.SetPermission(buttonPanel.Print_Button, Permission.Print);
			permissionProvider.SetState(buttonPanel.Print_Button, true);

			permissionProvider.SetEntity(buttonPanel.ToolBox_Button, Entity.UI_Toolbox);
			permissionProvider.SetPermission(buttonPanel.ToolBox_Button, Permission.Use);
			permissionProvider.SetState(buttonPanel.ToolBox_Button, true);
		}



		/// <summary>
		/// Adds a medicament to the Health
		/// </summary>
		/// <param name="medicamentID">Medicament_ID</param>
		/// <param name="medicamentName">Name of the Medicament</param>
		private void AddMedicamentToHealth(int medicamentID, string medicamentName)
		{
			try
			{
				// Linear scan for an existing, non-deleted row with the same health and medicament
				// IDs. For example, if health 5 already lists medicament 12, asking to add 12
				// again leaves the table unchanged.
				bool medicamentInHealth = false;

				DataTable useOfMedicamentTable = _dsHealth.Tables["UseOfMedicament"];

				foreach(DataRow medicament in useOfMedicamentTable.Rows)
				{
					// The RowState test must come first, because reading a field of a Deleted row
					// throws. Deleted rows are skipped, so re-adding a medicament whose row is
					// pending deletion appends a fresh row next to it. A DBNull in either ID
					// column fails the int cast, and HandleError handles it.
					if(medicament.RowState != DataRowState.Deleted &&
					   (int)medicament["Health_ID"] == _selectedHealthID && (int)medicament["Medicament_ID"] == medicamentID)
					{
						medicamentInHealth = true;
						break;
					}
				}

				// If the Medicament don't exist in the Health we add it
				if(!medicamentInHealth)
				{
					// The new row receives only the two IDs and the name; every other column keeps
					// the table's default until the user edits it, for example Notes in the grid.
					DataRow drUseOfMedicament = useOfMedicamentTable.NewRow();

					drUseOfMedicament["Health_ID"] = _selectedHealthID;
					drUseOfMedicament["Medicament_ID"] = medicamentID;
					drUseOfMedicament["MedicamentName"] = medicamentName;

					useOfMedicamentTable.Rows.Add(drUseOfMedicament);
				}
			}
			catch(Exception e)
			{
				HandleError(e);
			}
		}

		/// <summary>
		/// Removes a Medicament from the Health
		/// </summary>
		/// <param name="medicamentID">Medicament_ID</param>
		private void RemoveMedicamentFromHealth(int medicamentID)
		{
			try
			{
				// Only the first matching row is deleted. The break also matters for safety:
				// deleting a row that was added in this session removes it from the Rows
				// collection, and continuing the foreach afterwards would throw. Detached rows are
				// skipped as well as Deleted ones.
				foreach(DataRow medicament in _dsHealth.Tables["UseOfMedicament"].Rows)
				{
					if(medicament.RowState != DataRowState.Deleted && medicament.RowState != DataRowState.Detached &&
					   (int)medicament["Health_ID"] == _selectedHealthID && (int)medicament["Medicament_ID"] == medicamentID)
					{
						medicament.Delete();
						break;
					}
				}
			}
			catch(Exception e)
			{
				HandleError(e);
			}
		}

		/// <summary>
		/// Removes a Medication from the Health
		/// </summary>
		/// <param name="id">Medicament_ID</param>
		/// <returns>Returns succses</returns>
		private bool RemoveMedication(int id)
		{
			// Same match rule as RemoveMedicamentFromHealth, but with an indexed loop that returns
			// straight after the delete. The result is true whether or not a matching row was
			// found; false comes only from an exception, which is not passed to HandleError.
			try
			{
				DataTable useOfMedicamentTable = _dsHealth.Tables["UseOfMedicament"];

				for(int i = 0; i < useOfMedicamentTable.Rows.Count; i++)
				{
					DataRow row = useOfMedicamentTable.Rows[i];
					// Sjekker her at Health og Medicament_ID er lik det vi vil slette fra Table i databasen
					if(row.RowState != DataRowState.Deleted && (int)row["Health_ID"] == _selectedHealthID &&
					   (int)row["Medicament_ID"] == id)
					{
						row.Delete();
						return true;
					}
				}
			}
			catch(Exception)
			{
				return false;
			}
			return true;
		}

		/// <summary>
		/// Lower-case alias that forwards unchanged to PrintEmptyHealth.
		/// </summary>
		public void printEmptyHealth(bool patientData)
		{
			PrintEmptyHealth(patientData);
		}



		/// <summary>
		/// Both branches build the report from the same _dsHealth, the same false flag, the current
		/// time and a Patient made from the active customer's actor row. Only the third argument
		/// differs: -1 when patientData is true, 0 when it is false.
		/// </summary>
		public void PrintEmptyHealth(bool patientData)
		{
			try
			{
				rptHealth rptObject = null;

                    var patient = new Patient(OpusGlobal.Instance().ActiveCustomer.drActor);
                
				if(patientData)
				{
					rptObject = new rptHealth(ref _dsHealth, false, -1, DateTime.Now, patient);
				}
				else
				{
					rptObject = new rptHealth(ref _dsHealth, false, 0, DateTime.Now, patient);
				}

				PrintUI.PrintReport(rptObject, PrintType.UI_Health);
			}
			catch(Exception e)
			{
				HandleError(e);
			}
		}

		/// <summary>
		/// University installations get their own form title, chkGenCave text, show-deleted text
		/// and toolbox tooltip; every other caption is shared. The title is built from a resource
		/// format plus the active customer's displayed name. Any exception stops the remaining
		/// assignments and is swallowed, so later captions keep the text they already had.
		/// </summary>
		public override void Translate()
		{
			try
			{
				OpusGlobal globals = OpusGlobal.Instance();

				if(globals.App.MinorType == OPUS.Main.MinorApplicationType.University)
				{
					Text = string.Format(Dental.Properties.Resources.frmHealth_Text_University, globals.ActiveCustomer.DisplayedName);
					chkGenCave.Text = Dental.Properties.Resources.frmHealth_chkGenCave_Text_University;
					chkShowDeleted.Text = Dental.Properties.Resources.frmHealth_ChkShowDeleted_Text_University;
					buttonPanel.ToolTip.SetToolTip(buttonPanel.ToolBox_Button, Dental.Properties.Resources.ToolBox_Text_University);
				}
				else
				{
					Text = String.Format(Dental.Properties.Resources.frmHealth_Text, globals.ActiveCustomer.DisplayedName);
					chkGenCave.Text = Dental.Properties.Resources.frmHealth_chkGenCave_Text;
					chkShowDeleted.Text = Dental.Properties.Resources.frmHealth_ChkShowDeleted_Text;
					buttonPanel.ToolTip.SetToolTip(buttonPanel.ToolBox_Button, Dental.Properties.Resources.ToolBox_Text);
				}
				grpGeneral.Text = Dental.Properties.Resources.frmHealth_grpGeneral_Text;
				grpAllergy.Text = Dental.Properties.Resources.frmHealth_grpAllergy_Text;
				grpMouthTeeth.Text = Dental.Properties.Resources.frmHealth_grpMouthTeeth_Text;
				grpDiv.Text = Dental.Properties.Resources.frmHealth_grpDiv_Text;
				grpMedicament.Text = Dental.Properties.Resources.frmHealth_grpMedicament_Text;
				grpVurdering.Text = Dental.Properties.Resources.frmHealth_grpVurdering_Text;
				chkBad.Text = Dental.Properties.Resources.frmHealth_chkB_Text;
				chkMedium.Text = Dental.Properties.Resources.frmHealth_chkMedium_Text;
				chkGood.Text = Dental.Properties.Resources.frmHealth_chkGood_Text;
				grpBirth.Text = Dental.Properties.Resources.frmHealth_grpBirth_Text;
				_grpSisteTannbehandling.Text = Dental.Properties.Resources.frmHealth_grpSisteTannbehandling_Text;
				grpVisitCause.Text = Dental.Properties.Resources.frmHealth_grpVisitCause_Text;
				grpRegDate.Text = Dental.Properties.Resources.frmHealth_grpRegDate_Text;
				groupBox1.Text = Dental.Properties.Resources.frmHealth_groupBox1_Text;
				chkMedicalTreatmentLastTwoYears.Text = Dental.Properties.Resources.frmHealth_chkMedicalTreatmentLastTwoYears_Text;
				grpSpecialRemarks.Text = Dental.Properties.Resources.frmHealth_grpSpecialRemarks_Text;
				grpOtherRemarks.Text = Dental.Properties.Resources.frmHealth_grpOtherRemarks_Text;
				grpUpdatedBy.Text = Dental.Properties.Resources.frmHealth_grpUpdatedBy_Text;
				lblUseOfMedicament.Text = Dental.Properties.Resources.frmHealth_lblUseOfMedicament_Text;
				chkNoRemarks.Text = Dental.Properties.Resources.frmHealth_chkNoRemarks;

				// A grid without these column names makes the indexer return null, and the
				// exception that follows is absorbed by the empty catch.
				gridMedicaments.Columns["MedicamentName"].HeaderText = Dental.Properties.Resources.frmHealth_gridMedicaments_Name;
				gridMedicaments.Columns["Notes"].HeaderText = Dental.Properties.Resources.frmHealth_gridMedicaments_Notes;

				lblSignedBy.Text = Dental.Properties.Resources.frmHealth_lblSignedBy;
				lblSignDate.Text = Dental.Properties.Resources.frmHealth_lblSignDate;

				cmdSign.Text = Dental.Properties.Resources.frmHealth_cmdSign;

				grpGeneralPractitioner.Text = Dental.Properties.Resources.frmHealth_grpGeneralPractitioner_Text;
				lblGeneralPractitionerName.Text = Dental.Properties.Resources.frmHealth_lblGeneralPractitionerName_Text;
				lblGeneralPractitionerHPR.Text = Dental.Properties.Resources.frmHealth_lblGeneralPractitionerHPR_Text;

				// The warning text is formatted with "FM" or "SFM" from GetSFMText, so it follows
				// the same UseFM switch as OpenHealthCaveQuestion.
				lblWarningWhenFM.Text = string.Format(Dental.Properties.Resources.frmHealth_lblWarningWhenFM, GetSFMText());
			}
			catch
			{
			}
		}

		/// <summary>
		/// Returns "FM" when General.UseFM is set and "SFM" otherwise.
		/// </summary>
		private string GetSFMText()
		{
			string text = "SFM";

			if (OPUS.BusinessLogic.Const.General.UseFM)
				text = "FM";
			
			return text;
		}

		private void gridMedicaments_CellClick(object sender, DataGridViewCellEventArgs e)
		{
			// Editing starts only when three conditions hold: the document is unlocked and
			// unsigned, the clicked cell is in the Notes column, and the grid is not showing
			// medication history. BeginEdit(false) enters edit mode without selecting all of the
			// cell's text.
			if(_state == HealthDocumentStatus.UnlockedUnsigned && gridMedicaments.Columns[e.ColumnIndex].Name == "Notes" &&
			   !_showMedicationHistory)
			{
				gridMedicaments.BeginEdit(false);
			}
		}

		#endregion

		private void frmHealth_KeyDown(object sender, KeyEventArgs e)
		{
			if(e.KeyCode == Keys.F1)
			{
				// F1 opens help topic "114" for this form.
				HelpActivator.ShowHelp(this, "114");
			}
		}

		/// <summary>
		/// Changes the size of the Qustion Label when the text property chenges.
		/// </summary>
		/// <param name="sender"></param>
		/// <param name="e"></param>
		private void labelGeneral_TextChanged(object sender, EventArgs e)
		{
			var ctrl = (OpusLabel)sender;

			// The value compared is the number of characters, not pixels. For example, 25
			// characters give 227x17 and 55 characters give 227x32. Text of exactly 40 characters
			// matches neither branch, so the label keeps its current size.
			var pixelSize = ctrl.Text.Length;

			if(pixelSize < 40)
			{
				ctrl.Size = new Size(227, 17); //Standard Label size
			}
			else if(pixelSize > 40)
			{
				ctrl.Size = new Size(227, 32); //Double size
			}
		}

		protected override void Dispose(bool disposing)
		{
			// components is disposed only on the explicit disposing path; base.Dispose runs in
			// both cases.
			if(disposing)
			{
				if(components != null)
				{
					components.Dispose();
				}
			}
			base.Dispose(disposing);
		}

		#region List handling functions

		private void initHealthPropList()
		{

			// Each HealthPropObject pairs a checkbox with its label and starts with 0. Both
			// controls get a Tag equal to the entry's position in its own list, so a control's Tag
			// indexes that list. Tags restart at 0 in each list, so a Tag means something only
			// together with the list it came from. When adding a pair, keep the Add order and the
			// Tag values in step.
			_generalPropList = new List<HealthPropObject>();
			_generalPropList.Add(new HealthPropObject(0, checkBox1, label1));
			checkBox1.Tag = 0;
			label1.Tag = 0;
			_generalPropList.Add(new HealthPropObject(0, checkBox2, label2));
			checkBox2.Tag = 1;
			label2.Tag = 1;
			_generalPropList.Add(new HealthPropObject(0, checkBox3, label3));
			checkBox3.Tag = 2;
			label3.Tag = 2;
			_generalPropList.Add(new HealthPropObject(0, checkBox4, label4));
			checkBox4.Tag = 3;
			label4.Tag = 3;
			_generalPropList.Add(new HealthPropObject(0, checkBox5, label5));
			checkBox5.Tag = 4;
			label5.Tag = 4;
			_generalPropList.Add(new HealthPropObject(0, checkBox6, label6));
			checkBox6.Tag = 5;
			label6.Tag = 5;
			_generalPropList.Add(new HealthPropObject(0, checkBox7, label7));
			checkBox7.Tag = 6;
			label7.Tag = 6;
			_generalPropList.Add(new HealthPropObject(0, checkBox8, label8));
			checkBox8.Tag = 7;
			label8.Tag = 7;
			_generalPropList.Add(new HealthPropObject(0, checkBox9, label9));
			checkBox9.Tag = 8;
			label9.Tag = 8;
			_generalPropList.Add(new HealthPropObject(0, checkBox10, label10));
			checkBox10.Tag = 9;
			label10.Tag = 9;
			_generalPropList.Add(new HealthPropObject(0, checkBox11, label11));
			checkBox11.Tag = 10;
			label11.Tag = 10;
			_generalPropList.Add(new HealthPropObject(0, checkBox12, label12));
			checkBox12.Tag = 11;
			label12.Tag = 11;
			_generalPropList.Add(new HealthPropObject(0, checkBox13, label13));
			checkBox13.Tag = 12;
			label13.Tag = 12;
			_generalPropList.Add(new HealthPropObject(0, checkBox14, label14));
			checkBox14.Tag = 13;
			label14.Tag = 13;
			_generalPropList.Add(new HealthPropObject(0, checkBox15, label15));
			checkBox15.Tag = 14;
			label15.Tag = 14;
			_generalPropList.Add(new HealthPropObject(0, checkBox16, label16));
			checkBox16.Tag = 15;
			label16.Tag = 15;
			_generalPropList.Add(new HealthPropObject(0, checkBox17, label17));
			checkBox17.Tag = 16;
			label17.Tag = 16;
			_generalPropList.Add(new HealthPropObject(0, checkBox18, label18));
			checkBox18.Tag = 17;
			label18.Tag = 17;
			_generalPropList.Add(new HealthPropObject(0, checkBox19, label19));
			checkBox19.Tag = 18;
			label19.Tag = 18;
			_generalPropList.Add(new HealthPropObject(0, checkBox20, label20));
			checkBox20.Tag = 19;
			label20.Tag = 19;
			_generalPropList.Add(new HealthPropObject(0, checkBox21, label21));
			checkBox21.Tag = 20;
			label21.Tag = 20;
			_generalPropList.Add(new HealthPropObject(0, checkBox22, label22));
			checkBox22.Tag = 21;
			label22.Tag = 21;
			_generalPropList.Add(new HealthPropObject(0, checkBox23, label23));
			checkBox23.Tag = 22;
			label23.Tag = 22;
			_generalPropList.Add(new HealthPropObject(0, checkBox24, label24));
			checkBox24.Tag = 23;
			label24.Tag = 23;
			_generalPropList.Add(new HealthPropObject(0, checkBox25, label25));
			checkBox25.Tag = 24;
			label25.Tag = 24;
			_generalPropList.Add(new HealthPropObject(0, checkBox26, label26));
			checkBox26.Tag = 25;
			label26.Tag = 25;
			_generalPropList.Add(new HealthPropObject(0, checkBox27, label27));
			checkBox27.Tag = 26;
			label27.Tag = 26;
			_generalPropList.Add(new HealthPropObject(0, checkBox28, label28));
			checkBox28.Tag = 27;
			label28.Tag = 27;

			// Four div entries, Tags 0 to 3.
			_divPropList = new List<HealthPropObject>();
			_divPropList.Add(new HealthPropObject(0, checkBox29, label29));
			checkBox29.Tag = 0;
			label29.Tag = 0;
			_divPropList.Add(new HealthPropObject(0, checkBox30, label30));
			checkBox30.Tag = 1;
			label30.Tag = 1;
			_divPropList.Add(new HealthPropObject(0, checkBox31, label31));
			checkBox31.Tag = 2;
			label31.Tag = 2;
			_divPropList.Add(new HealthPropObject(0, checkBox32, label32));
			checkBox32.Tag = 3;
			label32.Tag = 3;

			// Ten allergy entries, Tags 0 to 9.
			_allergiesPropList = new List<HealthPropObject>();
			_allergiesPropList.Add(new HealthPropObject(0, checkBox33, label33));
			checkBox33.Tag = 0;
			label33.Tag = 0;
			_allergiesPropList.Add(new HealthPropObject(0, checkBox34, label34));
			checkBox34.Tag = 1;
			label34.Tag = 1;
			_allergiesPropList.Add(new HealthPropObject(0, checkBox35, label35));
			checkBox35.Tag = 2;
			label35.Tag = 2;
			_allergiesPropList.Add(new HealthPropObject(0, checkBox36, label36));
			checkBox36.Tag = 3;
			label36.Tag = 3;
			_allergiesPropList.Add(new HealthPropObject(0, checkBox37, label37));
			checkBox37.Tag = 4;
			label37.Tag = 4;
			_allergiesPropList.Add(new HealthPropObject(0, checkBox38, label38));
			checkBox38.Tag = 5;
			label38.Tag = 5;
			_allergiesPropList.Add(new HealthPropObject(0, checkBox39, label39));
			checkBox39.Tag = 6;
			label39.Tag = 6;
			_allergiesPropList.Add(new HealthPropObject(0, checkBox40, label40));
			checkBox40.Tag = 7;
			label40.Tag = 7;
			_allergiesPropList.Add(new HealthPropObject(0, checkBox41, label41));
			checkBox41.Tag = 8;
			label41.Tag = 8;
			// checkBox54 and label54 come after checkBox41 and take Tag 9, so allergy positions do
			// not follow control-name numbers.
			_allergiesPropList.Add(new HealthPropObject(0, checkBox54, label54));
			checkBox54.Tag = 9;
			label54.Tag = 9;

			// Eleven mouth and teeth entries, checkBox42 to checkBox52, Tags 0 to 10.
			_mouthTeethPropList = new List<HealthPropObject>();
			_mouthTeethPropList.Add(new HealthPropObject(0, checkBox42, label42));
			checkBox42.Tag = 0;
			label42.Tag = 0;
			_mouthTeethPropList.Add(new HealthPropObject(0, checkBox43, label43));
			checkBox43.Tag = 1;
			label43.Tag = 1;
			_mouthTeethPropList.Add(new HealthPropObject(0, checkBox44, label44));
			checkBox44.Tag = 2;
			label44.Tag = 2;
			_mouthTeethPropList.Add(new HealthPropObject(0, checkBox45, label45));
			checkBox45.Tag = 3;
			label45.Tag = 3;
			_mouthTeethPropList.Add(new HealthPropObject(0, checkBox46, label46));
			checkBox46.Tag = 4;
			label46.Tag = 4;
			_mouthTeethPropList.Add(new HealthPropObject(0, checkBox47, label47));
			checkBox47.Tag = 5;
			label47.Tag = 5;
			_mouthTeethPropList.Add(new HealthPropObject(0, checkBox48, label48));
			checkBox48.Tag = 6;
			label48.Tag = 6;
			_mouthTeethPropList.Add(new HealthPropObject(0, checkBox49, label49));
			checkBox49.Tag = 7;
			label49.Tag = 7;
			_mouthTeethPropList.Add(new HealthPropObject(0, checkBox50, label50));
			checkBox50.Tag = 8;
			label50.Tag = 8;
			_mouthTeethPropList.Add(new HealthPropObject(0, checkBox51, label51));
			checkBox51.Tag = 9;
			label51.Tag = 9;
			_mouthTeethPropList.Add(new HealthPropObject(0, checkBox52, label52));
			checkBox52.Tag = 10;
			label52.Tag = 10;
		}
		#endregion

		/// <summary>
		/// Generates a new medication
		/// </summary>
		public virtual void GenerateNewMedication()
		{
			try
			{
				// Both lists start empty and are filled by frmMedicine through ref: the first
				// holds the selected medicaments, the second the IDs to remove. Neither list is
				// read unless the dialog returns OK.
				var medicamentCboList = new List<CboItemOpus>();
				var removedMedicaments = new List<int>();
				var f = new frmMedicine(_dsHealth, ref medicamentCboList, ref removedMedicaments);

				if(f.ShowDialog() == DialogResult.OK)
				{
					// Add all the new Medicaments in the selectionList to the Health. (no effect on those that already
					// exist i the Health) 
					foreach(var medicament in medicamentCboList)
					{
						AddMedicamentToHealth(medicament.ID, medicament.DisplayedName);
					}

					// Removes all deleted Medicaments from the Health
					foreach(var medicament in removedMedicaments)
					{
						RemoveMedicamentFromHealth(medicament);
					}

					// The grid is rebuilt from the table for the current health ID, so rows added
					// or deleted above appear only after this call.
					Fill_gridMedicaments(_selectedHealthID);

					// HasChanges covers the whole dataset, not only UseOfMedicament, so unsaved
					// edits elsewhere also enable Save here. Save is enabled directly on the
					// button rather than through SetModified.
					if(_dsHealth.HasChanges())
					{
						// Save buttom activated when the note changes
						buttonPanel.Save_Button.Enabled = true;
					}
				}
			}
			catch(Exception e)
			{
				HandleError(e);
			}
		}
	}
}
