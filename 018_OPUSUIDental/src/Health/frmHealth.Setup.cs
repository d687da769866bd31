// The piece of frmHealth with its fields, constructor and load: the other pieces (frmHealth.cs, .SaveAndSign, _CodedPartial,
// _HealthProp, .Designer) declare no field, no constructor, no load and none of the members below that they call;
// the control fields follow what InitializeComponent creates, the rest what the pieces read, write and call.
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using OPUS.General;
using OPUS.Global;
using OPUS.UI.General;

namespace OPUS.UI.Dental.Health
{
    public partial class frmHealth : frmBase
    {
        // The form's controls, as InitializeComponent (frmHealth.Designer.cs) creates them.
        private OPUS.UI.General.OpusGroupBox grpGeneral;
        private System.Windows.Forms.FlowLayoutPanel flowLayoutPanelGeneral;
        private OPUS.UI.General.OpusCheckBox checkBox23;
        private OPUS.UI.General.OpusLabel label23;
        private OPUS.UI.General.OpusCheckBox checkBox24;
        private OPUS.UI.General.OpusLabel label24;
        private OPUS.UI.General.OpusCheckBox checkBox25;
        private OPUS.UI.General.OpusLabel label25;
        private OPUS.UI.General.OpusCheckBox checkBox26;
        private OPUS.UI.General.OpusLabel label26;
        private OPUS.UI.General.OpusCheckBox checkBox27;
        private OPUS.UI.General.OpusLabel label27;
        private OPUS.UI.General.OpusCheckBox checkBox28;
        private OPUS.UI.General.OpusLabel label28;
        private OPUS.UI.General.OpusLabel label1;
        private OPUS.UI.General.OpusCheckBox checkBox12;
        private OPUS.UI.General.OpusCheckBox checkBox1;
        private OPUS.UI.General.OpusCheckBox checkBox2;
        private OPUS.UI.General.OpusCheckBox checkBox3;
        private OPUS.UI.General.OpusLabel label22;
        private OPUS.UI.General.OpusLabel label21;
        private OPUS.UI.General.OpusCheckBox checkBox4;
        private OPUS.UI.General.OpusLabel label20;
        private OPUS.UI.General.OpusLabel label19;
        private OPUS.UI.General.OpusCheckBox checkBox5;
        private OPUS.UI.General.OpusLabel label18;
        private OPUS.UI.General.OpusCheckBox checkBox22;
        private OPUS.UI.General.OpusLabel label17;
        private OPUS.UI.General.OpusCheckBox checkBox6;
        private OPUS.UI.General.OpusLabel label16;
        private OPUS.UI.General.OpusCheckBox checkBox7;
        private OPUS.UI.General.OpusLabel label15;
        private OPUS.UI.General.OpusCheckBox checkBox8;
        private OPUS.UI.General.OpusLabel label14;
        private OPUS.UI.General.OpusCheckBox checkBox20;
        private OPUS.UI.General.OpusLabel label13;
        private OPUS.UI.General.OpusCheckBox checkBox9;
        private OPUS.UI.General.OpusLabel label12;
        private OPUS.UI.General.OpusCheckBox checkBox19;
        private OPUS.UI.General.OpusLabel label11;
        private OPUS.UI.General.OpusCheckBox checkBox10;
        private OPUS.UI.General.OpusLabel label10;
        private OPUS.UI.General.OpusCheckBox checkBox18;
        private OPUS.UI.General.OpusLabel label9;
        private OPUS.UI.General.OpusCheckBox checkBox11;
        private OPUS.UI.General.OpusLabel label8;
        private OPUS.UI.General.OpusCheckBox checkBox17;
        private OPUS.UI.General.OpusLabel label7;
        private OPUS.UI.General.OpusLabel label6;
        private OPUS.UI.General.OpusCheckBox checkBox16;
        private OPUS.UI.General.OpusLabel label5;
        private OPUS.UI.General.OpusCheckBox checkBox13;
        private OPUS.UI.General.OpusLabel label4;
        private OPUS.UI.General.OpusCheckBox checkBox15;
        private OPUS.UI.General.OpusLabel label3;
        private OPUS.UI.General.OpusCheckBox checkBox14;
        private OPUS.UI.General.OpusLabel label2;
        private OPUS.UI.General.OpusCheckBox checkBox21;
        private OPUS.UI.General.OpusGroupBox grpAllergy;
        private System.Windows.Forms.FlowLayoutPanel flowLayoutPanelAllergies;
        private OPUS.UI.General.OpusCheckBox checkBox40;
        private OPUS.UI.General.OpusLabel label40;
        private OPUS.UI.General.OpusCheckBox checkBox41;
        private OPUS.UI.General.OpusLabel label41;
        private OPUS.UI.General.OpusCheckBox checkBox33;
        private OPUS.UI.General.OpusCheckBox checkBox34;
        private OPUS.UI.General.OpusLabel label34;
        private OPUS.UI.General.OpusLabel label35;
        private OPUS.UI.General.OpusCheckBox checkBox35;
        private OPUS.UI.General.OpusCheckBox checkBox39;
        private OPUS.UI.General.OpusLabel label36;
        private OPUS.UI.General.OpusLabel label33;
        private OPUS.UI.General.OpusCheckBox checkBox36;
        private OPUS.UI.General.OpusLabel label39;
        private OPUS.UI.General.OpusLabel label37;
        private OPUS.UI.General.OpusCheckBox checkBox38;
        private OPUS.UI.General.OpusCheckBox checkBox37;
        private OPUS.UI.General.OpusLabel label38;
        private OPUS.UI.General.OpusCheckBox checkBox42;
        private OPUS.UI.General.OpusLabel label42;
        private OPUS.UI.General.OpusGroupBox grpMouthTeeth;
        private OPUS.UI.General.OpusCheckBox checkBox52;
        private OPUS.UI.General.OpusCheckBox checkBox44;
        private OPUS.UI.General.OpusLabel label52;
        private OPUS.UI.General.OpusCheckBox checkBox43;
        private OPUS.UI.General.OpusCheckBox checkBox51;
        private OPUS.UI.General.OpusLabel label43;
        private OPUS.UI.General.OpusLabel label51;
        private OPUS.UI.General.OpusLabel label44;
        private OPUS.UI.General.OpusCheckBox checkBox50;
        private OPUS.UI.General.OpusLabel label45;
        private OPUS.UI.General.OpusLabel label50;
        private OPUS.UI.General.OpusCheckBox checkBox49;
        private OPUS.UI.General.OpusCheckBox checkBox45;
        private OPUS.UI.General.OpusLabel label49;
        private OPUS.UI.General.OpusLabel label46;
        private OPUS.UI.General.OpusCheckBox checkBox48;
        private OPUS.UI.General.OpusCheckBox checkBox46;
        private OPUS.UI.General.OpusLabel label48;
        private OPUS.UI.General.OpusLabel label47;
        private OPUS.UI.General.OpusCheckBox checkBox47;
        private OPUS.UI.General.OpusCheckBox checkBox53;
        private OPUS.UI.General.OpusLabel label53;
        private OPUS.UI.General.OpusGroupBox grpDiv;
        private OPUS.UI.General.OpusCheckBox checkBox29;
        private OPUS.UI.General.OpusLabel label29;
        private OPUS.UI.General.OpusCheckBox checkBox30;
        private OPUS.UI.General.OpusLabel label30;
        private OPUS.UI.General.OpusCheckBox checkBox32;
        private OPUS.UI.General.OpusLabel label31;
        private OPUS.UI.General.OpusCheckBox checkBox31;
        private OPUS.UI.General.OpusLabel label32;
        private OPUS.UI.General.OpusGroupBox grpMedicament;
        private ScrollbarDataGridView gridMedicaments;
        private System.Windows.Forms.DataGridViewTextBoxColumn UseOfMedicamentID;
        private System.Windows.Forms.DataGridViewTextBoxColumn Health_ID;
        private System.Windows.Forms.DataGridViewTextBoxColumn Medicament_ID;
        private System.Windows.Forms.DataGridViewTextBoxColumn MedicamentName;
        private System.Windows.Forms.DataGridViewTextBoxColumn Notes;
        private System.Windows.Forms.DataGridViewTextBoxColumn CS_Medicament;
        private OPUS.UI.General.OpusButton cmdRemoveMedication;
        private OPUS.UI.General.OpusButton cmdAddMedication;
        private OPUS.UI.General.OpusTextBox txtUseOfMedicament;
        private OPUS.UI.General.OpusLabel lblUseOfMedicament;
        private OPUS.UI.General.OpusGroupBox grpVurdering;
        private OPUS.UI.General.OpusCheckBox chkBad;
        private OPUS.UI.General.OpusCheckBox chkMedium;
        private OPUS.UI.General.OpusCheckBox chkGood;
        private OPUS.UI.General.OpusGroupBox grpBirth;
        private OPUS.UI.General.OpusTextBox txtBirth;
        private OPUS.UI.General.OpusGroupBox _grpSisteTannbehandling;
        private OPUS.UI.General.OpusTextBox txtLastTreatment;
        private OPUS.UI.General.OpusListBox lstRegDate;
        private OPUS.UI.General.OpusTextBox txtVisitCause;
        private OPUS.UI.General.OpusTextBox txtUpdatedBy;
        private OPUS.UI.General.OpusTextBox txtOtherNotes;
        private OPUS.UI.General.OpusTextBox txtSpecialMarks;
        private OPUS.UI.General.OpusGroupBox grpVisitCause;
        private OPUS.UI.General.OpusGroupBox grpRegDate;
        private System.Windows.Forms.ImageList imgHealthImageList;
        private OPUS.UI.General.OpusGroupBox groupBox1;
        private OPUS.UI.General.OpusCheckBox chkMedicalTreatmentLastTwoYears;
        private OPUS.UI.General.OpusTextBox txtMedicalTreatment;
        private OPUS.UI.General.OpusGroupBox grpUpdatedBy;
        private OPUS.UI.General.OpusButton cmdSign;
        private OPUS.UI.General.OpusLabel lblSignDate;
        private OPUS.UI.General.OpusLabel lblSignedBy;
        private OPUS.UI.General.OpusTextBox txtSignDate;
        private OPUS.UI.General.OpusTextBox txtSignedBy;
        private OPUS.UI.General.OpusCheckBox chkGenCave;
        private OPUS.UI.General.OpusCheckBox chkShowDeleted;
        private OPUS.UI.General.ButtonPanel buttonPanel;
        private OPUS.UI.General.OpusCheckBox chkNoRemarks;
        private System.Windows.Forms.Label lblSpecialRemarks;
        private OPUS.UI.General.OpusGroupBox grpSpecialRemarks;
        private OPUS.UI.General.OpusGroupBox grpOtherRemarks;
        private System.Windows.Forms.Label label55;
        private OPUS.UI.General.OpusGroupBox grpGeneralPractitioner;
        private OPUS.UI.General.OpusLabel lblGeneralPractitionerName;
        private OPUS.UI.General.OpusTextBox txtGeneralPractitionerName;
        private OPUS.UI.General.OpusLabel lblGeneralPractitionerHPR;
        private OPUS.UI.General.OpusTextBox txtGeneralPractitionerHPR;
        private OPUS.UI.General.OpusLabel lblWarningWhenFM;
        private OPUS.UI.General.OpusCheckBox checkBox54;
        private OPUS.UI.General.OpusLabel label54;
        private System.Drawing.Size AutoScaleBaseSize;
        private System.Drawing.Size ClientSize;

        // What the pieces keep about the declaration shown.
        private enum SaveType { None, New, Modified, Deleted }

        /// <summary>The code of the health field that carries a cave taken over from FM (070 seeds CaveFromFm as 1005).</summary>
        private const int CaveFromFmCode = 1005;

        /// <summary>
        /// Set once by the constructor. The toolbox button uses it again to reload the declarations
        /// and to open the toolbox for the same patient.
        /// </summary>
        private int _patientID;
        private DataSet _dsHealth;          // the declaration that may still be edited: today's unsigned one
        private DataSet _dsHealthLocked;    // every declaration of the patient, for the list, history and print
        /// <summary>
        /// Read as the declaration that question clicks, notes and deletion act on. The delete
        /// button does nothing while this is 0.
        /// </summary>
        private int _selectedHealthID;
        private DateTime _selectedHealthDate;
        /// <summary>
        /// Written only through SetGuiLock. SelectLabel and CheckBoxMouthTeeth_Clicked read it to
        /// decide whether a question may be changed, since the question boxes themselves are not
        /// disabled by SetGuiLock.
        /// </summary>
        private HealthDocumentStatus _state = HealthDocumentStatus.None;
        private SaveType _saveType = SaveType.None;
        private CaveStatus _caveStatus = CaveStatus.None;
        /// <summary>
        /// While true, the label and question click handlers return at once, so filling the
        /// controls from data does not count as a user edit. GetHealthByID sets it and restores the
        /// previous value afterwards.
        /// </summary>
        private bool _loadingLocalData;
        private bool _showMedicationHistory;
        private bool _sfmAvailable;
        /// <summary>
        /// Each list is indexed by the Tag of its question's checkbox or label. SelectLabel and
        /// CheckBoxMouthTeeth_Clicked cast that Tag to int and use it as the list position.
        /// </summary>
        private List<HealthPropObject> _generalPropList;
        private List<HealthPropObject> _divPropList;
        private List<HealthPropObject> _allergiesPropList;
        private List<HealthPropObject> _mouthTeethPropList;
        /// <summary>
        /// The question whose label was last clicked or whose box was last ticked. SelectLabel
        /// takes the underline off its label when another one is chosen, and ClearGui forgets it.
        /// </summary>
        private HealthPropObject SelectedHealthPropObject;

        /// <summary>
        /// The health declarations of a patient (UIDental.PrintHealthHistoryByPatientID: new frmHealth(actorID)).
        /// The declarations are read here, so that printAll works without showing the form.
        /// </summary>
        public frmHealth(int patientID)
        {
            // The controls must exist before the fields, lists and declarations are filled in the
            // next steps.
            InitializeComponent();
            _patientID = patientID;
            // The question lists are built before the declarations are read, so that ClearGui and
            // the display of the first declaration have objects to reset and fill.
            initHealthPropList();
            // Deleted declarations are left out at first. The toolbox reload uses chkShowDeleted
            // instead.
            GetHealthByID(_patientID, false);
        }

        private void frmHealth_Load(object sender, EventArgs e)
        {
            try
            {
                // The form is translated first, and the permission rules are then set and applied
                // in that order, so that the applied rules see the final controls.
                Translate();
                SetPermissions();
                permissionProvider.ApplyPermissions();
                // The modified state matches the editable set: unsaved changes in _dsHealth mark
                // the form modified, while no changes, or no editable set at all, leave it
                // unmodified.
                SetModified(_dsHealth != null && _dsHealth.HasChanges());
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void frmHealth_FormClosing(object sender, FormClosingEventArgs e)
        {
            // OkToLeave decides whether closing may go on. When it returns false, the form stays
            // open with its data as it was.
            if (!OkToLeave())
                e.Cancel = true;
        }

        /// <summary>
        /// Reads the patient's declarations: the editable one of today and all of them, fills the date list and
        /// selects the newest.
        /// </summary>
        private void GetHealthByID(int patientID, bool showDeleted)
        {
            OpusGlobal global = OpusGlobal.Instance();
            // The old flag is kept rather than cleared, so that a call made while data is already
            // loading does not switch the guard off for the outer caller.
            bool loading = _loadingLocalData;
            _loadingLocalData = true;
            try
            {
                // This set holds the declarations shown in the list, struck through when invalid,
                // and it is the fallback source whenever a declaration is not in the editable set.
                _dsHealthLocked = global.DentalWebService.GetHealthByID(patientID, showDeleted, true);
                _dsHealth = global.DentalWebService.GetUnsignedHealthToday(patientID);
                // Keys are set on both sets because SelectHealth, Fill_gridMedicaments and
                // lstRegDate_DrawItem look rows up with Rows.Find, which needs a primary key.
                SetPrimaryKey(_dsHealth, "Health", "HealthID");
                SetPrimaryKey(_dsHealth, "HealthField", "HealthFieldID");
                SetPrimaryKey(_dsHealthLocked, "Health", "HealthID");
                SetPrimaryKey(_dsHealthLocked, "HealthField", "HealthFieldID");
                FillstRegDate();
            }
            finally
            {
                // The flag is restored in finally, so that a failing web call does not leave every
                // click handler silenced.
                _loadingLocalData = loading;
            }

            // Index 0 is the first listed item: today's editable declaration if there is one,
            // otherwise the newest of the rest. The change handler is also called directly, so
            // that the declaration is shown once the list is filled.
            if (lstRegDate.Items.Count > 0)
            {
                lstRegDate.SelectedIndex = 0;
                lstRegDate_SelectedIndexChanged(lstRegDate, EventArgs.Empty);
            }
            else
            {
                // With no declaration at all, the form is empty. SetGuiLock(None) makes every text
                // box read only and disables the medication buttons and signing.
                ClearGui();
                SetGuiLock(HealthDocumentStatus.None);
            }
        }

        // Rows.Find needs the key that the pieces look the declarations and fields up by.
        private static void SetPrimaryKey(DataSet ds, string table, string column)
        {
            // Nothing happens for a null set, a missing table or column, or a table that already
            // has a key, so the call can be repeated after every reload.
            if (ds != null && ds.Tables.Contains(table) && ds.Tables[table].PrimaryKey.Length == 0 && ds.Tables[table].Columns.Contains(column))
                ds.Tables[table].PrimaryKey = new DataColumn[] { ds.Tables[table].Columns[column] };
        }

        /// <summary>
        /// Lists the registration dates of the declarations, the newest first: the editable one of today, then
        /// the others (each once).
        /// </summary>
        private void FillstRegDate()
        {
            // Clearing the list first means a reload never shows stale dates.
            lstRegDate.Items.Clear();
            // These are the HealthIDs already listed. Because _dsHealth is read first, a
            // declaration held in both sets is listed once, in the editable set's position.
            List<int> listed = new List<int>();
            foreach (DataSet ds in new DataSet[] { _dsHealth, _dsHealthLocked })
            {
                if (ds == null || !ds.Tables.Contains("Health"))
                    continue;
                DataView dv = new DataView(ds.Tables["Health"]);
                // Each set is sorted newest first on its own. The list therefore shows the
                // editable set's rows, then the other set's rows, rather than one merged sort.
                dv.Sort = "RegDate DESC";
                for (int i = 0; i < dv.Count; i++)
                {
                    int id = Functions.NotDBNullInt(dv[i]["HealthID"]);
                    if (listed.Contains(id))
                        continue;
                    listed.Add(id);
                    // RegDate must hold a date here, because the cast throws InvalidCastException
                    // on DBNull.
                    DateTime regDate = (DateTime)dv[i]["RegDate"];
                    // The item keeps the HealthID for lookups, the short date as the list text,
                    // and the full date.
                    CboItemOpus item = new CboItemOpus(id, regDate.ToShortDateString(), regDate);
                    lstRegDate.Items.Add(item);
                }
            }
        }

        /// <summary>
        /// Shows the declaration: its fields, its questions, its medicaments, and locks what may no longer be
        /// edited.
        /// </summary>
        private void SelectHealth(int healthID)
        {
            // A declaration that is in the editable set is shown from there, so unsaved edits are
            // seen. Otherwise it is taken from the full set.
            DataRow row = (_dsHealth != null && _dsHealth.Tables["Health"].Rows.Find(healthID) != null)
                ? _dsHealth.Tables["Health"].Rows.Find(healthID)
                : _dsHealthLocked.Tables["Health"].Rows.Find(healthID);

            // Everything is emptied before filling, so no value or question from the previously
            // shown declaration survives, including when the ID is not found.
            ClearGui();
            if (row == null)
            {
                // An unknown HealthID leaves the form empty and locked, with signing disabled.
                SetGuiLock(HealthDocumentStatus.None);
                return;
            }

            chkMedicalTreatmentLastTwoYears.Checked = Functions.NotDBNullBool(row["MedicalTreatment"]);
            txtMedicalTreatment.Text = Functions.NotDBNullString(row["MTNotes"]);
            // The notes box can only be used while the medical treatment box is ticked.
            txtMedicalTreatment.Enabled = chkMedicalTreatmentLastTwoYears.Checked;
            chkGenCave.Checked = Functions.NotDBNullBool(row["Cave"]);
            // StateOfHealth 1, 2 and 3 tick good, medium and bad respectively. Any other value,
            // for example 0 for a missing value, leaves all three unticked.
            short stateOfHealth = Functions.NotDBNullShort(row["StateOfHealth"]);
            chkGood.Checked = stateOfHealth == 1;
            chkMedium.Checked = stateOfHealth == 2;
            chkBad.Checked = stateOfHealth == 3;
            txtUseOfMedicament.Text = Functions.NotDBNullString(row["UseOfMedication"]);
            txtBirth.Text = Functions.NotDBNullString(row["Pregnant"]);
            txtLastTreatment.Text = Functions.NotDBNullString(row["LastTreatment"]);
            txtVisitCause.Text = Functions.NotDBNullString(row["VisitCause"]);
            txtOtherNotes.Text = Functions.NotDBNullString(row["Notes"]);
            txtGeneralPractitionerName.Text = Functions.NotDBNullString(row["GeneralPractitionerName"]);
            int hpr = Functions.NotDBNullInt(row["GeneralPractitionerHPR"]);
            // An HPR of 0 is shown as an empty box rather than "0".
            txtGeneralPractitionerHPR.Text = hpr == 0 ? "" : hpr.ToString();
            // An unsigned declaration has DBNull as SignDate and shows an empty sign date.
            txtSignDate.Text = row["SignDate"] == DBNull.Value ? "" : ((DateTime)row["SignDate"]).ToShortDateString();

            // The questions and medicaments are filled before the lock, so SetGuiLock sets the
            // read-only state on what is now shown.
            SetHealthPropGui(healthID);
            Fill_gridMedicaments(healthID);
            SetGuiLock(GetHealthDocumentStatus(healthID));
        }

        /// <summary>
        /// Empties the fields and hides the questions until a declaration is shown.
        /// </summary>
        private void ClearGui()
        {
            // The chosen question is forgotten, so that SelectLabel does not try to take the
            // underline off a label that belongs to the previous declaration.
            SelectedHealthPropObject = null;
            foreach (TextBox txt in new TextBox[] { txtMedicalTreatment, txtUseOfMedicament, txtBirth, txtLastTreatment,
                txtVisitCause, txtOtherNotes, txtGeneralPractitionerName, txtGeneralPractitionerHPR, txtSpecialMarks,
                txtUpdatedBy, txtSignedBy, txtSignDate })
                txt.Text = "";
            foreach (CheckBox chk in new CheckBox[] { chkMedicalTreatmentLastTwoYears, chkGenCave, chkGood, chkMedium, chkBad, chkNoRemarks })
                chk.Checked = false;
            lblSpecialRemarks.Text = "";
            foreach (List<HealthPropObject> list in new List<HealthPropObject>[] { _generalPropList, _divPropList, _allergiesPropList, _mouthTeethPropList })
            {
                if (list == null)
                    continue;
                foreach (HealthPropObject hpo in list)
                {
                    // Each question loses its field ID and code and is hidden. It stays unseen
                    // until it is set again for a declaration.
                    hpo.healthFieldID = 0;
                    hpo.propCode = 0;
                    hpo.checkBox.Checked = false;
                    hpo.checkBox.Visible = false;
                    hpo.label.Visible = false;
                }
            }
            // Unbinding the grid drops the filtered view of the previous declaration.
            gridMedicaments.DataSource = null;
        }

        /// <summary>
        /// Only today's unsigned declaration may be edited; a locked or signed one is read only, and only an
        /// unsigned one may be signed.
        /// </summary>
        private void SetGuiLock(HealthDocumentStatus state)
        {
            _state = state;
            // Only UnlockedUnsigned allows edits. LockedUnsigned, the signed states and None all
            // make the text boxes and the grid read only.
            bool editable = state == HealthDocumentStatus.UnlockedUnsigned;
            foreach (TextBox txt in new TextBox[] { txtMedicalTreatment, txtUseOfMedicament, txtBirth, txtLastTreatment,
                txtVisitCause, txtOtherNotes, txtGeneralPractitionerName, txtGeneralPractitionerHPR, txtSpecialMarks })
                txt.ReadOnly = !editable;
            cmdAddMedication.Enabled = editable;
            cmdRemoveMedication.Enabled = editable;
            // Signing is allowed for both unsigned states, so a locked unsigned declaration can
            // still be signed although it cannot be edited.
            cmdSign.Enabled = state == HealthDocumentStatus.UnlockedUnsigned || state == HealthDocumentStatus.LockedUnsigned;
            gridMedicaments.ReadOnly = !editable;
        }

        /// <summary>
        /// The medicaments of the declaration in the grid.
        /// </summary>
        private void Fill_gridMedicaments(int healthID)
        {
            // This chooses the same source as SelectHealth: the editable set when it holds the
            // declaration, otherwise the full set.
            DataSet ds = (_dsHealth != null && _dsHealth.Tables["Health"].Rows.Find(healthID) != null) ? _dsHealth : _dsHealthLocked;
            // Only the designer's columns are shown, so extra columns in the service's table stay
            // hidden.
            gridMedicaments.AutoGenerateColumns = false;
            if (ds == null || !ds.Tables.Contains("UseOfMedicament"))
            {
                gridMedicaments.DataSource = null;
                return;
            }
            DataView dv = new DataView(ds.Tables["UseOfMedicament"]);
            // For declaration 42 the filter is "Health_ID = 42", so the grid shows only that
            // declaration's medicaments.
            dv.RowFilter = "Health_ID = " + healthID.ToString();
            gridMedicaments.DataSource = dv;
        }

        private void gridMedicaments_CellEndEdit(object sender, DataGridViewCellEventArgs e)
        {
            // The form is marked modified only when the editable set really holds changes. An edit
            // that changed nothing leaves the state as it is.
            if (_dsHealth != null && _dsHealth.HasChanges())
                SetModified(true);
        }

        /// <summary>
        /// The "nothing to observe" box (field 1530): set as the declaration has it; -1 is no declaration yet.
        /// </summary>
        private void SetNoRemarks(int healthID, bool value)
        {
            // For example, healthID -1 with value true leaves the box unticked, and healthID 42
            // with value true ticks it.
            chkNoRemarks.Checked = healthID != -1 && value;
        }

        /// <summary>
        /// Writes the question's answer into the declaration's property row and shows it on the label.
        /// </summary>
        private void UpdateHealthPropValue(ref HealthPropObject healthPropObject, int healthID, bool value)
        {
            // This needs _dsHealth with a HealthProp table, so it only suits the editable
            // declaration.
            DataView dv = new DataView(_dsHealth.Tables["HealthProp"]);
            // For field 12 of declaration 42 the filter is "HealthField_ID = 12 AND Health_ID =
            // 42". Only the first match is written. With no match, nothing is written, but the
            // label is still formatted below.
            dv.RowFilter = "HealthField_ID = " + healthPropObject.healthFieldID.ToString() + " AND Health_ID = " + healthID.ToString();
            if (dv.Count > 0)
                dv[0]["PropValue"] = value;

            OpusLabel label = healthPropObject.label;
            // When ticked, the label is formatted with 0 and 1 and with 1 for a cave question.
            // When unticked, the second argument comes from propValueChanged, the fourth is 0 and
            // the last is 0.
            SetLabelFormat(ref label, value ? (short)0 : propValueChanged(healthPropObject.healthFieldID, healthID), 1, value ? (short)1 : (short)0, (value && healthPropObject.cave) ? (short)1 : (short)0);
            // Ticking a cave question sets the declaration's cave. Unticking any question, cave or
            // not, calls SetCave(false).
            if (value && healthPropObject.cave)
                SetCave(true, CaveStatus.None);
            else if (!value)
                SetCave(false, CaveStatus.None);
            // Once any question is ticked, the "nothing to observe" box is disabled. Unticking a
            // question does not enable it again here.
            if (value)
                chkNoRemarks.Enabled = false;

            if (_dsHealth.HasChanges())
                SetModified(true);
        }

        /// <summary>
        /// With FM, an allergy or disease ticked on a declaration asks the cave question (OpenHealthCaveQuestion).
        /// </summary>
        private void FMCaveQuestion(OpusCheckBox checkBox)
        {
            // The cave question is asked only when the box has just been ticked, never when it is
            // unticked.
            if (checkBox.Checked)
                OpenHealthCaveQuestion();
        }

        /// <summary>The allergy boxes of a new declaration may be ticked whether or not their field is a cave.</summary>
        private void EnableAllergiesWithoutCaveCheckBox()
        {
            // This needs _allergiesPropList to be built already, as the constructor does, and a
            // checkbox in each object.
            foreach (HealthPropObject hpo in _allergiesPropList)
                hpo.checkBox.Enabled = true;
        }

        /// <summary>The declaration's cave follows its questions: the box itself is not ticked by hand.</summary>
        private void DisableCaveCheckBox()
        {
            chkGenCave.Enabled = false;
        }

        private void SelectLabel(List<HealthPropObject> list, object sender, string groupName)
        {
            // Label clicks are ignored while data is loading.
            if (_loadingLocalData)
                return;
            Control label = (Control)sender;
            // The label's Tag must be an int within the list's range, because the cast and the
            // index throw otherwise.
            HealthPropObject hpo = list[(int)label.Tag];
            // The underline is taken off the previously chosen label by building a new Font
            // without Underline.
            if (SelectedHealthPropObject != null && SelectedHealthPropObject != hpo)
                SelectedHealthPropObject.label.Font = new Font(SelectedHealthPropObject.label.Font,
                    SelectedHealthPropObject.label.Font.Style & ~FontStyle.Underline);
            SelectedHealthPropObject = hpo;
            // The notes box shows the text kept for this field of the selected declaration, looked
            // up with the group's caption.
            txtSpecialMarks.Text = GetHealthPropNBText(_selectedHealthID, hpo.healthFieldID, groupName);
            // Notes can be edited only on the editable declaration. For any other state the text
            // is shown read only.
            txtSpecialMarks.ReadOnly = _state != HealthDocumentStatus.UnlockedUnsigned;
        }

        private void labelGeneral_Click(object sender, EventArgs e)
        {
            // Each group's handler passes its own list and its group box caption, so the same
            // SelectLabel serves all four groups.
            SelectLabel(_generalPropList, sender, grpGeneral.Text);
        }

        private void labelDiv_Click(object sender, EventArgs e)
        {
            SelectLabel(_divPropList, sender, grpDiv.Text);
        }

        private void labelAllergies_Click(object sender, EventArgs e)
        {
            SelectLabel(_allergiesPropList, sender, grpAllergy.Text);
        }

        private void labelMouthTeeth_Click(object sender, EventArgs e)
        {
            SelectLabel(_mouthTeethPropList, sender, grpMouthTeeth.Text);
        }

        protected virtual void CheckBoxMouthTeeth_Clicked(object sender, EventArgs e)
        {
            // Programmatic changes to the box while data loads are not treated as answers.
            if (_loadingLocalData)
                return;
            try
            {
                // Questions can only be answered on today's unsigned declaration. In any other
                // state the box is not changed and a warning is shown.
                if (_state == HealthDocumentStatus.UnlockedUnsigned)
                {
                    OpusCheckBox checkBox = (OpusCheckBox)sender;
                    // The box's state is flipped here, and the flipped value is what is written to
                    // the declaration.
                    checkBox.Checked = !checkBox.Checked;
                    // The checkbox Tag is the position of its question in _mouthTeethPropList.
                    HealthPropObject healthPropObject = _mouthTeethPropList[(int)checkBox.Tag];
                    SelectedHealthPropObject = healthPropObject;
                    UpdateHealthPropValue(ref healthPropObject, _selectedHealthID, checkBox.Checked);
                    txtSpecialMarks.Text = GetHealthPropNBText(_selectedHealthID, healthPropObject.healthFieldID, grpMouthTeeth.Text);
                    // The notes box is writable because this branch only runs for the editable
                    // declaration.
                    txtSpecialMarks.ReadOnly = false;
                }
                else
                    UserMessage.ShowWarning(Properties.Resources.frmHealth_ErrMsg2_Text.Replace("\\n", "\n"));
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        // The declarations' dates: a deleted one struck through.
        private void lstRegDate_DrawItem(object sender, DrawItemEventArgs e)
        {
            // Index -1 is passed when there is nothing to draw, for example with an empty list.
            if (e.Index < 0)
                return;
            e.DrawBackground();
            CboItemOpus item = (CboItemOpus)lstRegDate.Items[e.Index];
            // Deleted status comes only from the full set. A date found only in the editable set,
            // or a missing row, is drawn normally.
            DataRow row = _dsHealthLocked == null ? null : _dsHealthLocked.Tables["Health"].Rows.Find(item.ID);
            Font font = (row != null && Functions.NotDBNullBool(row["Invalid"])) ? new Font(e.Font, FontStyle.Strikeout) : e.Font;
            // The brush is disposed after drawing. The text uses the item's own text, which is the
            // short date.
            using (Brush brush = new SolidBrush(e.ForeColor))
                e.Graphics.DrawString(item.ToString(), font, brush, e.Bounds);
            e.DrawFocusRectangle();
        }

        private void buttonPanel_NewButton_Click(object sender, EventArgs e)
        {
            try
            {
                // Errors from creating a new declaration are handled here, so the form stays open.
                createNew();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void buttonPanel_SaveButton_Click(object sender, EventArgs e)
        {
            // The modified mark is cleared only when Save reports success, so a failed save keeps
            // the form marked as changed.
            if (Save(false, true))
                SetModified(false);
        }

        private void buttonPanel_DeleteButton_Click(object sender, EventArgs e)
        {
            try
            {
                // A HealthID of 0 means no declaration is selected, so there is nothing to delete.
                if (_selectedHealthID == 0)
                    return;
                string reason = UserMessage.InputBox(this, Text, Properties.Resources.frmDeleteHealth_lblSupplyReason_Text, "", HorizontalAlignment.Left);
                // An empty or null reason, as when nothing is typed, leaves the declaration as it
                // is.
                if (!string.IsNullOrEmpty(reason))
                    Delete(_selectedHealthID, reason);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void buttonPanel_PrintButton_Click(object sender, EventArgs e)
        {
            try
            {
                print();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void buttonPanel_ToolBoxButton_Click(object sender, EventArgs e)
        {
            try
            {
                // Unsaved edits must be settled through OkToLeave before the toolbox opens. If
                // they are not, the toolbox is not shown.
                if (!OkToLeave())
                    return;
                // The toolbox gets the full set and the patient, and it is disposed once its
                // dialog closes.
                using (frmHealthToolBox toolBox = new frmHealthToolBox(_dsHealthLocked, _patientID))
                    toolBox.ShowDialog(this);
                // Both sets and the date list are read again after the toolbox closes, so the form
                // shows the declarations as the service now has them, with deleted ones included
                // if the box is ticked.
                GetHealthByID(_patientID, chkShowDeleted.Checked);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }
    }
}
