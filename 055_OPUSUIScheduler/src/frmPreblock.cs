// The preblock model editor (UIScheduler.OpenPreblock: new frmPreblock().ShowDialog(parent), then the book reads its
// preblock models anew; strings frmPreblock_*). It lists the preblock models (070's PreblockModel rows) and edits a model's name, code, colour, type, for whom
// it holds (resources or the personal book), whether it blocks, the amount per hour, the patients' age bands, the days
// before it expires and whether all may move bookings in it; New, Delete (after the frmPreblock_DeletePreblock
// question), OK saves the changes through the service. The treatment group's lists (the models' item code group and
// booking category links) have no string of their own and are not edited: a model keeps the links it has.
using System;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using OPUS.Data.Scheduler;
using OPUS.Global;
using OPUS.UI.General;

namespace OPUS.UI.Scheduler
{
    /// <summary>
    /// Keeps one DataSet of models for the dialog's whole life. The shown row is written back when
    /// the selection moves, on New and on OK, and only GetChanges goes to the service. Cancel
    /// therefore discards every edit simply by never sending it.
    /// </summary>
    public class frmPreblock : frmBase
    {
        /// <summary>
        /// Read once in the constructor. Every edit, insert and delete stays in this set until OK.
        /// FillList and cmdNew index its table by the name "PreblockModel", so that table must be
        /// present.
        /// </summary>
        private DataSet _dsModel;
        /// <summary>
        /// The row the controls show, or null when nothing is selected. StoreModel writes into it
        /// and ShowModel replaces it, so it must still hold the previously shown row whenever
        /// StoreModel runs.
        /// </summary>
        private DataRow _current;
        /// <summary>
        /// Decremented before each use, so new rows get the IDs -1, -2, -3 and so on, all negative
        /// and distinct from each other.
        /// </summary>
        private int _newID;

        public ListBox lstModels;
        public OpusLabel lblName, lblCode, lblColour, lblHour, lbldays;
        public OpusTextBox txtName, txtCode;
        public Button cmdColour;
        public GroupBox grpType, grpValid, grpBlocking, grpAmount, grpPatient;
        public OpusRadioButton optStandard, optAdm, optPrice, optTreatment, optPatient, optRecall, optInternet;
        public OpusRadioButton optResource, optPersonal, optBlockingYes, optBlockingNo;
        public NumericUpDown numAmount, numExpires;
        public OpusCheckBox chkUseAccumulatedAmount, chkAge1, chkAge2, chkAge3, chkAge4, chkExpires, chkAllowAllReschedule;
        public OpusButton cmdNew, cmdDelete, cmdOK, cmdCancel;

        public frmPreblock()
        {
            InitializeComponent();
            Translate();
            _dsModel = OpusGlobal.Instance().SchedulerWebService.GetPreblockModelDynamic(PreblockModelDataSelection.BasicData);
            // Passing null selects the first model, if there is one.
            FillList(null);
        }

        // The models by name; select: the row to show (else the first).
        private void FillList(DataRow select)
        {
            // Items.Clear can raise SelectedIndexChanged. In that case StoreModel saves the shown
            // model and ShowModel then clears _current.
            lstModels.Items.Clear();
            // Deleted rows are skipped because reading the fields of a deleted DataRow throws.
            foreach (DataRow row in _dsModel.Tables["PreblockModel"].Rows)
                if (row.RowState != DataRowState.Deleted)
                    lstModels.Items.Add(new ModelItem(row));
            // Cleared so that the SelectedIndexChanged raised by setting SelectedIndex below has
            // no row to store the old controls into.
            _current = null;
            // With select null the first item matches at i = 0. If select is not in the list,
            // nothing is selected and ShowModel disables the editor.
            for (int i = 0; i < lstModels.Items.Count; i++)
                if (select == null || ((ModelItem)lstModels.Items[i]).Row == select)
                {
                    lstModels.SelectedIndex = i;
                    break;
                }
            // Also called directly, because when nothing gets selected no SelectedIndexChanged
            // fires and the controls would keep their old enabled state.
            ShowModel();
        }

        private void lstModels_SelectedIndexChanged(object sender, EventArgs e)
        {
            // This order is required. _current still points at the previously shown row, so its
            // control values are saved before ShowModel overwrites the controls with the new
            // selection.
            StoreModel();
            ShowModel();
        }

        private void ShowModel()
        {
            _current = lstModels.SelectedItem == null ? null : ((ModelItem)lstModels.SelectedItem).Row;
            // Only direct children of the form are touched; controls inside a group box follow
            // their group's Enabled. Delete is among the disabled controls when no model is shown.
            foreach (Control c in Controls)
                if (c != lstModels && c != cmdNew && c != cmdOK && c != cmdCancel)
                    c.Enabled = _current != null;
            if (_current == null)
                return;
            txtName.Text = _current["Name"].ToString();
            txtCode.Text = _current["Code"].ToString();
            // Colour is stored as an ARGB int. A null colour is shown as white.
            cmdColour.BackColor = _current["Colour"] == DBNull.Value ? Color.White : Color.FromArgb(Convert.ToInt32(_current["Colour"]));
            // A null type reads as 1. Any value that matches no case is shown as Standard.
            switch ((ePreblockType)Number("PreblockType", 1))
            {
                case ePreblockType.Administration: optAdm.Checked = true; break;
                case ePreblockType.Price: optPrice.Checked = true; break;
                case ePreblockType.Treatment: optTreatment.Checked = true; break;
                case ePreblockType.Patient: optPatient.Checked = true; break;
                case ePreblockType.Recall: optRecall.Checked = true; break;
                case ePreblockType.Internet: optInternet.Checked = true; break;
                default: optStandard.Checked = true; break;
            }
            // A null value reads as 1. A value other than 1 or 2 leaves both options unchecked,
            // and StoreModel then leaves the column untouched.
            optResource.Checked = Number("ValidFor", 1) == 1;
            optPersonal.Checked = Number("ValidFor", 1) == 2;
            optBlockingYes.Checked = Flag("IsBlocking");
            optBlockingNo.Checked = !optBlockingYes.Checked;
            numAmount.Value = _current["AmountEachHour"] == DBNull.Value ? 0 : Convert.ToDecimal(_current["AmountEachHour"]);
            chkUseAccumulatedAmount.Checked = Flag("UseAccumulatedAmount");
            // A bit set. For example, a stored ChildAge | OldAge checks only chkAge2 and chkAge4.
            int ages = Number("PatientHealthGroup", 0);
            chkAge1.Checked = (ages & (int)ePatientHealthGroup.ChildSlotAge) != 0;
            chkAge2.Checked = (ages & (int)ePatientHealthGroup.ChildAge) != 0;
            chkAge3.Checked = (ages & (int)ePatientHealthGroup.YoungAdult) != 0;
            chkAge4.Checked = (ages & (int)ePatientHealthGroup.OldAge) != 0;
            // A value of -1 or null means the model never expires: the box is unchecked and the
            // number shows 0. A stored 30 gives a checked box showing 30.
            int expires = Number("Expires", -1);
            chkExpires.Checked = expires >= 0;
            numExpires.Value = Math.Max(0, expires);
            chkAllowAllReschedule.Checked = Flag("AllowAllReschedule");
        }

        // The shown model's fields back into its row (only what changed, so an unchanged row stays unchanged).
        private void StoreModel()
        {
            // The fields of a deleted row can no longer be written.
            if (_current == null || _current.RowState == DataRowState.Deleted)
                return;
            Set("Name", txtName.Text.Trim());
            Set("Code", txtCode.Text.Trim());
            Set("Colour", cmdColour.BackColor.ToArgb());
            ePreblockType type = optAdm.Checked ? ePreblockType.Administration : optPrice.Checked ? ePreblockType.Price
                : optTreatment.Checked ? ePreblockType.Treatment : optPatient.Checked ? ePreblockType.Patient
                : optRecall.Checked ? ePreblockType.Recall : optInternet.Checked ? ePreblockType.Internet : ePreblockType.Standard;
            Set("PreblockType", (byte)type);
            // Guarded so that an unrecognised stored value survives when neither option is
            // checked.
            if (optResource.Checked || optPersonal.Checked)
                Set("ValidFor", (byte)(optResource.Checked ? 1 : 2));
            Set("IsBlocking", optBlockingYes.Checked);
            Set("AmountEachHour", numAmount.Value);
            Set("UseAccumulatedAmount", chkUseAccumulatedAmount.Checked);
            int ages = (chkAge1.Checked ? (int)ePatientHealthGroup.ChildSlotAge : 0) | (chkAge2.Checked ? (int)ePatientHealthGroup.ChildAge : 0)
                | (chkAge3.Checked ? (int)ePatientHealthGroup.YoungAdult : 0) | (chkAge4.Checked ? (int)ePatientHealthGroup.OldAge : 0);
            Set("PatientHealthGroup", (byte)ages);
            // Writes -1 when unchecked, the value ShowModel reads back as "no expiry".
            Set("Expires", (short)(chkExpires.Checked ? (int)numExpires.Value : -1));
            Set("AllowAllReschedule", chkAllowAllReschedule.Checked);
        }

        private int Number(string column, int empty)
        {
            // For example, Number("Expires", -1) on a null cell returns -1.
            return _current[column] == DBNull.Value ? empty : Convert.ToInt32(_current[column]);
        }

        private bool Flag(string column)
        {
            // A null cell counts as false.
            return _current[column] != DBNull.Value && Convert.ToBoolean(_current[column]);
        }

        private void Set(string column, object value)
        {
            DataColumn c = _current.Table.Columns[column];
            // A column missing from the table is skipped silently.
            if (c == null)
                return;
            // Converting to the column's type makes Equals compare like with like. For example,
            // 12.50m against a stored 12.5m is equal, so no assignment happens and the row can
            // stay Unchanged and out of GetChanges.
            object v = Convert.ChangeType(value, c.DataType);
            if (!v.Equals(_current[column]))
                _current[column] = v;
        }

        private void cmdColour_Click(object sender, EventArgs e)
        {
            using (ColorDialog dlg = new ColorDialog())
            {
                // The dialog starts at the current colour, and Cancel keeps it. A new colour
                // reaches the row only at the next StoreModel.
                dlg.Color = cmdColour.BackColor;
                if (dlg.ShowDialog(this) == DialogResult.OK)
                    cmdColour.BackColor = dlg.Color;
            }
        }

        private void cmdNew_Click(object sender, EventArgs e)
        {
            // The shown model is saved first because FillList moves the selection to the new row.
            StoreModel();
            DataTable table = _dsModel.Tables["PreblockModel"];
            DataRow row = table.NewRow();
            // For an auto-increment column the DataTable assigns the ID itself.
            if (table.Columns.Contains("PreblockModelID") && !table.Columns["PreblockModelID"].AutoIncrement)
                row["PreblockModelID"] = --_newID;
            // These defaults match what ShowModel shows for nulls: Standard type, resources,
            // blocking and no expiry.
            row["Name"] = "";
            row["PreblockType"] = (byte)ePreblockType.Standard;
            row["ValidFor"] = (byte)1;
            row["IsBlocking"] = true;
            row["Expires"] = (short)-1;
            table.Rows.Add(row);
            FillList(row);
            txtName.Focus();
        }

        private void cmdDelete_Click(object sender, EventArgs e)
        {
            // Nothing happens unless the user answers Yes.
            if (_current == null || UserMessage.ShowQuestion(Properties.Resources.frmPreblock_DeletePreblock) != DialogResult.Yes)
                return;
            // On a row added in this session, Delete removes it outright. On a loaded row it marks
            // the row Deleted, so GetChanges carries the deletion.
            _current.Delete();
            // Cleared so that the selection events raised during FillList do not touch the deleted
            // row.
            _current = null;
            FillList(null);
        }

        // OK: the changes go to the service; a failure is told and the dialog stays open.
        private void cmdOK_Click(object sender, EventArgs e)
        {
            // Saves the shown model's control values into its row first; without this they would
            // be left out of the save.
            StoreModel();
            // Returns null when nothing changed, in which case the dialog just closes.
            DataSet changes = _dsModel.GetChanges();
            try
            {
                if (changes != null)
                    OpusGlobal.Instance().SchedulerWebService.SavePreblockModelDynamic(changes);
            }
            catch (Exception ex)
            {
                UserMessage.ShowError(Properties.Resources.frmPreblock_SaveFailed + Environment.NewLine + ex.Message);
                return;
            }
            // Setting DialogResult on a modal form closes it.
            DialogResult = DialogResult.OK;
        }

        // A model as the list shows it: its name.
        private class ModelItem
        {
            /// <summary>
            /// FillList matches this against its select argument by reference.
            /// </summary>
            public readonly DataRow Row;

            public ModelItem(DataRow row)
            {
                Row = row;
            }

            public override string ToString()
            {
                // The list text is the model's Name, so a new model shows as an empty entry.
                return Row["Name"].ToString();
            }
        }

        private void Translate()
        {
            Text = Properties.Resources.frmPreblock_Text;
            lblName.Text = Properties.Resources.frmPreblock_lblName_Text;
            lblCode.Text = Properties.Resources.frmPreblock_lblCode_Text;
            lblColour.Text = Properties.Resources.frmPreblock_lblColour_Text;
            lblHour.Text = Properties.Resources.frmPreblock_lblHour_Text;
            lbldays.Text = Properties.Resources.frmPreblock_lbldays_Text;
            grpType.Text = Properties.Resources.frmPreblock_grpType_Text;
            grpValid.Text = Properties.Resources.frmPreblock_grpValid_Text;
            grpBlocking.Text = Properties.Resources.frmPreblock_grpBlocking_Text;
            grpAmount.Text = Properties.Resources.frmPreblock_grpAmount_Text;
            grpPatient.Text = Properties.Resources.frmPreblock_grpPatient_Text;
            optStandard.Text = Properties.Resources.frmPreblock_optStandard_Text;
            optAdm.Text = Properties.Resources.frmPreblock_optAdm_Text;
            optPrice.Text = Properties.Resources.frmPreblock_optPrice_Text;
            optTreatment.Text = Properties.Resources.frmPreblock_optTreatment_Text;
            optPatient.Text = Properties.Resources.frmPreblock_optPatient_Text;
            optRecall.Text = Properties.Resources.frmPreblock_optRecall_Text;
            optInternet.Text = Properties.Resources.frmPreblock_optInternet_Text;
            optResource.Text = Properties.Resources.frmPreblock_optResource_Text;
            optPersonal.Text = Properties.Resources.frmPreblock_optPersonal_Text;
            optBlockingYes.Text = Properties.Resources.frmPreblock_optBlockingYes_Text;
            optBlockingNo.Text = Properties.Resources.frmPreblock_optBlockingNo_Text;
            chkUseAccumulatedAmount.Text = Properties.Resources.frmPreblock_chkUseAccumulatedAmount_Text;
            chkAge1.Text = Properties.Resources.frmPreblock_chkAge1_Text;
            chkAge2.Text = Properties.Resources.frmPreblock_chkAge2_Text;
            chkAge3.Text = Properties.Resources.frmPreblock_chkAge3_Text;
            chkAge4.Text = Properties.Resources.frmPreblock_chkAge4_Text;
            chkExpires.Text = Properties.Resources.frmPreblock_chkExpires_Text;
            chkAllowAllReschedule.Text = Properties.Resources.frmPreblock_chkAllowAllReschedule_Text;
            cmdNew.Text = GetString("cmdNew_Text", "New", false);
            cmdDelete.Text = GetString("cmdDelete_Text", "Delete", false);
            cmdOK.Text = GetString("cmdOK_Text", "OK", false);
            cmdCancel.Text = GetString("cmdCancel_Text", "Cancel", false);
        }

        /// <summary>
        /// The Cancel button's DialogResult, together with CancelButton, makes both the button and
        /// Escape close the dialog without calling the service.
        /// </summary>
        private void InitializeComponent()
        {
            lstModels = new ListBox();
            lblName = new OpusLabel(); lblCode = new OpusLabel(); lblColour = new OpusLabel(); lblHour = new OpusLabel(); lbldays = new OpusLabel();
            txtName = new OpusTextBox(); txtCode = new OpusTextBox(); cmdColour = new Button();
            grpType = new GroupBox(); grpValid = new GroupBox(); grpBlocking = new GroupBox(); grpAmount = new GroupBox(); grpPatient = new GroupBox();
            optStandard = new OpusRadioButton(); optAdm = new OpusRadioButton(); optPrice = new OpusRadioButton(); optTreatment = new OpusRadioButton();
            optPatient = new OpusRadioButton(); optRecall = new OpusRadioButton(); optInternet = new OpusRadioButton();
            optResource = new OpusRadioButton(); optPersonal = new OpusRadioButton(); optBlockingYes = new OpusRadioButton(); optBlockingNo = new OpusRadioButton();
            numAmount = new NumericUpDown(); numExpires = new NumericUpDown();
            chkUseAccumulatedAmount = new OpusCheckBox(); chkAge1 = new OpusCheckBox(); chkAge2 = new OpusCheckBox(); chkAge3 = new OpusCheckBox();
            chkAge4 = new OpusCheckBox(); chkExpires = new OpusCheckBox(); chkAllowAllReschedule = new OpusCheckBox();
            cmdNew = new OpusButton(); cmdDelete = new OpusButton(); cmdOK = new OpusButton(); cmdCancel = new OpusButton();
            SuspendLayout();
            lstModels.SetBounds(12, 12, 180, 420);
            lstModels.SelectedIndexChanged += lstModels_SelectedIndexChanged;
            lblName.SetBounds(204, 14, 90, 16); txtName.SetBounds(300, 12, 260, 20);
            lblCode.SetBounds(204, 40, 90, 16); txtCode.SetBounds(300, 38, 100, 20);
            lblColour.SetBounds(410, 40, 60, 16); cmdColour.SetBounds(480, 37, 80, 22);
            cmdColour.Click += cmdColour_Click;
            grpType.SetBounds(204, 66, 176, 196);
            RadioButton[] types = { optStandard, optAdm, optPrice, optTreatment, optPatient, optRecall, optInternet };
            for (int i = 0; i < types.Length; i++)
            {
                types[i].SetBounds(8, 18 + i * 24, 160, 22);
                grpType.Controls.Add(types[i]);
            }
            grpValid.SetBounds(388, 66, 172, 70);
            optResource.SetBounds(8, 18, 156, 22); optPersonal.SetBounds(8, 42, 156, 22);
            grpValid.Controls.AddRange(new Control[] { optResource, optPersonal });
            grpBlocking.SetBounds(388, 142, 172, 70);
            optBlockingYes.SetBounds(8, 18, 156, 22); optBlockingNo.SetBounds(8, 42, 156, 22);
            grpBlocking.Controls.AddRange(new Control[] { optBlockingYes, optBlockingNo });
            grpAmount.SetBounds(204, 268, 356, 70);
            numAmount.SetBounds(8, 18, 100, 20); numAmount.Maximum = 1000000; numAmount.DecimalPlaces = 2;
            lblHour.SetBounds(114, 20, 230, 16); chkUseAccumulatedAmount.SetBounds(8, 42, 336, 22);
            grpAmount.Controls.AddRange(new Control[] { numAmount, lblHour, chkUseAccumulatedAmount });
            grpPatient.SetBounds(204, 344, 356, 46);
            CheckBox[] ages = { chkAge1, chkAge2, chkAge3, chkAge4 };
            for (int i = 0; i < ages.Length; i++)
            {
                ages[i].SetBounds(8 + i * 86, 18, 84, 22);
                grpPatient.Controls.Add(ages[i]);
            }
            chkExpires.SetBounds(204, 398, 160, 22); numExpires.SetBounds(370, 398, 60, 20); numExpires.Maximum = 365;
            lbldays.SetBounds(436, 400, 124, 16);
            chkAllowAllReschedule.SetBounds(388, 218, 172, 40);
            cmdNew.SetBounds(12, 444, 76, 24); cmdNew.Click += cmdNew_Click;
            cmdDelete.SetBounds(94, 444, 76, 24); cmdDelete.Click += cmdDelete_Click;
            cmdOK.SetBounds(402, 444, 76, 24); cmdOK.Click += cmdOK_Click;
            cmdCancel.SetBounds(484, 444, 76, 24); cmdCancel.DialogResult = DialogResult.Cancel;
            CancelButton = cmdCancel;
            ClientSize = new Size(572, 480);
            Controls.AddRange(new Control[] { lstModels, lblName, txtName, lblCode, txtCode, lblColour, cmdColour, grpType, grpValid,
                grpBlocking, chkAllowAllReschedule, grpAmount, grpPatient, chkExpires, numExpires, lbldays, cmdNew, cmdDelete, cmdOK, cmdCancel });
            FormBorderStyle = FormBorderStyle.FixedDialog;
            MaximizeBox = MinimizeBox = false;
            StartPosition = FormStartPosition.CenterParent;
            Name = "frmPreblock";
            ResumeLayout(false);
        }
    }
}
