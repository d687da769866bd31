/*
 * Loads one actor's NSB record through the main web service into a dialog, shown as a status radio
 * group, a roll number, a spouse name and a birth date split over four small boxes. Edits are
 * written back into the same DataSet row, and the whole DataSet is sent back to the service.
 * _loadingLocalData is set while the constructor fills the controls, so the date-box TextChanged
 * and KeyPress handlers skip their checks and focus jumps during that fill. On OK, SaveNSBValues
 * validates the date, copies the controls into row 0 and saves, and the dialog closes only when it
 * returns true.
 */
using System;
using System.Linq;
using System.Windows.Forms;
using OPUS.Global;
using System.Data;
using OPUS.UI.General;
using OPUS.General;
using OPUS.UI.DBManager;
using OPUS.UI.Main.Properties;
using System.Globalization;

namespace OPUS.UI.Main
{
    public partial class frmNsb : frmBase
    {
        private int _actorID;
        /// <summary>
        /// Filled by GetNSBValues; SaveNSBValues edits its first "NSB" row in place and sends the
        /// whole set back, so it must be loaded before any save.
        /// </summary>
        private DataSet _dsNSB;
        /// <summary>
        /// True only during construction, so handlers ignore text set by code.
        /// </summary>
        private bool _loadingLocalData;

        public frmNsb(int actorID)
        {
            _loadingLocalData = true;
            InitializeComponent();
            _actorID = actorID;
            Translate();
            // Loading sets tDagEF and tMonthEF text, which raises TextChanged; without the flag a
            // two-digit value would move focus to the next box.
            GetNSBValues();
            _loadingLocalData = false;
        }

        private bool SaveNSBValues()
        {
            try
            {
                // With no row there is nothing to edit, so this reports success and the dialog
                // closes without calling the service.
                if (_dsNSB.Tables["NSB"].Rows.Count < 1)
                    return true;

                // Checked before the row is touched, so an invalid date leaves the row unchanged
                // and keeps the dialog open.
                if (!dateIsValid())
                {
                    UserMessage.ShowError(Resources.frmNSB_ErrMsg_DateNotValid);
                    return false;
                }

                var dr = _dsNSB.Tables["NSB"].Rows[0];

                dr["NSBRullenr"] = txtRullenr.Text.Trim();
                dr["NSBStatus"] = getNSBStatus();
                dr["MarriedTo"] = txtEktefelle.Text.Trim();
                // Century is not tested because it keeps a default of "19"; blank year, month and
                // day store DBNull. Otherwise the date has already passed dateIsValid, so
                // getMarriedDate returns the parsed date.
                if (tYearEF.Text.Trim() == "" && tMonthEF.Text.Trim() == "" && tDagEF.Text.Trim() == "")
                    dr["MarriedDate"] = DBNull.Value;
                else
                    dr["MarriedDate"] = getMarriedDate();

                OpusGlobal.Instance().MainWebService.SaveNSBValues(_dsNSB);
            }
            catch (Exception ex)
            {
                // Any failure, including from the service call, keeps the dialog open.
                HandleError(ex);
                return false;
            }

            return true;
        }

        private void GetNSBValues()
        {
            try
            {
                //Henter NSB verdier for denne ansatte
                _dsNSB = OpusGlobal.Instance().MainWebService.GetNSBValues(_actorID);
                // With no row the text boxes and status are reset, and the date boxes keep their
                // designer values.
                if (_dsNSB.Tables["NSB"].Rows.Count > 0)
                {
                    txtRullenr.Text = Functions.NotDBNullString(_dsNSB.Tables["NSB"].Rows[0]["NSBRullenr"]);
                    txtEktefelle.Text = Functions.NotDBNullString(_dsNSB.Tables["NSB"].Rows[0]["MarriedTo"]);
                    if (_dsNSB.Tables["NSB"].Rows[0]["MarriedDate"] != DBNull.Value)
                        setMarriedDate((DateTime)_dsNSB.Tables["NSB"].Rows[0]["MarriedDate"]);
                    else
                        clearMarriedDate();
                    // Status 0 to 4 selects the matching button; any other value selects optNSB0,
                    // so a later save writes 0.
                    switch (Functions.NotDBNullShort(_dsNSB.Tables["NSB"].Rows[0]["NSBStatus"]))
                    {
                        case 0:
                            optNSB0.Checked = true;
                            break;
                        case 1:
                            optNSB1.Checked = true;
                            break;
                        case 2:
                            optNSB2.Checked = true;
                            break;
                        case 3:
                            optNSB3.Checked = true;
                            break;
                        case 4:
                            optNSB4.Checked = true;
                            break;
                        default:
                            optNSB0.Checked = true;
                            break;
                    }
                }
                else
                {
                    txtRullenr.Text = "";
                    txtEktefelle.Text = "";
                    optNSB0.Checked = true;
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Splits the year text in two, e.g. 1987-03-05 gives "19", "87", "03", "05".
        /// </summary>
        private void setMarriedDate(DateTime date)
        {
            tCenturyEF.Text = date.Year.ToString().Substring(0, 2);
            tYearEF.Text = date.Year.ToString().Substring(2, 2);
            tMonthEF.Text = date.Month.ToString("00");
            tDagEF.Text = date.Day.ToString("00");
        }

        private void clearMarriedDate()
        {
            // Restores the same century default the designer sets.
            tCenturyEF.Text = "19";
            tYearEF.Text = "";
            tMonthEF.Text = "";
            tDagEF.Text = "";
        }

        /// <summary>
        /// An all-blank date counts as valid. Otherwise the untrimmed parts are joined and must
        /// match "yyyyMMdd" exactly: "19"+"87"+"3"+"05" gives "1987305", seven characters, which
        /// fails, so single-digit month or day must be typed with a leading zero. TryParseExact
        /// also rejects impossible days such as 19870231.
        /// </summary>
        private bool dateIsValid()
        {
            if (tYearEF.Text.Trim() == "" && tMonthEF.Text.Trim() == "" && tDagEF.Text.Trim() == "")
                return true;  //dateIsValid.

            try
            {
                String d = tCenturyEF.Text + tYearEF.Text + tMonthEF.Text + tDagEF.Text;
                DateTime dt = DateTime.MinValue;
                return DateTime.TryParseExact(d, "yyyyMMdd", DateTimeFormatInfo.InvariantInfo, DateTimeStyles.None, out dt);
            }
            catch (Exception)
            {
                return false; //dateIsInvalid.
            }
        }

        /// <summary>
        /// Inverse of the mapping in GetNSBValues; returns 0 if no button is checked.
        /// </summary>
        private short getNSBStatus()
        {
            if (optNSB0.Checked == true)
                return 0;

            if (optNSB1.Checked == true)
                return 1;

            if (optNSB2.Checked == true)
                return 2;

            if (optNSB3.Checked == true)
                return 3;

            if (optNSB4.Checked == true)
                return 4;

            return 0;
        }

        /// <summary>
        /// Trims and parses each part, e.g. "19","87","03","05" gives 1987-03-05; returns
        /// DateTime.MinValue when the date is invalid or parsing fails.
        /// </summary>
        private DateTime getMarriedDate()
        {
            if (!dateIsValid())
                return DateTime.MinValue;

            try
            {
                return new DateTime(int.Parse(tCenturyEF.Text.Trim() + tYearEF.Text.Trim()), int.Parse(tMonthEF.Text.Trim()), int.Parse(tDagEF.Text.Trim()));
            }
            catch (Exception)
            {
                return DateTime.MinValue;
            }
        }


        #region Event and methods of binding validation feedback
        #region Event
        /// <summary>
        /// Clears the day box when its text is not an integer or is above 31; only the upper bound
        /// is checked here, and dateIsValid does the full check on save. At two characters focus
        /// moves to the month box. Exceptions are ignored.
        /// </summary>
        private void tDagEF_TextChanged(object sender, EventArgs e)
        {
            if (_loadingLocalData) return;
            try
            {
                //Validates and removes non allowed chars
                if (!Functions.IsInteger(tDagEF.Text))
                {
                    tDagEF.Text = "";
                    return;
                }
                //Validates that its in interval
                if (int.Parse(tDagEF.Text) > 31)
                {
                    tDagEF.Text = "";
                    return;
                }
                //Jumps to next field if 2 chars
                if (tDagEF.Text.Length > 1)
                {
                    tMonthEF.Focus();
                    tMonthEF.SelectAll();
                }
            }
            catch (Exception)
            {
            }

        }

        /// <summary>
        /// Same rules as the day box with a limit of 12; focus then moves to tYearEF, passing over
        /// tCenturyEF, which has TabStop off.
        /// </summary>
        private void tMonthEF_TextChanged(object sender, EventArgs e)
        {
            if (_loadingLocalData) return;
            try
            {
                //Validates and removes non allowed chars
                if (!Functions.IsInteger(tMonthEF.Text))
                {
                    tMonthEF.Text = "";
                    return;
                }
                //Validates that its in interval
                if (int.Parse(tMonthEF.Text) > 12)
                {
                    tMonthEF.Text = "";
                    return;
                }
                //Jumps to next field if 2 chars
                if (tMonthEF.Text.Length > 1)
                {
                    tYearEF.Focus();
                    tYearEF.SelectAll();
                }
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// Shared by all four date boxes: digits and backspace pass, and setting Handled discards
        /// every other key.
        /// </summary>
        private void TextBox_KeyPress(System.Object sender, System.Windows.Forms.KeyPressEventArgs e)
        {
            //The whole idea is to validate against that only numeric keys can be pressed
            if (_loadingLocalData) return;
            if (Char.IsDigit(e.KeyChar) || e.KeyChar == '\b')
            {
                e.Handled = false;
            }
            else
            {
                e.Handled = true;
            }         
        }

        /// <summary>
        /// Selecting all lets typed digits replace the old day.
        /// </summary>
        private void tDagEF_Enter(object sender, EventArgs e)
        {
            tDagEF.SelectAll();
        }
        #endregion

        #endregion

        #region Event and method for buttons
        #region Events
        private void cmdCancel_Click(object sender, EventArgs e)
        {
            Close();
        }

        /// <summary>
        /// SaveNSBValues returns false on invalid dates or errors, which keeps the form open.
        /// </summary>
        private void cmdSave_Click(object sender, EventArgs e)
        {
            try
            {
                if (SaveNSBValues())
                    this.Close();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }
        #endregion
        #endregion

        #region translate
        /// <summary>
        /// Replaces the designer texts with resource strings for the form title, buttons, status
        /// options and labels.
        /// </summary>
        private void Translate()
        {
            Text = Resources.frmNSB_Text;
            cmdSave.Text = General.Properties.Resources.cmdSave_Text;
            cmdCancel.Text = General.Properties.Resources.cmdCancel_Text;

            optNSB0.Text = Resources.frmNSB_NSBOpt0_Text;
            optNSB1.Text = Resources.frmNSB_NSBOpt1_Text;
            optNSB2.Text = Resources.frmNSB_NSBOpt2_Text;
            optNSB3.Text = Resources.frmNSB_NSBOpt3_Text;
            optNSB4.Text = Resources.frmNSB_NSBOpt4_Text;
            Label10.Text = Resources.frmNSB_label10_Text;
            Label8.Text = Resources.frmNSB_label8_Text;
            Label5.Text = Resources.frmNSB_label5_Text;
        }
        #endregion
    }
}
