/*
 * Shows a modal dialog that lets the user pick one of the program's languages and hands the chosen
 * culture back to the caller. A caller must use one of the ref ShowDialog overloads, which copy
 * the incoming culture into _cultureInfo before the form loads. The Load handler then fills the
 * combo box and preselects the matching language, recording that position. Each later selection
 * rebuilds _cultureInfo, and the OK handler asks for confirmation only when the position differs
 * from the recorded one. The caller's culture is replaced only when the dialog ends with OK.
 */
#region Using Directives
using System;
using System.Data;
using System.Diagnostics;
using System.Windows.Forms;
using System.Globalization;
using System.Collections.Generic;

using OPUS.General;
using OPUS.Main;
using OPUS.UI.General;
using OPUS.UI.Main.Properties;
#endregion

namespace OPUS.UI.Main
{
    public class frmChangeLanguage : UI.General.frmBase
    {
        #region -- Private/protected fields ---

        /// <summary>
        /// While true, cboLanguage_SelectedIndexChanged ignores selection changes, so filling the
        /// list does not overwrite _cultureInfo.
        /// </summary>
        private bool _updatingData = false;
        /// <summary>
        /// Working culture: seeded by ShowDialog and replaced on each user selection; it must be
        /// set before Load, because FillLanguageComboBox reads its IetfLanguageTag.
        /// </summary>
        private CultureInfo _cultureInfo;
        /// <summary>
        /// Position selected right after filling; cmdOK_Click compares against it to tell whether a
        /// new language was picked.
        /// </summary>
        private int _initialIndex;
        /// <summary>
        /// Format string with one {0} slot for the chosen language name, set in Translate.
        /// </summary>
        private string _resContinueQuestion = "";

        #endregion

        #region -- Public methods ---

        public frmChangeLanguage()
        {
            InitializeComponent();
            Translate();
        }

        private void frmChangeLanguage_Load(System.Object sender, System.EventArgs e)
        {
            try
            {
                Initialize();
                cboLanguage.Select();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        //---------------------------------- second stage -------------------------------------

        private void Initialize()
        {
            try
            {
                _updatingData = true;

                // The finally below clears the flag even if filling throws.
                FillLanguageComboBox();
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                HandleError(ex);
            }
            finally
            {
                // Always set the updating of data flag to false!
                _updatingData = false;
            }
        }

        private void FillLanguageComboBox()
        {
            if (cboLanguage.DropDownStyle != ComboBoxStyle.DropDownList) { cboLanguage.DropDownStyle = ComboBoxStyle.DropDownList; }

            // Binding the data source can raise SelectedIndexChanged; the flag is still true here,
            // so those events are ignored.
            LoadCboLanguage(ref cboLanguage);

            // The flag is cleared on purpose while choosing the start position, so the change
            // handler runs and rebuilds _cultureInfo from the chosen item; the saved value is
            // restored afterwards.
            bool propUpdatingData = _updatingData;
            _updatingData = false;

            if (cboLanguage.Items.Count > 0)
            {
                // IndexOfCulture returns 0 when nothing matches, so an unknown culture ends up on
                // the first item.
                int index = IndexOfCulture(cboLanguage, _cultureInfo.IetfLanguageTag);

                cboLanguage.SelectedIndex = -1; // Ellers virker det ikke!
                if (index != -1) { cboLanguage.SelectedIndex = index; }
                else { cboLanguage.SelectedIndex = 0; }
            }
            else
            {
                if (cboLanguage.SelectedIndex != -1) { cboLanguage.SelectedIndex = -1; }
            }

            // Stays -1 when the list is empty.
            _initialIndex = cboLanguage.SelectedIndex;

            _updatingData = propUpdatingData;
        }

        /// <summary>
        /// Builds one item per OpusCountry value except Unknown and Max, in the order
        /// Enum.GetValues yields them, with ID holding the enum's int value and the display text
        /// taken from GetLanguage.
        /// </summary>
        public static void LoadCboLanguage(ref OpusComboBox cbo)
        {
            cbo.Items.Clear();
            cbo.Text = "";

            List<CboItemOpus> ciolList = new List<CboItemOpus>();

            foreach (int code in Enum.GetValues(typeof(OpusCountry)))
            {
                OpusCountry c = (OpusCountry)code;
                switch (c)
                {
                    case (OpusCountry.Unknown):
                        break;

                    case (OpusCountry.Max):
                        break;

                    default:
                        string stringToDisplay = OPUS.General.Functions.GetLanguage(c);
                        CboItemOpus cio = new CboItemOpus(code, stringToDisplay);
                        ciolList.Add(cio);
                        break;
                }
            }

            cbo.DataSource = ciolList;
            cbo.DisplayMember = "DisplayedName";
            cbo.ValueMember = "ID";
        }

        /// <summary>
        /// Linear search over the bound items for the first whose country maps to the given tag;
        /// for example, a match on the third item returns 2, and no match returns 0.
        /// </summary>
        public static int IndexOfCulture(OpusComboBox cbo, string culture)
        {
            int index = 0;
            int i = 0;

            foreach (CboItemOpus cio in cbo.Items)
            {
                if (OPUS.General.Functions.GetCulture((OPUS.Main.OpusCountry)(cio.ID)) == culture)
                {
                    index = i;
                    break;
                }
                else { i += 1; }
            }

            return index;
        }

        //------------------------------------------------------------------------------------

        public DialogResult ShowDialog(ref CultureInfo rCultureInfo)
        {
            // With user override off, the copy ignores any user-customised settings for that
            // culture.
            bool useUserOverride = false;
            _cultureInfo = new CultureInfo(rCultureInfo.IetfLanguageTag, useUserOverride);

            DialogResult dlgRes = base.ShowDialog();

            if (dlgRes == DialogResult.OK)
            {
                // On Cancel, or when the dialog closes any other way, the caller keeps its
                // original culture even if the user browsed other languages.
                rCultureInfo = _cultureInfo;
            }

            return dlgRes;
        }

        public DialogResult ShowDialog(IWin32Window owner, ref CultureInfo rCultureInfo)
        {
            bool useUserOverride = false;
            _cultureInfo = new CultureInfo(rCultureInfo.IetfLanguageTag, useUserOverride);

            DialogResult dlgRes = base.ShowDialog(owner);

            if (dlgRes == DialogResult.OK)
            {
                rCultureInfo = _cultureInfo;
            }

            return dlgRes;
        }

        #endregion

        #region -- Events ---

        private void cboLanguage_SelectedIndexChanged(System.Object sender, System.EventArgs e)
        {
            if (_updatingData == true) { return; }
            if (cboLanguage.SelectedIndex == -1) { return; }

            // Only an int value can be cast to OpusCountry; any other SelectedValue leaves
            // _cultureInfo unchanged.
            if (cboLanguage.SelectedValue.GetType() == typeof(int))
            {
                string selectedCulture = OPUS.General.Functions.GetCulture((OPUS.Main.OpusCountry)(cboLanguage.SelectedValue));
                bool useUserOverride = false;
                _cultureInfo = new CultureInfo(selectedCulture, useUserOverride);
            }
        }

        private void cmdOK_Click(object sender, System.EventArgs e)
        {
            try
            {
                if ((cboLanguage.SelectedIndex != -1) && (cboLanguage.SelectedIndex != _initialIndex))
                {
                    // Det er valgt et nyt sprog:
                    string mes = String.Format(_resContinueQuestion, cboLanguage.Text);
                    // Yes accepts and No closes with Cancel; any other answer leaves the dialog
                    // open so the user can pick again.
                    DialogResult dlgRes = UserMessage.ShowWarningQuestionCancel(this, mes);
                    this.Refresh();

                    if (dlgRes == DialogResult.Yes)
                    {
                        DialogResult = DialogResult.OK;
                        this.Close();
                    }
                    else if (dlgRes == DialogResult.No)
                    {
                        DialogResult = DialogResult.Cancel;
                        this.Close();
                    }
                }
                else
                {
                    // An unchanged language closes with OK without asking.
                    DialogResult = DialogResult.OK;
                    this.Close();
                }

            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
            }
        }

        public override void Translate()
        {
            try
            {
                // Looks up the title in the neutral resources; when it differs from the
                // current-language title, the caption shows both, for example "current title
                // (neutral title)".
                string res = Resources.ResourceManager.GetString("frmChangeLanguage_Text", new CultureInfo(""));
                if (res != Resources.frmChangeLanguage_Text)
                {
                    this.Text = String.Format("{0} ({1})", Resources.frmChangeLanguage_Text, res);
                }
                else
                {
                    this.Text = Resources.frmChangeLanguage_Text;
                }

                lblLanguage.Text = Resources.frmChangeLanguage_lblLanguage_Text + ":";

                cmdOK.Text = UI.General.Properties.Resources.cmdOK_Text;
                cmdCancel.Text = UI.General.Properties.Resources.cmdCancel_Text;

                // Turns the two-character sequence backslash-n in the resource text into real line
                // breaks for the message box.
                _resContinueQuestion = Resources.frmChangeLanguage_resContinueQuestion.Replace("\\n", "\n");
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
            }
        }

        #endregion

        #region -- Windows Form Designer generated code ---

        private UI.General.OpusComboBox cboLanguage;
        public UI.General.OpusButton cmdCancel;
        public UI.General.OpusButton cmdOK;
        private UI.General.OpusLabel lblLanguage;

        private void InitializeComponent()
        {
            cboLanguage = new UI.General.OpusComboBox();
            cmdCancel = new UI.General.OpusButton();
            cmdOK = new UI.General.OpusButton();
            lblLanguage = new UI.General.OpusLabel();
            ((System.ComponentModel.ISupportInitialize)this.errorProvider).BeginInit();
            this.SuspendLayout();
            // 
            // cboLanguage
            // 
            this.errorProvider.SetAllowEmpty(this.cboLanguage, true);
            this.cboLanguage.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) | System.Windows.Forms.AnchorStyles.Right)));
            this.cboLanguage.DropDownHeight = 60;
            this.cboLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboLanguage, UI.General.FieldType.String);
            this.cboLanguage.FormattingEnabled = true;
            this.cboLanguage.IntegralHeight = false;
            this.cboLanguage.Location = new System.Drawing.Point(13, 39);
            this.errorProvider.SetMaxSize(this.cboLanguage, 0);
            this.errorProvider.SetMinSize(this.cboLanguage, 0);
            this.cboLanguage.Name = "cboLanguage";
            this.cboLanguage.Size = new System.Drawing.Size(317, 21);
            this.cboLanguage.TabIndex = 1;
            this.cboLanguage.SelectedIndexChanged += new System.EventHandler(this.cboLanguage_SelectedIndexChanged);
            // 
            // cmdCancel
            // 
            this.cmdCancel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdCancel.BackColor = System.Drawing.Color.Transparent;
            this.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default;
            this.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.cmdCancel.DockingControl = null;
            this.permissionProvider.SetEntity(this.cmdCancel, OPUS.Main.Entity.None);
            this.cmdCancel.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText;
            this.cmdCancel.Location = new System.Drawing.Point(255, 110);
            this.cmdCancel.Name = "cmdCancel";
            this.permissionProvider.SetPermission(this.cmdCancel, OPUS.Main.Permission.None);
            this.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.cmdCancel.Size = new System.Drawing.Size(75, 32);
            this.cmdCancel.TabIndex = 3;
            this.cmdCancel.Text = "Cancel";
            this.cmdCancel.UseVisualStyleBackColor = false;
            // 
            // cmdOK
            // 
            this.cmdOK.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdOK.BackColor = System.Drawing.Color.Transparent;
            this.cmdOK.Cursor = System.Windows.Forms.Cursors.Default;
            this.cmdOK.DockingControl = null;
            this.permissionProvider.SetEntity(this.cmdOK, OPUS.Main.Entity.None);
            this.cmdOK.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText;
            this.cmdOK.Location = new System.Drawing.Point(175, 110);
            this.cmdOK.Name = "cmdOK";
            this.permissionProvider.SetPermission(this.cmdOK, OPUS.Main.Permission.None);
            this.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.cmdOK.Size = new System.Drawing.Size(75, 32);
            this.cmdOK.TabIndex = 2;
            this.cmdOK.Text = "OK";
            this.cmdOK.UseVisualStyleBackColor = false;
            this.cmdOK.Click += new System.EventHandler(this.cmdOK_Click);
            // 
            // lblLanguage
            // 
            this.lblLanguage.Location = new System.Drawing.Point(10, 10);
            this.lblLanguage.Name = "lblLanguage";
            this.lblLanguage.Size = new System.Drawing.Size(74, 16);
            this.lblLanguage.TabIndex = 0;
            this.lblLanguage.Text = "Language:";
            // 
            // frmChangeLanguage
            // 
            this.AcceptButton = this.cmdOK;
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.CancelButton = this.cmdCancel;
            this.ClientSize = new System.Drawing.Size(342, 152);
            this.Controls.Add(this.lblLanguage);
            this.Controls.Add(this.cmdCancel);
            this.Controls.Add(this.cmdOK);
            this.Controls.Add(this.cboLanguage);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MinimumSize = new System.Drawing.Size(350, 186);
            this.Name = "frmChangeLanguage";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Change language";
            this.Load += new System.EventHandler(this.frmChangeLanguage_Load);
            ((System.ComponentModel.ISupportInitialize)this.errorProvider).EndInit();
            this.ResumeLayout(false);
        }

        #endregion
    }
}
