/*
 * Edits the prefix and start number from which accession numbers are composed, stored as settings
 * 1 and 2 of module 14000. The constructor reads both settings into the text boxes and keeps the
 * loaded values for comparison. Each text change rebuilds the preview label and enables OK only
 * when the text composes cleanly. On OK, unchanged values just close; otherwise Validate must pass
 * before Save writes both values and sets setting 3 to 0.
 */
using OPUS.UI.General;
using OPUS.Global;
using System;
using DataAccess = OPUS.DataAccess.Main;
using System.Windows.Forms;

namespace OPUS.UI.Main
{
    public partial class frmSectraPacsSetting : OPUS.UI.General.frmBase
    {
        private const int RadiologyModuleId = 14000;
        private const byte SectraPacsPrefixSettingId = 1;
        private const byte SectraPacsStartNumberSettingId = 2;
        private const byte SectraPacsLastNumberSettingId = 3;

        /// <summary>
        /// Values as loaded; cmdOK_Click compares against them to skip saving, and Validate treats
        /// both empty as first-time setup.
        /// </summary>
        private string _prefix;
        private string _startNumber;

        private OpusGlobal _opusGlobal = OpusGlobal.Instance();
        private OpusSetting _opusSetting = new OpusSetting(false);

        public frmSectraPacsSetting()
        {            
            InitializeComponent();
            Translate();

            _prefix = Convert.ToString(_opusSetting.GetSetting(RadiologyModuleId, SectraPacsPrefixSettingId));
            _startNumber = Convert.ToString(_opusSetting.GetSetting(RadiologyModuleId, SectraPacsStartNumberSettingId));
            // Assigning the text fires TextChanged, which refreshes the preview label; if the
            // loaded value is empty, no event fires and the label keeps the text set by Translate.
            txtPrefix.Text = _prefix;
            txtStartNumber.Text = _startNumber;
        }

        private void Translate()
        {
            this.Text = OPUS.UI.Main.Properties.Resources.frmSecraPacs_lblAccessionNumber_Text;
            lblPrefix.Text = OPUS.UI.Main.Properties.Resources.frmSectraPacs_lblPrefix+":";
            lblStartNumber.Text = OPUS.UI.Main.Properties.Resources.frmSectraPacs_lblStartNumber + ":";
            lblAccessionNumber.Text = OPUS.UI.Main.Properties.Resources.frmSecraPacs_lblAccessionNumber_Text+":";
            cmdCancel.Text = OPUS.UI.General.Properties.Resources.cmdCancel_Text;
        }

        private void cmdOK_Click(object sender, EventArgs e)
        {
            // Nothing was edited, so the form closes without any prompts or writes.
            if (_prefix == txtPrefix.Text && _startNumber == txtStartNumber.Text)
            {
                this.Close();
                return;
            }

            if (!Validate())
                return;

            Save();
            this.Close();
        }

        private bool Validate()
        {                        
            if (string.IsNullOrWhiteSpace(txtPrefix.Text))
            {
                UserMessage.ShowError(OPUS.UI.Main.Properties.Resources.frmSectraPacs_MissingPrefix);
                return false;
            }

            if(string.IsNullOrWhiteSpace(txtStartNumber.Text))
            {
                UserMessage.ShowError(OPUS.UI.Main.Properties.Resources.frmSectraPacs_MissingStartNumber);
                return false;
            }            

            long startNumber = -1;   
            if(!long.TryParse(txtStartNumber.Text, out startNumber))
            {
                UserMessage.ShowError(OPUS.UI.Main.Properties.Resources.frmSectraPacs_StartNumberNotNumeric);
                return false;
            }

            // Both stored values empty means no series exists yet, so the new values are accepted
            // without the availability, confirmation and code checks.
            if (string.IsNullOrWhiteSpace(_prefix) && string.IsNullOrWhiteSpace(_startNumber))
            {
                return true;
            }
            else
            {
                // Both the start number and the next one must be unused, e.g. prefix "RX" and 100
                // check "RX100" and "RX101"; the error message names only the first.
                string newAccessionNumber = txtPrefix.Text.Trim() + startNumber.ToString();
                string secondAccessionNumber = txtPrefix.Text.Trim() + (startNumber + 1).ToString();

                DataAccess.Main.RadiographicRequestFetcher fetcher = new DataAccess.Main.RadiographicRequestFetcher();
                fetcher.LoginInfo = _opusGlobal.LoginInfo;
                // Check if accession number is not used
                if (!fetcher.IsAccessionNumberAvailable(newAccessionNumber) ||
                    !fetcher.IsAccessionNumberAvailable(secondAccessionNumber))
                {
                    UserMessage.ShowError(string.Format(OPUS.UI.Main.Properties.Resources.frmSectraPacs_AccessionNumberAlreadyUsed, newAccessionNumber));
                    return false;
                }

                if (UserMessage.ShowWarningQuestionCancel(string.Format(OPUS.UI.Main.Properties.Resources.frmSectraPacs_ResetQuestion, newAccessionNumber)) != DialogResult.Yes)
                {
                    return false;
                }

                // Check day code
                string msg = string.Format("{0}\n\n{1}: {2}", OPUS.UI.Main.Properties.Resources.frmSectraPacs_msgToDayCode, OPUS.UI.Main.Properties.Resources.frmSectraPacs_ToDayCode, _opusGlobal.ActiveBusiness.BLID * 6);
                // The code shown to the user is BLID*6, but the expected answer also multiplies by
                // today's OLE Automation date, a day count; e.g. BLID 5 shows 30, and a date value
                // of 45000 makes the answer 1350000. The comparison is exact.
                double userCode = (double)(_opusGlobal.ActiveBusiness.BLID * 6 * DateTime.Today.ToOADate());

                string input = UserMessage.InputBox(this, OPUS.UI.Main.Properties.Resources.frmSectraPacs_Text, msg, "", HorizontalAlignment.Left, 170);
                double enteredCode;
                // Empty, non-numeric and unequal input all fail with the same warning.
                if (input.Length == 0 || !double.TryParse(input, out enteredCode) || userCode != enteredCode)
                {
                    UserMessage.ShowWarning(OPUS.UI.Main.Properties.Resources.frmSerctraPacs_InvalidCode);
                    return false;                    
                }
            }

            return true;
        }

        private void Save()
        {
            OpusSetting setting = new OpusSetting(false);
            setting.SaveSetting(RadiologyModuleId, SectraPacsPrefixSettingId, txtPrefix.Text.Trim());

            // Validate has already parsed this text, so reparsing stores the normalized number,
            // e.g. " 12" is saved as "12".
            long startNumber = -1;
            long.TryParse(txtStartNumber.Text, out startNumber);
            setting.SaveSetting(RadiologyModuleId, SectraPacsStartNumberSettingId, startNumber.ToString());

            // Setting 3 is set to 0 whenever a new prefix or start number is saved.
            setting.SaveSetting(RadiologyModuleId, SectraPacsLastNumberSettingId, 0);
        }

        private void txtPrefix_TextChanged(object sender, EventArgs e)
        {
            ShowAccessionNumber();
        }

        private void txtStartNumber_TextChanged(object sender, EventArgs e)
        {
            ShowAccessionNumber();
        }

        /// <summary>
        /// Builds the preview from the trimmed prefix plus the parsed start number, then compares
        /// it with the raw trimmed texts.
        /// </summary>
        private void ShowAccessionNumber()
        {
            string accessionNumber = txtPrefix.Text.Trim();

            long startNumber = -1;
            if (long.TryParse(txtStartNumber.Text, out startNumber))
            {
                accessionNumber += startNumber.ToString();                
            }

            lblAccessionNumber.Text = OPUS.UI.Main.Properties.Resources.frmSecraPacs_lblAccessionNumber_Text + ":" + accessionNumber;

            // A mismatch catches text that does not survive a round trip through long. For
            // example, "AB" with "0012" previews "AB12" against the raw "AB0012", and "AB" with
            // "12x" previews just "AB". Both cases turn the label red and disable OK. An empty
            // start number matches and keeps OK enabled.
            if (txtPrefix.Text.Trim() + txtStartNumber.Text.Trim() != accessionNumber)
            {
                lblAccessionNumber.ForeColor = System.Drawing.Color.Red;
                cmdOK.Enabled = false;
            }
            else
            {
                lblAccessionNumber.ForeColor = System.Drawing.SystemColors.ControlText;
                cmdOK.Enabled = true;
            }
        }
    }
}
