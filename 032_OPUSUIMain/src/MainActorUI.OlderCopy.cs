/*
 * Validates and saves the actor edit form, centred on its social security number (SSN) field.
 * OKToSave lets the base class decide first, then rejects a postal code with no five-digit run and
 * calls CheckSSN(true). SSN_Leave calls CheckSSN(false) when focus leaves the SSN control, derives
 * sex and age, and replays a pending Save click. CheckSSN turns the code from
 * Functions.ValidateSwedishSSN into warnings, questions and the HasSamordNumber column of the
 * current bmActor row, and may put a generated reserve serial from GetTempSSN into the field.
 * GetTempSSN keeps its counter in user setting group 300, so every call that advances it changes
 * persisted state.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Windows.Forms;
using System.Text.RegularExpressions;
using OPUS.DataAccess.DBManager;
using OPUS.UI;
using OPUS.UI.General;
using OPUS.General;
using OPUS.Global;

namespace OPUS.UI.Main
{
    /// <summary>
    /// Works on the form held in the base field frm, seen here through the frmMainActor property.
    /// </summary>
    public class MainActorUI : MainActorBaseUI
    {
        /// <summary>
        /// Leaves frm unset; a subclass using this constructor must assign frmMainActor before
        /// anything reads it.
        /// </summary>
        protected MainActorUI() { }

        /// <summary>
        /// The form must exist before InitActor runs, because the base wires itself to frm.
        /// </summary>
        public MainActorUI(string tableName)
        {
            frmMainActor = new frmMainActor();
            InitActor();
        }

        /// <summary>
        /// The getter casts frm, so it throws InvalidCastException if frm holds a form of another
        /// type.
        /// </summary>
        public frmMainActor frmMainActor
        {
            get { return (frmMainActor)frm; }
            set { frm = value; }
        }

        public override System.Windows.Forms.DialogResult OKToSave()
        {
            // A DBNull HasSamordNumber counts as false.
            DataRowView currentRow = (DataRowView)bmActor.Current;
            bool hasSamordNo = false;
            if (currentRow["HasSamordNumber"] != DBNull.Value)
                hasSamordNo = bool.Parse(currentRow["HasSamordNumber"].ToString());
            
            // Snapshot of the SSN parts taken before any check can rewrite them; only the day is
            // written back at the end.
            string d1 = frmMainActorBase.opusSSN.txtSSNDay.Text;
            string d2 = frmMainActorBase.opusSSN.txtSSNMonth.Text;
            string d3 = frmMainActorBase.opusSSN.txtSSNCentury.Text;
            string d4 = frmMainActorBase.opusSSN.txtSSNYear.Text;
            string d5 = frmMainActorBase.opusSSN.txtSSNNo.Text;

            // The local checks run only when the base check returns OK, so a base Cancel passes
            // through unchanged.
            System.Windows.Forms.DialogResult res = base.OKToSave();

            if (res == DialogResult.OK)
            {
                // The pattern has no anchors, so it matches any five consecutive digits anywhere:
                // "12345" and "x123456" match, "1234" does not.
                bool isDigits = System.Text.RegularExpressions.Regex.IsMatch(frmMainActor.txtPostalCode.Text, @"[0-9][0-9][0-9][0-9][0-9]");
                // The warning needs both a non-null result from ValidateText and no five-digit
                // run.
                if ((frmMainActor.txtPostalCode.ValidateText() != null) && (!isDigits))
                {
                    UserMessage.ShowWarning(frmMainActor, "Du måste ange siffror i fältet Postnr.");
                    res = DialogResult.Cancel;
                }
                else if (!CheckSSN(true))
                {
                    // CheckSSN(true) has already shown its own message or question, so no warning
                    // is added here.
                    res = DialogResult.Cancel;
                }
                else if (res == System.Windows.Forms.DialogResult.OK)
                {
                    res = System.Windows.Forms.DialogResult.OK;
                }
            }

            // This runs whatever res is, so the field is restored on both OK and Cancel.
            if (hasSamordNo)
            {
                // Detaching the Leave handler keeps the text change and focus move below from
                // firing SSN_Leave and validating again.
                frmMainActorBase.opusSSN.Leave -= new EventHandler(frmMainActorBase.opusSSN_Leave);
                int coordDay = 0;
                // Days 61 to 91 map to 1 to 31 by subtracting 60, e.g. "67" becomes "07"; other
                // values are left alone.
                if ((int.TryParse(frmMainActorBase.opusSSN.txtSSNDay.Text, out coordDay)) && (coordDay >= 61 && coordDay <= 91))
                {
                    coordDay = coordDay - 60;
                    frmMainActorBase.opusSSN.txtSSNDay.Text = coordDay.ToString().PadLeft(2, '0');
                }
                // The day captured before validation is written back, so the field ends showing
                // what it held when OKToSave started.
                frmMainActorBase.opusSSN.txtSSNDay.Text = d1;
                // Focus moves while the handler is detached, so leaving the SSN control here runs
                // no check.
                frmMainActorBase.txtCompanyName.Focus();
                frmMainActorBase.opusSSN.Leave += new EventHandler(frmMainActorBase.opusSSN_Leave);
            }
            return res;
        }

        protected override void InitializeComponent()
        {
            base.InitializeComponent();

            _loadingData = true;
            _loadingData = false;
        }

        /// <summary>
        /// Records whether Save had focus when the SSN control lost it, so a Save click that caused
        /// the leave is replayed after the checks.
        /// </summary>
        protected override void SSN_Leave(object sender, System.EventArgs e)
        {
            bool didClickSave = frmMainActor.buttonPanel1.Save_Button.Focused;
            // Sex is set from the serial before and regardless of the validity check.
            SetSex();

            // Age is computed only when the non-save check accepts the number.
            if (CheckSSN(false))
                CalculateAge(frmMainActor.opusSSN.GetBirthDate());

            // For a row flagged as a coordination number, the control's checkbox is cleared after
            // the leave check.
            if (((DataRowView)bmActor.Current)["HasSamordNumber"] != DBNull.Value)
                if (bool.Parse(((DataRowView)bmActor.Current)["HasSamordNumber"].ToString()))
                    frmMainActor.opusSSN.SamordNumberChecked = false;

            if (didClickSave)
                frmMainActor.buttonPanel1.Save_Button.PerformClick();
        }

        /// <summary>
        /// Reads the third character of the trimmed serial text: even gives 2, odd gives 1, and a
        /// short or non-numeric value gives 0. Example: "1234" has '3' at index 2, which is odd, so
        /// 1 is set.
        /// </summary>
        private void SetSex()
        {
            string ssnSex = frmMainActor.opusSSN.txtSSNNo.Text.Trim();
            if (ssnSex.Length > 3 && Functions.IsInteger(ssnSex.Substring(2, 1)))
            {
                if (int.Parse(ssnSex.Substring(2, 1)) % 2 == 0)
                    frmMainActor.cboSex.SelectedValue = 2;
                else
                    frmMainActor.cboSex.SelectedValue = 1;
            }
            else
            {
                frmMainActor.cboSex.SelectedValue = 0;
            }

            // Pushes the selected value into the bound row at once, so the row holds it before
            // OKToSave reads it.
            if (frmMainActor.cboSex.DataBindings != null && frmMainActor.cboSex.DataBindings.Count > 0)
                frmMainActor.cboSex.DataBindings[0].WriteValue();
        }

        /// <summary>
        /// save is false when called from SSN_Leave and true from OKToSave. ok starts false, so any
        /// path that sets nothing rejects.
        /// </summary>
        public virtual bool CheckSSN(bool save)
        {
            bool ok = false;
            // Index 11 of this text gives the sex character passed to GetTempSSN, so these
            // branches need at least twelve characters.
            string testSSN = frmMainActor.opusSSN.GetText();
            short res = 0;

            // Check base class first
            if ((!frmMainActor.opusSSN.DateIsValid()) && (SSNValidate(frmMainActor.opusSSN.GetText()) != 9))
            {
                // Reached only when the date is invalid and the code is not 9, so a possible
                // coordination number reaches the switch below.
                UserMessage.ShowWarning("Ogiltigt datum i personnumret!");
                ok = false;
            }   // If Super User just exit
            else if (OpusGlobal.Instance().App.Internal)
            {
                // The internal application accepts any number, but first replaces a DBNull flag
                // with false so later reads can parse it.
                if(((DataRowView)bmActor.Current).Row["HasSamordNumber"] == DBNull.Value)
                    ((DataRowView)bmActor.Current)["HasSamordNumber"] = false;
                ok = true;
            }
            else
            {
                // If this is a val we don't want to add SamordNumber checkbox
                // value everytime
                if (!save)
                    ((DataRowView)bmActor.Current)["HasSamordNumber"] = false;

                // This branch handles the leave check with a serial typed in; the flag has just
                // been reset so only an answer below can set it.
                if (!save && frmMainActor.opusSSN.txtSSNNo.TextLength != 0)
                {
                    int SSNNo;
                    // A non-numeric serial leaves ok false and shows no message.
                    if (int.TryParse(frmMainActor.opusSSN.txtSSNNo.Text, out SSNNo))
                    {
                        res = SSNValidate(frmMainActor.opusSSN.GetText());
                        switch (res)
                        {
                            case 0:
                                // Serials divisible by 1111 (0000, 1111, 2222 …) or zero offer a
                                // reserve number.
                                if (SSNNo % 1111 == 0 || SSNNo == 0)
                                { // Fejlaktig reserv nr
                                    if (UserMessage.ShowWarningQuestionCancel("Vill du tilldela reservnummer?") == DialogResult.Yes)
                                    {
                                        ok = true;
                                        // GetTempSSN advances and saves the stored counter before
                                        // its value replaces the serial.
                                        frmMainActor.opusSSN.setSSNNo(GetTempSSN(testSSN.Substring(11, 1)));
                                    }
                                }
                                break;
                            case 1:// Felaktigt pnr
                            case 5:
                                if (UserMessage.ShowWarningQuestionCancel("Personnummer ej korrekt. Är detta ett reservnummer?") == DialogResult.Yes)
                                {
                                    ok = true;
                                    frmMainActor.opusSSN.setSSNNo(GetTempSSN(testSSN.Substring(11, 1)));
                                }
                                break;
                            case 3:// Kontroll dod
                                ok = false;
                                UserMessage.ShowWarning("Ogiltigt datum i personnummer.");
                                break;
                            case 4:// Felaktigt pnr
                                ok = false;
                                UserMessage.ShowWarning("Ogiltigt personnummer. Checksiffra stämmer ej.");
                                break;
                            case 7:// Felaktigt reservnr
                                ok = false;
                                UserMessage.ShowWarning("Felaktigt reservnr.");
                                break;
                            // Swedish coordination numbers are not validated by the prescription service.
                            // These number can be added into the frmMainActor. The birth day will be
                            // changed when the check are made. 61-91
                            case 9:
                                // EndEdit commits the flag to the row, so the save-time check
                                // below can accept code 9.
                                if (UserMessage.ShowWarningQuestion("Ogiltigt datum i personnummer. Är detta ett samordningsnummer?") == DialogResult.Yes)
                                {
                                    ((DataRowView)bmActor.Current)["HasSamordNumber"] = true;
                                    ((DataRowView)bmActor.Current).EndEdit();
                                    ok = true;
                                }
                                else
                                {
                                    ((DataRowView)bmActor.Current)["HasSamordNumber"] = false;
                                    ((DataRowView)bmActor.Current).EndEdit();
                                    ok = false;
                                }
                                break;
                            // Any code not listed, such as 2, 6 or 8, is accepted without a
                            // message.
                            default:
                                ok = true;
                                break;
                        }
                    }
                }
                else
                {
                    // On save the number is validated again; code 0 is not listed and falls to the
                    // default, which accepts it.
                    if (save)
                    {
                        res = SSNValidate(frmMainActor.opusSSN.GetText());
                        switch (res)
                        {
                            case 1:// Felaktigt pnr
                            case 5:
                                if (UserMessage.ShowWarningQuestionCancel("Personnummer ej korrekt. Är detta ett reservnummer?") == DialogResult.Yes)
                                {
                                    ok = true;
                                    frmMainActor.opusSSN.setSSNNo(GetTempSSN(testSSN.Substring(11, 1)));
                                }
                                break;
                            case 3:// Kontroll dod
                                ok = false;
                                UserMessage.ShowWarning("Ogiltigt datum i personnummer.");
                                break;
                            case 4:// Felaktigt pnr
                                ok = false;
                                UserMessage.ShowWarning("Ogiltigt personnummer. Checksiffra stämmer ej.");
                                break;
                            case 7:// Felaktigt reservnr
                                ok = false;
                                UserMessage.ShowWarning("Felaktigt reservnr.");
                                break;
                            case 9:
                                // Code 9 passes on save only if the user answered Yes to the
                                // coordination-number question during an earlier leave.
                                if (((DataRowView)bmActor.Current)["HasSamordNumber"] != DBNull.Value && (bool)((DataRowView)bmActor.Current)["HasSamordNumber"])
                                {
                                    ok = true;
                                }
                                else
                                {
                                    ok=false;
                                }
                                
                                break;
                            default:
                                ok = true;
                                break;
                        }
                    }
                    else
                    {
                            // With an empty serial on leave, Yes generates a male reserve serial,
                            // No a female one, and Cancel leaves the field empty and ok false.
                            if (frmMainActor.opusSSN.txtSSNNo.TextLength == 0)
                            {
                                DialogResult dlgRes = UserMessage.ShowWarningQuestionCancel("Man kan ej ha tomt i personnummerfältet, reservnummer kommer att tilldelas. Är detta en man?");
                                if (dlgRes == DialogResult.Yes)
                                {
                                    frmMainActor.opusSSN.setSSNNo(GetTempSSN("1"));
                                    ok = true;
                                    SetSex();
                                }
                                else if (dlgRes == DialogResult.No)
                                {
                                    frmMainActor.opusSSN.setSSNNo(GetTempSSN("0"));
                                    ok = true;
                                    SetSex();
                                }
                            }

                     }
                } 
            }
            return ok;
        }

        public override void CalculateAge(System.DateTime birthDate)
        {
            base.CalculateAge(birthDate);
        }

        /// <summary>
        /// Returns the numeric result code that the switches in CheckSSN act on.
        /// </summary>
        private short SSNValidate(string pPnr)
        {
            return Functions.ValidateSwedishSSN(pPnr);
        }

        /// <summary>
        /// The counter is four characters with the sex character at index 2. The first call stores
        /// "AA"+iSex+"A". Later calls advance indexes 3, 1 and 0 like an odometer, wrapping "Z" to
        /// "A" and carrying left. Example: "AB1Z" with iSex "0" wraps index 3 to "A", advances
        /// index 1, and stores and returns "AC0A".
        /// </summary>
        private string GetTempSSN(string iSex)
        {
            OpusSetting objUser = new OpusSetting(false);
            OPUS.General.GroupSetting groupSetting = objUser.GetSettingGroup(300);
            string tempNo = groupSetting[1].ValueToString();
            // An empty stored value starts the sequence.
            if (tempNo == "")
            {
                tempNo = "AA" + iSex + "A";
                groupSetting[1].Value = tempNo.ToString();
                objUser.SaveSettingGroup(groupSetting);
            }
            else
            {
                // Index 2 is skipped because it holds the sex character, not part of the count.
                for (int i = 3; i >= 0; i--)
                {
                    if (i != 2)
                    {
                        if (tempNo.Substring(i, 1) != "Z")
                        {
                            if (i == 0)
                                tempNo = Functions.Chr(Functions.Asc(char.Parse(tempNo.Substring(i, 1))) + 1) + tempNo.Substring(1, 3);
                            else if (i != 3)
                                tempNo = tempNo.Substring(0, i) + Functions.Chr(Functions.Asc(char.Parse(tempNo.Substring(i, 1))) + 1) + tempNo.Substring(i + 1, 3 - i);
                            else
                                tempNo = tempNo.Substring(0, i) + Functions.Chr(Functions.Asc(char.Parse(tempNo.Substring(i, 1))) + 1);
                            // The sex character is written in after advancing, so one counter
                            // serves both sexes.
                            tempNo = tempNo.Substring(0, 2) + iSex + tempNo.Substring(3, 1);
                            groupSetting[1].Value = tempNo;
                            objUser.SaveSettingGroup(groupSetting);
                            return tempNo;
                        }
                        else
                        {
                            if (i == 0)
                                tempNo = "A" + tempNo.Substring(1, 3);
                            else if (i != 3)
                                tempNo = tempNo.Substring(0, i) + "A" + tempNo.Substring(i + 1, 3 - i);
                            else
                                tempNo = tempNo.Substring(0, i) + "A";
                        }
                    }
                }
            }
            // Reached after a fresh start, or when indexes 0, 1 and 3 were all "Z"; then all three
            // wrap to "A", the old sex character stays, and nothing is saved.
            return tempNo;
        }

        public override string CleanSSN(string ssn)
        {
            // Removes spaces and hyphens before a length or value check.
            return ssn.Replace(" ", "").Replace("-", "");
        }

    }
    #region ResourceHelper
    /// <summary>
    /// Reads strings from the project resources in the culture set on Resources.Culture.
    /// </summary>
    static class ResourceHelper
    {
        public static string GetString(string key)
        {
            String skey;
            skey = OPUS.UI.Main.Properties.Resources.ResourceManager.GetString(key, global::OPUS.UI.Main.Properties.Resources.Culture);
            


            // A missing or empty resource yields "" rather than null, so callers can use the
            // result directly.
            if (!String.IsNullOrEmpty(skey))
            {
                return skey;
            }

            return "";
        }
    }

    #endregion

}
