/*
 * Part of the health form that lets the user pick an allergy or disease source (FM or SFM),
 * configure button permissions, edit the patient's medication list, print an empty health form,
 * set translated captions, and map the health checkboxes to index positions. Medication edits
 * change only the "UseOfMedicament" table in the shared _dsHealth dataset, and only rows whose
 * Health_ID equals _selectedHealthID. The grid is then refilled, and Save is enabled when the
 * dataset reports changes. The property lists built in initHealthPropList pair each checkbox with
 * its label and store the pair's position in both controls' Tag. Handlers elsewhere can then find
 * the matching list entry from a control.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using OPUS.UI.General;
using OPUS.Global;
using OPUS.Main;
using OPUS.Data.Main;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.Const;
using Message = OPUS.Global.OpusGlobal.Message;
using Error = OPUS.Global.OpusGlobal.Error;
using Warning = OPUS.Global.OpusGlobal.Warning;
using System.Data;

namespace OPUS.UI.Dental.Health
{
    public partial class frmHealth : frmBase
    {
        /// <summary>
        /// Chooses one of two paths. When UseFM is set, the FM question dialog opens only for an FM
        /// user while the e-prescription service is running. Otherwise, if _sfmAvailable is set, a
        /// warning question decides whether SFM is opened. Either path ends by re-applying the
        /// already checked allergy and general boxes.
        /// </summary>
        private void OpenHealthCaveQuestion()
        {
            OpusGlobal gas = OpusGlobal.Instance();
            if (OPUS.BusinessLogic.Const.General.UseFM)
            {
                if (gas.ActiveUser.IsFMUser && gas.IsEprescriptionNorwayServiceRunning())
                {
                    frmHealthCaveQuestion healthCaveForm = new frmHealthCaveQuestion();
                    // ShowDialog blocks until the dialog closes, so the checkbox re-apply below
                    // runs against whatever the dialog changed.
                    healthCaveForm.ShowDialog();
                    SetSFMAllergyAndDesease();
                }
                // This return runs whether or not the user check passed, so the SFM branch is
                // never reached while UseFM is set.
                return;
            }
            if (_sfmAvailable)
            {
                // Only a Yes answer opens SFM. Any other answer leaves the checkboxes untouched.
                if (UserMessage.ShowWarningQuestion(OPUS.UI.Dental.Properties.Resources.frmHealth_ePrescriptionNo_SFMAllergyWarning) == DialogResult.Yes)
                {
                    // Null sender and event arguments are passed, the same shape as calling an
                    // event handler directly.
                    gas.OpenSFM(null, null);
                    SetSFMAllergyAndDesease();
                }
            }
        }

        /// <summary>
        /// call this when as click on frmHealthCave is needed
        /// </summary>
        private void SetSFMAllergyAndDesease()
        {
            // Only checked boxes are re-applied: allergy boxes 34, 35 and 40 (allergy list
            // positions 1, 2 and 7) and general boxes 1 and 2 (general positions 0 and 1).
            // Unchecked boxes are skipped, and no other box is touched.
            if (this.checkBox34.Checked)
                SetAllergyCheckBox(checkBox34);
            if (this.checkBox35.Checked)
                SetAllergyCheckBox(checkBox35);
            if (this.checkBox40.Checked)
                SetAllergyCheckBox(checkBox40);
            if (this.checkBox1.Checked)
                SetGeneralCheckBox(checkBox1);
            if (this.checkBox2.Checked)
                SetGeneralCheckBox(checkBox2);
        }

        public void SetModified(bool modified)
        {
            // Records the Save button's state and then calls ApplyPermissions, so a caller only
            // has to pass the modified flag.
            permissionProvider.SetState(buttonPanel.Save_Button, modified);
            permissionProvider.ApplyPermissions();
        }


        #region Methods
        private void SetPermissions()
        {
            // Each button gets an entity, a required permission and an initial state of true. New,
            // Save and Delete are tied to Patient with Add, Update and Delete. Print is tied to
            // Journal, and ToolBox to the institution toolbox permission. ApplyPermissions is not
            // called here.
            permissionProvider.SetEntity(buttonPanel.New_Button, Entity.Patient);
            permissionProvider.SetPermission(buttonPanel.New_Button, Permission.Add);
            permissionProvider.SetState(buttonPanel.New_Button, true);

            permissionProvider.SetEntity(buttonPanel.Save_Button, Entity.Patient);
            permissionProvider.SetPermission(buttonPanel.Save_Button, Permission.Update);
            permissionProvider.SetState(buttonPanel.Save_Button, true);

            permissionProvider.SetEntity(buttonPanel.Delete_Button, Entity.Patient);
            permissionProvider.SetPermission(buttonPanel.Delete_Button, Permission.Delete);
            permissionProvider.SetState(buttonPanel.Delete_Button, true);

            permissionProvider.SetEntity(buttonPanel.Print_Button, Entity.Journal);
            permissionProvider.SetPermission(buttonPanel.Print_Button, Permission.Print);
            permissionProvider.SetState(buttonPanel.Print_Button, true);

            permissionProvider.SetEntity(buttonPanel.ToolBox_Button, Entity.InstitutionToolBox);
            permissionProvider.SetPermission(buttonPanel.ToolBox_Button, Permission.UseInstitutionToolBox);
            permissionProvider.SetState(buttonPanel.ToolBox_Button, true);
        }

        /// <summary>
        /// Virtual method that show the form to allow the user to edit medicaments 
        /// </summary>
        public virtual void GenerateNewMedication()
        {
            try
            {

                // frmMedicine receives both lists by ref and fills them with the medicaments the
                // user added and the IDs they removed. Nothing is applied unless the dialog
                // returns OK, so Cancel leaves _dsHealth unchanged.
                List<CboItemOpus> newRecords = new List<CboItemOpus>();
                List<int> deletedIds = new List<int>();
                frmMedicine frm = new frmMedicine(_dsHealth, ref newRecords, ref deletedIds);

                if (frm.ShowDialog() == DialogResult.OK)
                {
                    foreach (CboItemOpus medicament in newRecords)
                    {
                        // Additions go through AddMedicamentToHealth, which skips a medicament
                        // already linked to the selected health record.
                        AddMedicamentToHealth(medicament.ID, medicament.DisplayedName);
                    }

                    // Deletions run after additions. If an ID is in both lists, its freshly Added
                    // row is deleted, and ADO.NET removes an Added row from the table outright
                    // instead of marking it Deleted.
                    foreach (int medicamentID in deletedIds)
                    {
                        RemoveMedicamentFromHealth(medicamentID);
                    }

                    // The grid is rebuilt from the dataset for the selected health record so it
                    // shows the rows just added or removed.
                    Fill_gridMedicaments(_selectedHealthID);
                    // Save is only ever enabled here, never disabled. A dialog that adds nothing
                    // new and deletes nothing leaves the button as it was.
                    if (_dsHealth.HasChanges())
                        buttonPanel.Save_Button.Enabled = true;
                }
            }
            catch (Exception ex)
            {
                // Any failure in the dialog or the row edits is passed to HandleError instead of
                // escaping to the caller.
                HandleError(ex);
            }
        }

        private void AddMedicamentToHealth(int medicamentID, string medicamentName)
        {
            try
            {
                // we need to check if this newMeg has already been added
                bool exists = false;
                // Scans every row of UseOfMedicament for one that already links _selectedHealthID
                // to this medicament. For example, with medicament 12 already linked to health 5
                // and 5 selected, no second row is added.
                DataTable UseOfMedicamentTable = _dsHealth.Tables["UseOfMedicament"];
                foreach (DataRow drUse in UseOfMedicamentTable.Rows)
                {
                    // Reading a column of a Deleted row throws in ADO.NET, so deleted rows must be
                    // skipped. As a result, a previously deleted link does not count, and
                    // re-adding it creates a new Added row beside the Deleted one.
                    if (drUse.RowState == DataRowState.Deleted)
                        continue;
                    // The casts expect non-null integer columns. A DBNull value would throw and
                    // end up in HandleError.
                    if ((int)drUse["Health_ID"] == _selectedHealthID && (int)drUse["Medicament_ID"] == medicamentID)
                    {
                        exists = true;
                        break;
                    }
                }
                if (!exists)
                {
                    // The row is built detached, filled with the health ID, medicament ID and
                    // display name, and only then added. It stays in the Added state until the
                    // dataset accepts its changes.
                    DataRow drNew = UseOfMedicamentTable.NewRow();
                    drNew["Health_ID"] = _selectedHealthID;
                    drNew["Medicament_ID"] = medicamentID;
                    drNew["MedicamentName"] = medicamentName;
                    UseOfMedicamentTable.Rows.Add(drNew);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void RemoveMedicamentFromHealth(int medicamentID)
        {
            try
            {
                // Deletes at most one row: the first live row linking the selected health record
                // to the given medicament. If none matches, nothing happens.
                DataTable UseOfMedicamentTable = _dsHealth.Tables["UseOfMedicament"];
                foreach (DataRow drUse in UseOfMedicamentTable.Rows)
                {
                    if (drUse.RowState == DataRowState.Deleted || drUse.RowState == DataRowState.Detached)
                        continue;
                    if ((int)drUse["Health_ID"] == _selectedHealthID && (int)drUse["Medicament_ID"] == medicamentID)
                    {
                        // Delete marks a loaded row as Deleted, but removes an Added row from the
                        // collection entirely. The break right after it stops the foreach before
                        // the changed collection is enumerated again.
                        drUse.Delete();
                        break;
                    }
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }
        //Returns false if the removal fails
        private bool RemoveMedication(int id)
        {

            // The result is true both when a matching row is deleted and when no row matches. It
            // is false only when an exception is thrown during the scan.
            try
            {
                DataTable dt = _dsHealth.Tables["UseOfMedicament"];

                // The index loop returns right after the first Delete, so rows shifting after
                // removal of an Added row never affect a later iteration.
                for (int i = 0; i < dt.Rows.Count; i++)
                {
                    DataRow dr = dt.Rows[i];

                    if (dr.RowState == DataRowState.Deleted)
                        continue;


                    if ((int)dr["Health_ID"] == _selectedHealthID && (int)dr["Medicament_ID"] == id)
                    {
                        dr.Delete();
                        return true;
                    }
                }
            }
            catch (Exception)
            {
                return false;
            }

            return true;
        }

        public void printEmptyHealth(bool patientData)
        {
            // Lower-case alias that forwards to PrintEmptyHealth with the same flag.
            PrintEmptyHealth(patientData);
        }

        public void PrintEmptyHealth(bool patientData)
        {
            try
            {
                rptHealth report = null;
                // Builds the report's Patient from the active customer's data row. The cast throws
                // if the active customer is not an Actor, and HandleError catches it.
                Patient patient = new Patient(((Actor)OpusGlobal.Instance().ActiveCustomer).drActor);

                // Both branches differ only in the third report argument: -1 when patientData is
                // true and 0 otherwise. Both use the current time and the shared _dsHealth, passed
                // by ref.
                if (patientData)
                {
                    report = new rptHealth(ref _dsHealth, false, -1, DateTime.Now, patient);
                }
                else
                {
                    report = new rptHealth(ref _dsHealth, false, 0, DateTime.Now, patient);
                }
                // The report goes straight to the printer through PrintType.DirectPrint.
                PrintUI.PrintReport(report, PrintType.DirectPrint);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        public override void Translate()
        {
            try
            {
                OpusGlobal global = OpusGlobal.Instance();

                // The University application type swaps in its own resources for the window title,
                // the two checkbox captions and the toolbox tooltip. Every caption after this
                // block is shared by both types.
                if (global.App.MinorType == MinorApplicationType.University)
                {
                    // The title is a format string filled with the active customer's
                    // DisplayedName, cast to MainActor.
                    Text = string.Format(OPUS.UI.Dental.Properties.Resources.frmHealth_Text_University, ((MainActor)global.ActiveCustomer).DisplayedName);
                    this.chkGenCave.Text = OPUS.UI.Dental.Properties.Resources.frmHealth_chkGenCave_Text_University;
                    this.chkShowDeleted.Text = OPUS.UI.Dental.Properties.Resources.frmHealth_ChkShowDeleted_Text_University;
                    this.buttonPanel.ToolTip.SetToolTip(this.buttonPanel.ToolBox_Button, OPUS.UI.Dental.Properties.Resources.ToolBox_Text_University);
                }
                else
                {
                    Text = string.Format(OPUS.UI.Dental.Properties.Resources.frmHealth_Text, ((MainActor)global.ActiveCustomer).DisplayedName);
                    this.chkGenCave.Text = OPUS.UI.Dental.Properties.Resources.frmHealth_chkGenCave_Text;
                    this.chkShowDeleted.Text = OPUS.UI.Dental.Properties.Resources.frmHealth_ChkShowDeleted_Text;
                    this.buttonPanel.ToolTip.SetToolTip(this.buttonPanel.ToolBox_Button, OPUS.UI.Dental.Properties.Resources.ToolBox_Text);
                }

                this.grpGeneral.Text = OPUS.UI.Dental.Properties.Resources.frmHealth_grpGeneral_Text;
                this.grpAllergy.Text = OPUS.UI.Dental.Properties.Resources.frmHealth_grpAllergy_Text;
                this.grpMouthTeeth.Text = OPUS.UI.Dental.Properties.Resources.frmHealth_grpMouthTeeth_Text;
                this.grpDiv.Text = OPUS.UI.Dental.Properties.Resources.frmHealth_grpDiv_Text;
                this.grpMedicament.Text = OPUS.UI.Dental.Properties.Resources.frmHealth_grpMedicament_Text;
                this.grpVurdering.Text = OPUS.UI.Dental.Properties.Resources.frmHealth_grpVurdering_Text;
                this.chkBad.Text = OPUS.UI.Dental.Properties.Resources.frmHealth_chkB_Text;
                this.chkMedium.Text = OPUS.UI.Dental.Properties.Resources.frmHealth_chkMedium_Text;
                this.chkGood.Text = OPUS.UI.Dental.Properties.Resources.frmHealth_chkGood_Text;
                this.grpBirth.Text = OPUS.UI.Dental.Properties.Resources.frmHealth_grpBirth_Text;
                this._grpSisteTannbehandling.Text = OPUS.UI.Dental.Properties.Resources.frmHealth_grpSisteTannbehandling_Text;
                this.grpVisitCause.Text = OPUS.UI.Dental.Properties.Resources.frmHealth_grpVisitCause_Text;
                this.grpRegDate.Text = OPUS.UI.Dental.Properties.Resources.frmHealth_grpRegDate_Text;
                this.groupBox1.Text = OPUS.UI.Dental.Properties.Resources.frmHealth_groupBox1_Text;
                this.chkMedicalTreatmentLastTwoYears.Text = OPUS.UI.Dental.Properties.Resources.frmHealth_chkMedicalTreatmentLastTwoYears_Text;
                this.grpSpecialRemarks.Text = OPUS.UI.Dental.Properties.Resources.frmHealth_grpSpecialRemarks_Text;
                this.grpOtherRemarks.Text = OPUS.UI.Dental.Properties.Resources.frmHealth_grpOtherRemarks_Text;
                this.grpUpdatedBy.Text = OPUS.UI.Dental.Properties.Resources.frmHealth_grpUpdatedBy_Text;
                this.lblUseOfMedicament.Text = OPUS.UI.Dental.Properties.Resources.frmHealth_lblUseOfMedicament_Text;
                this.chkNoRemarks.Text = OPUS.UI.Dental.Properties.Resources.frmHealth_chkNoRemarks;
                // Grid headers are looked up by column name. If a lookup fails, the empty catch
                // below swallows the exception, and every caption after that line keeps its
                // untranslated text.
                this.gridMedicaments.Columns["MedicamentName"].HeaderText = OPUS.UI.Dental.Properties.Resources.frmHealth_gridMedicaments_Name;
                this.gridMedicaments.Columns["Notes"].HeaderText = OPUS.UI.Dental.Properties.Resources.frmHealth_gridMedicaments_Notes;
                this.lblSignedBy.Text = OPUS.UI.Dental.Properties.Resources.frmHealth_lblSignedBy;
                this.lblSignDate.Text = OPUS.UI.Dental.Properties.Resources.frmHealth_lblSignDate;
                this.cmdSign.Text = OPUS.UI.Dental.Properties.Resources.frmHealth_cmdSign;
                this.grpGeneralPractitioner.Text = OPUS.UI.Dental.Properties.Resources.frmHealth_grpGeneralPractitioner_Text;
                this.lblGeneralPractitionerName.Text = OPUS.UI.Dental.Properties.Resources.frmHealth_lblGeneralPractitionerName_Text;
                this.lblGeneralPractitionerHPR.Text = OPUS.UI.Dental.Properties.Resources.frmHealth_lblGeneralPractitionerHPR_Text;
                // The warning label's placeholder is filled with "FM" or "SFM", depending on the
                // same UseFM switch that OpenHealthCaveQuestion checks.
                lblWarningWhenFM.Text = string.Format(OPUS.UI.Dental.Properties.Resources.frmHealth_lblWarningWhenFM, GetSFMText());
            }
            catch { }
        }

        private string GetSFMText()
        {
            // Returns "FM" when UseFM is set and "SFM" otherwise.
            string defaultSFMText = "SFM";
            if (OPUS.BusinessLogic.Const.General.UseFM)
                defaultSFMText = "FM";

            return defaultSFMText;
        }

        #endregion Methods

        #region gridMedicaments
        private void gridMedicaments_CellClick(object sender, DataGridViewCellEventArgs e)
        {
            // Editing starts only in the Notes column, only while the document is
            // UnlockedUnsigned, and only when medication history is not shown. Clicks on other
            // columns or in other states do nothing.
            if (_state == HealthDocumentStatus.UnlockedUnsigned && gridMedicaments.Columns[e.ColumnIndex].Name == "Notes")
            {
                if (!_showMedicationHistory)
                    gridMedicaments.BeginEdit(false);
            }
        }
        private void frmHealth_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.KeyCode == Keys.F1)
            {
                // F1 opens help topic "114" for this form.
                HelpActivator.ShowHelp(this, "114");
            }
        }
        private void labelGeneral_TextChanged(object sender, EventArgs e)
        {
            OpusLabel gLabel = ((OpusLabel)sender);
            // Width stays 227 and only the height changes with text length. For example, 45
            // characters gives height 32 and 12 characters gives 17. Text of exactly 40 characters
            // matches neither branch and keeps the current size.
            int textLength = gLabel.Text.Length;
            if (textLength < 40)
            {
                gLabel.Size = new System.Drawing.Size(227, 17);
            }
            else if (textLength > 40)
            {
                gLabel.Size = new System.Drawing.Size(227, 32);
            }
        }

        #endregion gridMedicaments
        protected override void Dispose(bool disposing)
        {
            // The designer's component container is disposed only on an explicit dispose, not from
            // a finalizer, before the base form cleans up.
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void initHealthPropList()
        {
            // General propertys
            _generalPropList = new List<HealthPropObject>();
            // Each entry pairs a checkbox with its label, and both controls' Tag holds the entry's
            // position in its own list. A control's Tag therefore indexes its list directly, so
            // inserting or reordering an entry means renumbering every Tag after it.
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

            //Diverse propertys
            _divPropList = new List<HealthPropObject>();
            // Tag numbering restarts at 0 for each list, so a Tag value identifies an entry only
            // together with its list. This list holds four entries, positions 0 to 3.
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

            // Allergies propertys
            _allergiesPropList = new List<HealthPropObject>();
            // The allergy list has ten entries. Checkboxes 33 to 41 take positions 0 to 8.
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

            // checkBox54 and label54 take allergy position 9, so in this list a control's number
            // does not follow from its position.
            _allergiesPropList.Add(new HealthPropObject(0, checkBox54, label54));
            checkBox54.Tag = 9;
            label54.Tag = 9;

            //Mouth and teeth propertys
            _mouthTeethPropList = new List<HealthPropObject>();
            // The mouth and teeth list covers checkboxes 42 to 52 at positions 0 to 10, eleven
            // entries in all.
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
    }
}
