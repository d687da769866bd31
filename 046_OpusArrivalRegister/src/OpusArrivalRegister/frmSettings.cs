/*
 * Loads one setting group into the form, lets the user edit timing values, an exit code, a
 * background picture and per-language display texts, and writes the group back when saved. The
 * constructor fills the controls while the loading flag suppresses change tracking; after that
 * every tracked TextChanged sets updatingData. The three language buttons share one set of text
 * boxes: SaveText stores the boxes into the current language's keys before another language is
 * loaded. Save validates, copies the controls into _groupSettings and persists the whole group.
 * Starting the register may first ask to save or force a save, depending on unsaved edits and
 * whether a delay is stored.
 */
using System;
using System.Data;
using System.Windows.Forms;
using OPUS.UI.General;
using My.Resources;
using System.Diagnostics;
using System.ServiceProcess;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;

namespace OpusArrivalRegister
{
    public partial class frmSettings : frmBase
    {
        /// <summary>
        /// True until the constructor has filled the controls, so the TextChanged handlers ignore
        /// those programmatic assignments.
        /// </summary>
        bool loading = true;
        /// <summary>
        /// The setting group being edited; Save and SaveText write into it, and only
        /// SaveSettingGroup persists it.
        /// </summary>
        OPUS.General.GroupSetting _groupSettings;
        /// <summary>
        /// Selects which keys the shared text boxes show and SaveText writes to: Native uses keys
        /// 6, 7, 8 and 16, English 9, 10, 11 and 17, and Swedish 12, 13, 14 and 18.
        /// </summary>
        [Serializable]
        private enum LanguageEnum { Native, English, Swedish }
        /// <summary>
        /// Starts as Native, matching the keys that Initialize loads into the text boxes.
        /// </summary>
        private LanguageEnum selectedLanguage;
        /// <summary>
        /// Set by edits after loading and cleared by a successful Save;
        /// cmdStartArrivalRegister_Click uses it to decide whether to offer saving.
        /// </summary>
        private bool updatingData;
        /// <summary>
        /// Chooses the setting group in Initialize and the actor passed to RunInOpus.
        /// </summary>
        private int mode;

        /// <summary>
        /// The order matters: controls must exist before Initialize fills them, and loading is
        /// cleared only afterwards so the initial values do not count as edits.
        /// </summary>
        public frmSettings(int _mode)
        {
            mode = _mode;
            InitializeComponent();
            Initialize();
            Translate();
            loading = false;
        }

        private void Initialize()
        {
            try
            {
                cmdLocal.Text = "No";

                OPUS.Global.OpusSetting _opusSetting = new OPUS.Global.OpusSetting(false);

                // Mode 1 edits group 6001; every other mode value edits group 6000.
                if (mode == 1)
                    _groupSettings = _opusSetting.GetSettingGroup(6001);
                else
                    _groupSettings = _opusSetting.GetSettingGroup(6000);

                // Keys 1 to 4 and 15 feed the main fields; the greeting time is read through
                // Int16, so it is shown as a whole number.
                txtDelay.Text = _groupSettings[1].ValueToString();
                txtGreetingTime.Text = _groupSettings[2].ValueToInt16().ToString();
                txtPassword.Text = _groupSettings[3].ValueToString();
                txtExit.Text = _groupSettings[4].ValueToString() ;
                // Stored texts may hold the escape characters backslash r backslash n, which are
                // turned into real line breaks for the multiline boxes.
                txtGreeting.Text = _groupSettings[6].ValueToString().Replace("\\r\\n", "\r\n");
                txtCantNotFindPatient.Text = _groupSettings[8].ValueToString().Replace("\\r\\n", "\r\n");
                txtNoneAppointment.Text = _groupSettings[7].ValueToString().Replace("\r\n", "\r\n");
                txtPatientFound.Text = _groupSettings[16].ValueToString().Replace("\r\n", "\r\n");
                txtImagePath.Text = _groupSettings[15].ValueToString();

                // Key 5 holds the picture bytes; if they are missing or cannot be decoded, the
                // empty catch leaves imageBox without an image and nothing is reported.
                try
                {
                    Bitmap bitmap = new Bitmap(new MemoryStream(_groupSettings[5].ValueToByte()));
                    imageBox.Image = ScaleImage(bitmap);
                }
                catch
                {
                }
            }
            catch (Exception ex)
            {
                Trace.Write("Exception: " + ex.Message);
                HandleError(ex);
            }
        }

        /// <summary>
        /// Turns each pair of hex characters into one byte, so "0AFF" gives { 0x0A, 0xFF }; an odd
        /// length makes the last Substring run past the end and throw, and a non-hex pair throws a
        /// FormatException.
        /// </summary>
        public static byte[] ToByteArray(string HexString)
        {
            int NumberChars = HexString.Length;
            byte[] bytes = new byte[NumberChars / 2];
            for (int i = 0; i < NumberChars; i += 2)
            {
                bytes[i / 2] = byte.Parse(HexString.Substring(i, 2), System.Globalization.NumberStyles.HexNumber);
            }
            return bytes;
        }

        /// <summary>
        /// Stretches the image to exactly 110 by 112 pixels without keeping its aspect ratio;
        /// imageBox then zooms that result into its own 110 by 39 area.
        /// </summary>
        private Image ScaleImage(Image img)
        {
            Bitmap original = new Bitmap(img);
            Bitmap resized = new Bitmap(110, 112);
            Graphics g = Graphics.FromImage(resized);
            g.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.High;
            g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias;
            Rectangle destRect = new Rectangle(0, 0, 110, 112);
            g.DrawImage(original, destRect);
            return resized;
        }

        #region **********************  Event Handling  ************************
        /// <summary>
        /// Closes the form without calling Save, so nothing is written to the settings store.
        /// </summary>
        private void cmdCancel_Click(object sender, EventArgs e)
        {
            this.Dispose();
        }

        /// <summary>
        /// Copies the four text boxes into the keys of the current selectedLanguage in memory only;
        /// it must run before selectedLanguage changes, or the texts land in the other language's
        /// keys. The boxes hold real line breaks, and these are stored as they are.
        /// </summary>
        private void SaveText()
        {
            try
            {
                if (selectedLanguage == LanguageEnum.English)
                {
                    _groupSettings[9].Value = txtGreeting.Text;
                    _groupSettings[11].Value = txtCantNotFindPatient.Text;
                    _groupSettings[10].Value = txtNoneAppointment.Text;
                    _groupSettings[17].Value = txtPatientFound.Text;
                }
                else if (selectedLanguage == LanguageEnum.Swedish)
                {
                    _groupSettings[12].Value = txtGreeting.Text;
                    _groupSettings[14].Value = txtCantNotFindPatient.Text;
                    _groupSettings[13].Value = txtNoneAppointment.Text;
                    _groupSettings[18].Value = txtPatientFound.Text;
                }
                else
                {
                    _groupSettings[6].Value = txtGreeting.Text;
                    _groupSettings[8].Value = txtCantNotFindPatient.Text;
                    _groupSettings[7].Value = txtNoneAppointment.Text;
                    _groupSettings[16].Value = txtPatientFound.Text;
                }
            }
            catch (Exception ex)
            {
                Trace.Write("Exception: " + ex.Message);
                HandleError(ex);
            }
        }

        /// <summary>
        /// The form stays open when Save returns false, so the user can correct the input.
        /// </summary>
        private void cmdOK_Click(object sender, EventArgs e)
        {
            try
            {
                if (Save())
                {
                    this.Dispose();
                }
            }
            catch (Exception ex)
            {
                Trace.Write("Exception: " + ex.Message);
                HandleError(ex);
            }
        }

        /// <summary>
        /// Validation runs first so the Decimal and Int16 parses below see text that has already
        /// converted once. SaveText is called before SaveSettingGroup so the texts of the language
        /// on screen are included. The picture in key 5 is not set here; the picture handlers write
        /// it directly.
        /// </summary>
        private bool Save()
        {
            try
            {
                if (ValidateOK())
                {
                    _groupSettings[1].Value = Decimal.Parse(txtDelay.Text);
                    _groupSettings[2].Value = Int16.Parse(txtGreetingTime.Text);
                    _groupSettings[3].Value = txtPassword.Text;
                    _groupSettings[4].Value = txtExit.Text;
                    _groupSettings[15].Value = txtImagePath.Text;

                    SaveText();
                    OPUS.Global.OpusGlobal.Instance().Setting.SaveSettingGroup(_groupSettings);
                    updatingData = false;
                    return true;
                }
                return false;
            }
            catch (Exception ex)
            {
                Trace.Write("Exception: " + ex.Message);
                HandleError(ex);
                return false;
            }
        }

        /// <summary>
        /// Returns false on any failed check. Non-numeric delay or greeting time, or a greeting
        /// time outside the Int16 range, throws and is reported through HandleError.
        /// </summary>
        private bool ValidateOK()
        {
            try
            {
                Convert.ToDecimal(txtDelay.Text);
                Convert.ToInt16(txtGreetingTime.Text);

                // MaxLength is 6, so a trimmed length of 6 means Text has no padding and the
                // Substring offsets below match the trimmed value.
                if (txtExit.Text.Trim().Length != 6)
                {
                    UserMessage.ShowError(this, Resources.strExitSixDigits);
                    return false;
                }
                try
                {
                    Int64 x = Convert.ToInt64(txtExit.Text.Trim());
                }
                catch
                {
                    UserMessage.ShowError(this, Resources.strExitSixDigits);
                    return false;
                }
                DateTime myDateTime;
                // The six digits are read as 19YY-MM-DD. "450101" becomes "1945-01-01", which
                // parses, so it is rejected; "451399" has month 13, fails to parse and is
                // accepted.
                if (!DateTime.TryParse("19" + txtExit.Text.Substring(0, 2) + "-" + txtExit.Text.Substring(2, 2) + "-" + txtExit.Text.Substring(4, 2), out myDateTime))
                {
                    return true;
                }
                else
                {
                    UserMessage.ShowError(this, Resources.strExitSixDigits);
                    return false;
                }
            }
            catch (Exception ex)
            {
                Trace.Write("Exception: " + ex.Message);
                HandleError(ex);
                return false;
            }
        }

        /// <summary>
        /// Replaces the designer's fixed captions with resource strings; it runs after
        /// InitializeComponent, which would otherwise overwrite them.
        /// </summary>
        private void Translate()
        {
            try
            {
                this.Text = Resources.ArrivalRegisterSettings;
                lblDelay.Text = Resources.lblDelay_Text;
                lblGreetingTime.Text = Resources.lblGreetingTime_Text;
                lblPassword.Text = Resources.lblPassword_Text;
                lblExit.Text = Resources.lblExit_Text;
                lblImage.Text = Resources.lblImage_Text;
                grpText.Text = Resources.grpText_Text;
                lblGreeting.Text = Resources.lblGreeting_Text;
                lblNoAppointment.Text = Resources.lblNoAppointment_Text;
                lblCanNotFindPatient.Text = Resources.lblCanNotFindPatient_Text;
                lblPatientFound.Text = Resources.lblPatientFound_Text;
                cmdStartArrivalRegister.Text = Resources.cmdStartArrivalRegister_Text;
                cmdOK.Text = OPUS.UI.General.Properties.Resources.cmdOK_Text;
                cmdCancel.Text = OPUS.UI.General.Properties.Resources.cmdCancel_Text;
                toolTip.SetToolTip(lblDelay, Resources.tooltip_lblDelay_Text);
                toolTip.SetToolTip(lblGreetingTime, Resources.tooltip_lblGreetingTime_Text);
                toolTip.SetToolTip(lblPassword, Resources.tooltip_lblPassword_Text);
                toolTip.SetToolTip(lblExit, Resources.tooltip_lblExit_Text);
            }
            catch (Exception ex)
            {
                Trace.Write("Exception: " + ex.Message);
                HandleError(ex);
            }
        }

        /// <summary>
        /// If there are unsaved edits, the register starts only after the user answers Yes and Save
        /// succeeds; answering No starts nothing. If there are no edits but key 1 is empty, a save
        /// is forced first. Otherwise the register starts at once. Mode 0 passes actor 0, and any
        /// other mode passes the active business's ActorID.
        /// </summary>
        private void cmdStartArrivalRegister_Click(object sender, EventArgs e)
        {
            try
            {
                if (updatingData)
                {
                    if (UserMessage.ShowQuestion(this, "Do you want to save?") == DialogResult.Yes && Save())
                    {
                        App _app = new App();
                        if (mode == 0)
                            _app.RunInOpus(0);
                        else
                            _app.RunInOpus(OPUS.Global.OpusGlobal.Instance().ActiveBusiness.ActorID);
                    }
                }
                else
                if (_groupSettings[1].IsValueEmpty)
                {
                    if (Save())
                    {
                        App _app = new App();
                        if (mode == 0)
                            _app.RunInOpus(0);
                        else
                            _app.RunInOpus(OPUS.Global.OpusGlobal.Instance().ActiveBusiness.ActorID);
                    }
                }
                else
                {
                    App _app = new App();
                    if (mode == 0)
                        _app.RunInOpus(0);
                    else
                        _app.RunInOpus(OPUS.Global.OpusGlobal.Instance().ActiveBusiness.ActorID);
                }
            }
            catch (Exception ex)
            {
                Trace.Write("Exception: " + ex.Message);
                HandleError(ex);
            }
        }

        /// <summary>
        /// Stores the texts on screen under the previous language, then shows the native keys.
        /// Assigning Text fires the TextChanged handlers, so switching language also sets
        /// updatingData.
        /// </summary>
        private void cmdLocal_Click(object sender, EventArgs e)
        {
            try
            {
                SaveText();
                selectedLanguage = LanguageEnum.Native;
                txtGreeting.Text = _groupSettings[6].ValueToString().Replace("\\r\\n", "\r\n");
                txtCantNotFindPatient.Text = _groupSettings[8].ValueToString().Replace("\\r\\n", "\r\n");
                txtNoneAppointment.Text = _groupSettings[7].ValueToString().Replace("\r\n", "\r\n");
                txtPatientFound.Text = _groupSettings[16].ValueToString().Replace("\r\n", "\r\n");
            }
            catch (Exception ex)
            {
                Trace.Write("Exception: " + ex.Message);
                HandleError(ex);
            }
        }

        /// <summary>
        /// Same sequence as cmdLocal_Click, but it loads the English keys 9, 10, 11 and 17.
        /// </summary>
        private void cmdEnglish_Click(object sender, EventArgs e)
        {
            try
            {
                SaveText();
                selectedLanguage = LanguageEnum.English;
                txtGreeting.Text = _groupSettings[9].ValueToString().Replace("\\r\\n", "\r\n");
                txtCantNotFindPatient.Text = _groupSettings[11].ValueToString().Replace("\\r\\n", "\r\n");
                txtNoneAppointment.Text = _groupSettings[10].ValueToString().Replace("\r\n", "\r\n");
                txtPatientFound.Text = _groupSettings[17].ValueToString().Replace("\r\n", "\r\n");
            }
            catch (Exception ex)
            {
                Trace.Write("Exception: " + ex.Message);
                HandleError(ex);
            }
        }

        /// <summary>
        /// Same sequence as cmdLocal_Click for the Swedish keys 12, 13, 14 and 18; the button
        /// starts hidden in the designer.
        /// </summary>
        private void cmdSwedish_Click(object sender, EventArgs e)
        {
            try
            {
                SaveText();
                selectedLanguage = LanguageEnum.Swedish;
                txtGreeting.Text = _groupSettings[12].ValueToString().Replace("\\r\\n", "\r\n");
                txtCantNotFindPatient.Text = _groupSettings[14].ValueToString().Replace("\\r\\n", "\r\n");
                txtNoneAppointment.Text = _groupSettings[13].ValueToString().Replace("\r\n", "\r\n");
                txtPatientFound.Text = _groupSettings[18].ValueToString().Replace("\r\n", "\r\n");
            }
            catch (Exception ex)
            {
                Trace.Write("Exception: " + ex.Message);
                HandleError(ex);
            }
        }

        /// <summary>
        /// Each of these handlers only marks the form as edited once loading is over.
        /// </summary>
        private void txtDelay_TextChanged(object sender, EventArgs e)
        {
            if (!loading)
                updatingData = true;
        }

        private void txtGreetingTime_TextChanged(object sender, EventArgs e)
        {
            if (!loading)
                updatingData = true;
        }

        private void txtPassword_TextChanged(object sender, EventArgs e)
        {
            if (!loading)
                updatingData = true;
        }

        private void txtExit_TextChanged(object sender, EventArgs e)
        {
            if (!loading)
                updatingData = true;
        }

        private void txtGreeting_TextChanged(object sender, EventArgs e)
        {
            if (!loading)
                updatingData = true;
        }

        private void txtNoneAppointment_TextChanged(object sender, EventArgs e)
        {
            if (!loading)
                updatingData = true;
        }

        private void txtCantNotFindPatient_TextChanged(object sender, EventArgs e)
        {
            if (!loading)
                updatingData = true;
        }

        /// <summary>
        /// Clears the picture both on screen and in key 5; the cleared value is persisted only when
        /// Save runs.
        /// </summary>
        private void cmdRemovePicture_Click(object sender, EventArgs e)
        {
            if (!loading) updatingData = true;
            imageBox.Image = null;
            _groupSettings[5].Value = null;
        }

        /// <summary>
        /// updatingData is set before the dialog opens, so even a cancelled dialog counts as an
        /// edit.
        /// </summary>
        private void cmdChangePicture_Click(object sender, EventArgs e)
        {
            if (!loading) updatingData = true;

            OpenFileDialog openFileDialog = new OpenFileDialog();
            openFileDialog.InitialDirectory = "c:\\";
            openFileDialog.Filter = "image files (*.jpg)|*.jpg|All files (*.*)|*.*";
            // Index 2 makes "All files" the filter selected by default.
            openFileDialog.FilterIndex = 2;
            openFileDialog.RestoreDirectory = true;

            if (openFileDialog.ShowDialog() == DialogResult.OK)
            {
                Stream fileStream;
                if ((fileStream = openFileDialog.OpenFile()) != null)
                {
                    try
                    {
                        System.IO.FileInfo info = new System.IO.FileInfo(openFileDialog.FileName);
                        int length = (int)info.Length;
                        byte[] image = new byte[length];
                        fileStream.Read(image, 0, length);
                        // A file that is not a valid image throws here; the catch shows the
                        // message and key 5 keeps its previous value.
                        Bitmap bitmap = new Bitmap(openFileDialog.FileName);
                        // Files up to 100000 bytes are stored exactly as read. Larger ones are
                        // halved in both dimensions and re-encoded as JPEG until the bytes fit, so
                        // a 2000 by 1500 picture becomes 1000 by 750, then 500 by 375 if that is
                        // still too large.
                        if (length > 100000)
                        {
                            while (image.GetLength(0) > 100000)
                            {
                                bitmap = ResizeBitmap(bitmap, bitmap.Width / 2, bitmap.Height / 2);
                                MemoryStream ms = new MemoryStream();
                                bitmap.Save(ms, System.Drawing.Imaging.ImageFormat.Jpeg);
                                image = ms.ToArray();
                            }
                        }
                        imageBox.Image = bitmap;
                        // Key 5 is a Byte[] setting: it takes the bytes themselves and stores
                        // them as hex, which Initialize reads back.
                        _groupSettings[5].Value = image;

                    }
                    catch (Exception ex)
                    {
                        UserMessage.ShowError(ex.Message);
                    }
                    fileStream.Close();
                }
            }
        }

        /// <summary>
        /// Draws the whole bitmap stretched to the given size. A width or height of 0, which
        /// halving a 1-pixel side produces, makes the Bitmap constructor throw.
        /// </summary>
        public System.Drawing.Bitmap ResizeBitmap(System.Drawing.Bitmap b, int nWidth, int nHeight)
        {
            System.Drawing.Bitmap result = new System.Drawing.Bitmap(nWidth, nHeight);
            using (System.Drawing.Graphics g = System.Drawing.Graphics.FromImage((System.Drawing.Image)result))
                g.DrawImage(b, 0, 0, nWidth, nHeight);
            return result;
        }

        /// <summary>
        /// Places the caret after the loaded delay value with nothing selected.
        /// </summary>
        private void frmSettings_Load(object sender, EventArgs e)
        {
            txtDelay.SelectionStart = txtDelay.TextLength;
            txtDelay.SelectionLength = 0;
        }

        /// <summary>
        /// Only the path text changes here; it goes to key 15 on Save, and setting the text marks
        /// the form as edited through txtImagePath_TextChanged.
        /// </summary>
        private void cmdOpenFileDialog_Click(object sender, EventArgs e)
        {
            if (openFileDialog1.ShowDialog() == DialogResult.OK)
            {
                txtImagePath.Text = openFileDialog1.FileName;
            }
        }

        /// <summary>
        /// Edits to the image path count as unsaved changes once loading is over.
        /// </summary>
        private void txtImagePath_TextChanged(object sender, EventArgs e)
        {
                if (!loading) updatingData = true;
        }
        #endregion
    }
}
