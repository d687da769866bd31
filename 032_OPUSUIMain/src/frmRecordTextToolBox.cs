/*
 * Settings dialog with two check boxes that are read from and written to the global settings store
 * under the client main panel ID. Labels are translated once in the constructor, and the stored
 * values are loaded each time the Load event fires. OK writes the values back before closing,
 * while Cancel closes without saving.
 */
using System;
using System.Windows.Forms;

namespace OPUS.UI.Main
{
    /// <summary>
    /// Summary description for frmRecordTextToolBox
    /// </summary>
    public class frmRecordTextToolBox : OPUS.UI.General.frmBase
    {
        private OPUS.UI.General.OpusCheckBox chkFourRows;
        private OPUS.UI.General.OpusButton _cmdCancel;
        private OPUS.UI.General.OpusButton _cmdOk;
        private OPUS.UI.General.OpusCheckBox chkShowVAT;

        #region Construction

        public frmRecordTextToolBox()
        {
            //
            // Required for Windows Form Designer support
            //
            InitializeComponent();
            // Translate runs after InitializeComponent because it overwrites the designer texts of
            // controls that must already exist.
            Translate();
        }

        #endregion

        #region Event handling

        private void frmRecordTextToolBox_Load(object sender, System.EventArgs e)
        {
            // Loading in the Load event rather than the constructor means the boxes show the
            // stored values as they are when the form is shown.
            Initialize();
        }

        #endregion

        #region Initialize

        private void Initialize()
        {
            LoadSettings();
        }

        #endregion

        #region OK Button

        /// <summary>
        /// Also triggered by Enter, since _cmdOk is the form's AcceptButton.
        /// </summary>
        private void _cmdOk_Click(object sender, System.EventArgs e)
        {
            SaveSettings();
            DialogResult = DialogResult.OK;
            Close();
        }

        #endregion

        #region Cancel Button

        /// <summary>
        /// Also triggered by Esc through CancelButton; nothing is written, so the next load shows
        /// the stored values again.
        /// </summary>
        private void _cmdCancel_Click(System.Object sender, System.EventArgs e)
        {
            DialogResult = DialogResult.Cancel;
            Close();
        }

        #endregion

        #region Load/Save Settings

        private void LoadSettings()
        {
            // get global reference
            OPUS.Global.OpusGlobal oGlobal = OPUS.Global.OpusGlobal.Instance();

            // restore the FourRows setting
            bool fourRows = (bool)oGlobal.Setting.GetSetting((short)OPUS.Global.OpusGlobal.PanelIDs.frmClientMain, (byte)OPUS.Global.OpusGlobal.SettingIDs.DisableFourRowsText);
            // SaveSettings writes Checked back under this same key, so the value round-trips
            // unchanged.
            chkFourRows.Checked = fourRows;

            // restore the ShowVAT setting
            bool showVAT = (bool)oGlobal.Setting.GetSetting((short)OPUS.Global.OpusGlobal.PanelIDs.frmClientMain, (byte)OPUS.Global.OpusGlobal.SettingIDs.RecordTxtToolBox_ShowWAT);
            chkShowVAT.Checked = showVAT;
        }

        private void SaveSettings()
        {
            OPUS.Global.OpusGlobal oGlobal = OPUS.Global.OpusGlobal.Instance();

            // store the FourRows setting
            bool fourRows = chkFourRows.Checked;
            oGlobal.Setting.SaveSetting(((short)OPUS.Global.OpusGlobal.PanelIDs.frmClientMain), (byte)OPUS.Global.OpusGlobal.SettingIDs.DisableFourRowsText, fourRows);

            // store the ShowVAT setting
            bool showVAT = chkShowVAT.Checked;
            oGlobal.Setting.SaveSetting(((short)OPUS.Global.OpusGlobal.PanelIDs.frmClientMain), (byte)OPUS.Global.OpusGlobal.SettingIDs.RecordTxtToolBox_ShowWAT, showVAT);
        }

        #endregion

        #region Translate

        /// <summary>
        /// Each label comes from a resource string; if one lookup throws, the exception is only
        /// traced and the labels after it keep their designer texts.
        /// </summary>
        public override void Translate()
        {
            try
            {

                Text = OPUS.UI.Main.Properties.Resources.frmRecordTextToolBox_Text;
                _cmdOk.Text = OPUS.UI.General.Properties.Resources.cmdOK_Text;
                _cmdCancel.Text = OPUS.UI.General.Properties.Resources.cmdCancel_Text;
                chkFourRows.Text = OPUS.UI.Main.Properties.Resources.frmRecordTexts_four_row_checkbox_Text;
                chkShowVAT.Text = OPUS.UI.Main.Properties.Resources.frmPriceList_grdPrices_Col_Vat;

            }
            catch (Exception e)
            {
                System.Diagnostics.Trace.WriteLine("Exception: " + e.Message);
            }
        }

        #endregion

        #region Windows Form Designer generated code

        /// <summary>
        /// Builds the controls, wires the Click and Load handlers, and gives both buttons the
        /// permission entity Nothing with ReadOnly permission.
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmRecordTextToolBox));
            this.chkFourRows = new OPUS.UI.General.OpusCheckBox();
            this._cmdCancel = new OPUS.UI.General.OpusButton();
            this._cmdOk = new OPUS.UI.General.OpusButton();
            this.chkShowVAT = new OPUS.UI.General.OpusCheckBox();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.SuspendLayout();
            // 
            // chkFourRows
            // 
            this.chkFourRows.DockingControl = null;
            this.chkFourRows.Location = new System.Drawing.Point(12, 12);
            this.chkFourRows.Name = "chkFourRows";
            this.chkFourRows.Size = new System.Drawing.Size(304, 20);
            this.chkFourRows.TabIndex = 0;
            this.chkFourRows.Text = "Create four rows for surface related treatments.";
            this.chkFourRows.UseVisualStyleBackColor = false;
            // 
            // _cmdCancel
            // 
            this._cmdCancel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this._cmdCancel.DockingControl = null;
            permissionProvider.SetEntity(this._cmdCancel, OPUS.Main.Entity.Nothing);
            this._cmdCancel.Location = new System.Drawing.Point(269, 65);
            this._cmdCancel.Name = "_cmdCancel";
            permissionProvider.SetPermission(this._cmdCancel, OPUS.Main.Permission.ReadOnly);
            this._cmdCancel.Size = new System.Drawing.Size(76, 24);
            this._cmdCancel.TabIndex = 3;
            this._cmdCancel.Text = "Cancel";
            this._cmdCancel.Click += new System.EventHandler(this._cmdCancel_Click);
            // 
            // _cmdOk
            // 
            this._cmdOk.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this._cmdOk.DockingControl = null;
            permissionProvider.SetEntity(this._cmdOk, OPUS.Main.Entity.Nothing);
            this._cmdOk.Location = new System.Drawing.Point(189, 65);
            this._cmdOk.Name = "_cmdOk";
            permissionProvider.SetPermission(this._cmdOk, OPUS.Main.Permission.ReadOnly);
            this._cmdOk.Size = new System.Drawing.Size(76, 24);
            this._cmdOk.TabIndex = 2;
            this._cmdOk.Text = "OK";
            this._cmdOk.Click += new System.EventHandler(this._cmdOk_Click);
            // 
            // chkShowVAT
            // 
            this.chkShowVAT.DockingControl = null;
            this.chkShowVAT.Location = new System.Drawing.Point(10, 39);
            this.chkShowVAT.Name = "chkShowVAT";
            this.chkShowVAT.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.chkShowVAT.Size = new System.Drawing.Size(304, 20);
            this.chkShowVAT.TabIndex = 1;
            this.chkShowVAT.Text = "VAT";
            // 
            // frmRecordTextToolBox
            // 
            this.AcceptButton = this._cmdOk;
            this.CancelButton = this._cmdCancel;
            this.ClientSize = new System.Drawing.Size(354, 98);
            this.Controls.Add(this.chkShowVAT);
            this.Controls.Add(this._cmdOk);
            this.Controls.Add(this._cmdCancel);
            this.Controls.Add(this.chkFourRows);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "frmRecordTextToolBox";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Settings";
            this.Load += new System.EventHandler(this.frmRecordTextToolBox_Load);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.ResumeLayout(false);
        }

        #endregion
    }
}
