/*
 * Lets the user list, add, edit and delete signature device settings for the active computer:
 * name, description, X and Y, ink width, and ink and back colours. RefreshData loads the
 * computer's rows into a DataSet and binds the list to it; picking an item copies the row into the
 * text boxes and switches to editing that row. Saving or deleting sends only the changed rows to
 * SignatureDeviceModifier and then reloads everything. The _winState mode and the _loading flag
 * together decide which buttons work and when selection events are ignored.
 */
using System;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Globalization;
using System.Windows.Forms;

using OPUS.BusinessLogic.Migrated.OPUS.DataAccess.Main;
using OPUS.UI.General;
using OPUS.Global;

namespace OPUS.UI.Main {
    public partial class frmSignatureDevice : frmBase {

        /// <summary>
        /// Normal means no row is being edited and the fields are read-only, EditNew is an unsaved
        /// new row, and EditOld is a row picked from the list.
        /// </summary>
        enum WindowMode {
            Normal = 1,
            EditNew = 2,
            EditOld = 3
        }

        /// <summary>
        /// Replaced on every RefreshData, so rows taken from an earlier DataSet no longer belong to
        /// it.
        /// </summary>
        private DataSet _ds;
        /// <summary>
        /// Set around each RefreshData so the selection events raised while the list is rebound do
        /// not fill the fields or change the mode.
        /// </summary>
        private bool _loading;
        /// <summary>
        /// Set only by the list selection handler; read by validation, save and delete in EditOld
        /// mode.
        /// </summary>
        private DataRowView _selectedRow;
        /// <summary>
        /// Limits which rows are fetched and is written into each new row.
        /// </summary>
        private int _computerID;

        private OPUS.Global.OpusGlobal _opusGlobal = OpusGlobal.Instance();
        private WindowMode _winState = WindowMode.Normal;

        public frmSignatureDevice() {
            InitializeComponent();
        }

        private void frmSignatureDevice_Load(object sender, EventArgs e) {
            if (DesignMode) return;

            Translate();


            _computerID = _opusGlobal.ActiveComputer.ComputerID;

            // The selection handler is suppressed during binding, so the first row is selected and
            // shown explicitly below.
            _loading = true;
            this.RefreshData();
            _loading = false;

            if (_ds.Tables["SignatureDevice"].Rows.Count == 0) {
                btnNew_Click(this, null);

            } else {
                int signatureID = (int)((DataTable)listConfigurations.DataSource).Rows[0]["SignatureDeviceID"];
                listConfigurations.SelectedValue = signatureID;

                // Called directly because setting SelectedValue to an item that is already
                // selected may raise no event.
                listConfigurations_SelectedIndexChanged(sender, e);
            }
        }

        private void Translate() {
            this.Text = Properties.Resources.frmSignatureDevice_Text;
            grpBox1.Text = Properties.Resources.frmSignatureDevice_Settings;
            lblName.Text = Properties.Resources.frmSignatureDevice_Name + ":";
            lblDescription.Text = Properties.Resources.frmSignatureDevice_Description + ":";
            lblInkWidth.Text = Properties.Resources.frmSignatureDevice_InkWidth + ":";
            lblInkColor.Text = Properties.Resources.frmSignatureDevice_InkColor + ":";
            lblBackColor.Text = Properties.Resources.frmSignatureDevice_BackColor + ":";
            btnInkColor.Text = Properties.Resources.frmSignatureDevice_PickInkColor;
            btnBackColor.Text = Properties.Resources.frmSignatureDevice_PickBackColor;
            btnClose.Text = Properties.Resources.ResText_Close;
        }

        private void RefreshData() {
            SignatureDeviceFetcher signatureDeviceFetcher = new SignatureDeviceFetcher();
            _ds = signatureDeviceFetcher.GetSignatureDevices(_computerID);

            listConfigurations.DataSource = _ds.Tables["SignatureDevice"];
            listConfigurations.DisplayMember = "Name";
            listConfigurations.ValueMember = "SignatureDeviceID";
        }

        private void SetEnabled() {
            // Both edit modes unlock the fields; only the button and list states differ between
            // them.
            bool enabled = (_winState != WindowMode.Normal);

            txtName.Enabled = enabled;
            txtDescription.Enabled = enabled;
            txtX.Enabled = enabled;
            txtY.Enabled = enabled;
            txtInkWidth.Enabled = enabled;
            btnBackColor.Enabled = enabled;
            btnInkColor.Enabled = enabled;
            txtBackColor.Enabled = enabled;
            txtInkColor.Enabled = enabled;

            if (_winState == WindowMode.EditNew) {
                btnNew.Enabled = false;
                btnSave.Enabled = true;
                btnDelete.Enabled = true;
                // Close and the list are locked while a new row is unsaved, so it cannot be left
                // by picking another item.
                btnClose.Enabled = false;
                listConfigurations.Enabled = false;

            } else if (_winState == WindowMode.EditOld) {
                btnNew.Enabled = true;
                // Stays off until TextChanged turns it on after the user edits a field.
                btnSave.Enabled = false;
                btnDelete.Enabled = true;
                btnClose.Enabled = true;
                listConfigurations.Enabled = true;

            } else {
                btnNew.Enabled = true;
                btnSave.Enabled = false;
                btnDelete.Enabled = false;
                btnClose.Enabled = true;
                listConfigurations.Enabled = true;
            }
        }

        /// <summary>
        /// Reads the stored integer with red in the low byte, green in the next and blue in bits 16
        /// to 23; for example 255 gives red 255, green 0, blue 0, with alpha 255. Negative values
        /// are treated as 0, which gives black.
        /// </summary>
        private Color GetColorFromInt(int argb) {
            if (argb < 0) {
                argb = 0;
            }
            int byte3 = (argb & 0xFF0000) >> 16;
            int byte2 = (argb & 0xFF00) >> 8;    // Green

            return Color.FromArgb(argb & 0xFF, byte2, byte3);
        }

        private int ColorToInt(Color color) {
            // Shift binds tighter than OR, so this packs R, G and B in the same layout
            // GetColorFromInt reads; alpha is dropped.
            return color.R | color.G << 8 | color.B << 16;
        }
        private void ChangeColor(OpusTextBox textBox) {
            ColorDialog aa = new ColorDialog();

            int currentColor = 0;
            // If the text is empty or not a number, currentColor stays 0 and the dialog opens on
            // black.
            int.TryParse(textBox.Text.ToString(), out currentColor);

            aa.Color = GetColorFromInt(currentColor);


            if (aa.ShowDialog() == DialogResult.OK) {
                Color t = aa.Color;

                currentColor = ColorToInt(t);

                // Written only on OK; the text change then fires TextChanged, which turns on Save.
                textBox.Text = currentColor.ToString();
            }
        }

        private void btnInkColor_Click(object sender, EventArgs e) {
            ChangeColor(this.txtInkColor);
        }

        private void btnBackColor_Click(object sender, EventArgs e) {
            ChangeColor(this.txtBackColor);
        }

        private void btnNew_Click(object sender, EventArgs e) {
            _winState = WindowMode.EditNew;
            // SetEnabled runs before the fields are filled; in EditNew it already turns on Save,
            // so the TextChanged events below change nothing.
            this.SetEnabled();
            ClearFields();
         
            this.txtX.Text = "400";
            this.txtY.Text = "200";
            // Uses a comma because SaveConfiguration turns commas into points before parsing.
            this.txtInkWidth.Text = "0,5";
            this.txtInkColor.Text = "16711680";
            this.txtBackColor.Text = "16777215"; //white


        }

        private void btnDelete_Click(object sender, EventArgs e) {
            // The mode is checked first so _selectedRow is set before its name is read; the
            // connection check runs only after the user answers Yes.
            if (_winState == WindowMode.EditOld && UserMessage.ShowQuestionYesCancel(string.Format(Properties.Resources.frmSignatureDevice_DeleteQuestion, _selectedRow["Name"].ToString())) == DialogResult.Yes && DeleteConfigurationOK()) {
                DeleteConfiguration();
                _winState = WindowMode.Normal;
                this.SetEnabled();
                ClearFields();
            }
        }

        private void ClearFields() {
            txtName.Text = "";
            txtDescription.Text = "";
            txtX.Text = "";
            txtY.Text = "";
            txtInkWidth.Text = "";
            txtInkColor.Text = "";
            txtBackColor.Text = "";
        }

        private void btnSave_Click(object sender, EventArgs e) {
            // Validation shows its own warning and returns false, so nothing is saved and the mode
            // stays unchanged.
            if (_winState != WindowMode.Normal && ValidateConfiguration()) {
                SaveConfiguration();
            }
        }

        private bool ValidateConfiguration() {
            if (string.IsNullOrWhiteSpace(txtName.Text)) {
                UserMessage.ShowWarning(Properties.Resources.frmSignatureDevice_ConfigurationNameMissing);
                return false;
            }
            if (string.IsNullOrWhiteSpace(txtX.Text) ||
                string.IsNullOrWhiteSpace(txtY.Text) ||
                string.IsNullOrWhiteSpace(txtInkWidth.Text) ||
                string.IsNullOrWhiteSpace(txtInkColor.Text) ||
                string.IsNullOrWhiteSpace(txtBackColor.Text)) {
                UserMessage.ShowWarning(Properties.Resources.frmSignatureDevice_ConfigurationParametersMissing);
                return false;
            }
           
            // Names are compared case-insensitively; the typed name is trimmed but stored names
            // are not.
            string name = txtName.Text.Trim().ToUpper();
            foreach (DataRow dr in _ds.Tables[0].Rows) {
                // In EditOld the row being edited is skipped so keeping its own name is allowed;
                // in EditNew the first test is true, so _selectedRow, which may be null, is never
                // read.
                if (_winState != WindowMode.EditOld || dr != _selectedRow.Row) {
                    if (dr["Name"].ToString().ToUpper() == name) {
                        UserMessage.ShowWarning(Properties.Resources.frmSignatureDevice_ConfigurationNameExists);
                        return false;
                    }
                }
            }
            return true;
        }

        private void SaveConfiguration() {
            int x = 0;
            int y = 0;
            float inkWidth = 0.5f;
            int inkColor = 0;
            int backColor = 0;


            int.TryParse(txtX.Text, out x);
            int.TryParse(txtY.Text, out y);
            // Commas are turned into points and parsed with the invariant culture, so either is
            // read as the decimal separator whatever the current culture. If parsing fails,
            // TryParse sets inkWidth to 0, not 0.5.
            float.TryParse(txtInkWidth.Text.Replace(",", "."), NumberStyles.Float, CultureInfo.InvariantCulture, out inkWidth);
            int.TryParse(txtInkColor.Text, out inkColor);
            int.TryParse(txtBackColor.Text, out backColor);


            string name = txtName.Text.Trim();
            string description = txtDescription.Text.Trim();

            var signatureModifier = new SignatureDeviceModifier { LoginInfo = _opusGlobal.LoginInfo };

            if (_winState == WindowMode.EditNew) {
                DataRow dr = _ds.Tables["SignatureDevice"].NewRow();
                dr["Date"] = DateTime.Now;
                dr["Name"] = name;
                dr["Description"] = description;
                dr["X"] = x;
                dr["Y"] = y;
                dr["InkWidth"] = inkWidth;
                dr["InkColor"] = inkColor;
                dr["BackColor"] = backColor;
                dr["Computer_ID"] = _computerID;

                _ds.Tables["SignatureDevice"].Rows.Add(dr);
                // Only added rows are sent, so the new row goes out without any other pending
                // change.
                DataSet dsAdd = _ds.GetChanges(DataRowState.Added);

                signatureModifier.SaveNewSignatureDevice(dsAdd);

            } else {
                DataRow row = _selectedRow.Row;
                row["Name"] = name;
                row["Description"] = description;
                row["X"] = x;
                row["Y"] = y;
                row["InkWidth"] = inkWidth;
                row["InkColor"] = inkColor;
                row["BackColor"] = backColor;

                // Sends every pending change in the DataSet, which after a fresh RefreshData is
                // just this row's edits.
                DataSet dsChanges = _ds.GetChanges();
                signatureModifier.UpdateSignatureDevice(dsChanges);
            }

            _loading = true;
            this.RefreshData();
            _loading = false;


            // Finds the saved row by its trimmed name, which validation keeps unique, and selects
            // it so the form returns to EditOld with fresh data.
            foreach (DataRowView drv in listConfigurations.Items) {
                if (drv["Name"].ToString() == name) {
                    listConfigurations.SelectedItem = drv;
                    listConfigurations_SelectedIndexChanged(this, null);
                    break;
                }
            }
        }

        private bool DeleteConfigurationOK() {
            int signatureID = (int)_selectedRow.Row["SignatureDeviceID"];
            // A device that this check reports as connected on this computer cannot be deleted;
            // the user gets an error and the row stays.
            var connectedDevice = new SignatureDeviceFetcher().IsConnectedSignatureDevice(signatureID, _computerID);

            if (connectedDevice) {
                UserMessage.ShowError(Properties.Resources.frmSignatureDevice_DeleteError);
                return false;
            }
            return true;
        }

        private void DeleteConfiguration() {
            var signatureModifier = new SignatureDeviceModifier { LoginInfo = _opusGlobal.LoginInfo };

            if (_winState == WindowMode.EditOld) {
                // Delete only marks the row, so GetChanges picks it up as a deleted row for the
                // modifier.
                _selectedRow.Row.Delete();

                DataSet dsChanges = _ds.GetChanges();
                signatureModifier.DeleteSignatureDevice(dsChanges);

            }

            // With _loading set, the rebinding selects nothing in the form, so after a delete the
            // fields stay cleared in Normal mode until the user picks an item.
            _loading = true;
            this.RefreshData();
            _loading = false;
        }

        private void listConfigurations_SelectedIndexChanged(object sender, EventArgs e) {
            try {
                // Ignores events while the list is reloading, and also when it is empty or has no
                // selection.
                if (_loading || listConfigurations.Items.Count == 0 || listConfigurations.SelectedItem == null)
                    return;

                _winState = WindowMode.EditOld;

                DataRowView row = (DataRowView)listConfigurations.SelectedItem;
                // Kept so validation, save and delete work on this same row.
                _selectedRow = row;

                txtName.Text = row["Name"].ToString();
                txtDescription.Text = row["Description"].ToString();
                txtX.Text = row["X"].ToString();
                txtY.Text = row["Y"].ToString();
                // Shown with a comma to match the format SaveConfiguration reads back; for example
                // 0.5 is displayed as 0,5.
                txtInkWidth.Text = row["InkWidth"].ToString().Replace(".", ",");
                txtInkColor.Text = row["InkColor"].ToString();
                txtBackColor.Text = row["BackColor"].ToString();
               
                // Runs after the fields are filled because each assignment fires TextChanged and
                // turns on Save; SetEnabled then turns it off again for EditOld.
                SetEnabled();

            } catch (Exception ex) {
                UserMessage.ShowError("Error in listConfigurations_SelectedIndexChanged:" + ex.Message);
            }
        }

        /// <summary>
        /// Handles TextChanged for all editable text boxes, so any change to them, typed or set by
        /// code, turns on Save.
        /// </summary>
        private void TextChanged(object sender, EventArgs e) {
            if (!btnSave.Enabled) {
                btnSave.Enabled = true;
            }
        }
    }
}
