using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using OPUS.BusinessLogic;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Helpers;
using OPUS.Data.Main;
using OPUS.DataAccess.Main;
using OPUS.General;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.Components;
using OPUS.UI.General;
using OPUS.UI.Main.Properties;

namespace OPUS.UI.Main
{
    // Class for creating patient forms from base classes.
    public partial class PatientUIBase : CustomerUIBase
    {
        /// <summary>
        /// Get actor data from PersonDataSelection
        /// </summary>
        /// <param name="patientID"></param>
        public override void GetActor(int patientID)
        {
            OpusGlobal global = OpusGlobal.Instance();

            // For a new patient, patientID is -1, which loads the default information with no
            // stored patient row.
            this.dsActor = global.MainWebService.GetPatientDynamicByID(OPUS.Data.Main.PatientDataSelection.PatientWithDefaultInformation, patientID);

            if (patientID == -1) // New patient
            {
                this.frmPatient.chkOrthoRetention.Enabled = true;
                this.frmPatient.chkOrthoActive.Visible = true;
                this.frmPatient.txtLastName.BackColor = System.Drawing.SystemColors.Window;
            }
            else
            {
                // For an existing patient, automatic first-letter uppercasing is turned off, so
                // stored names and addresses are shown and edited as they are.
                this.UCaseTextBoxToggleUtil(true);
            }

            this.ConfigureRevisions();
            this._dsActorGroups = global.MainWebService.GetActorGroups(patientID);
            this.FillDiscountGroups();
            // The data sets are rebound after the actor groups and discount groups are loaded, so
            // the bindings see the current tables.
            this.RebindDataSets();
            this.frmPatient.EnableGuardianSelection = this.IsGuardianSelectionEnabled();
            // This runs last, because it reads the Patient table that was just rebound.
            this.DisableAddressEntry();
        }

        private void DisableAddressEntry()
        {
            // An empty Patient table means there is no stored row to read AddressProtection from,
            // so the address fields stay editable.
            if (this.dsActor.Tables["Patient"].Rows.Count == 0) // new patient
            { return; }

            // A protected address is locked against manual entry.
            // DisplayAddressProtectionSelection(true) also disables these same fields, so the
            // explicit lines above repeat that step.
            if (AddressProtection.HasAddressProtection(OpusConvertDBNull.NullToByte(this.dsActor.Tables["Patient"].Rows[0]["AddressProtection"])))
            {
                this.frmPatient.txtAddress1.Enabled = false;
                this.frmPatient.txtAddress2.Enabled = false;
                this.frmPatient.txtPostalCode.Enabled = false;
                this.DisplayAddressProtectionSelection(true);
            }
        }

        private void DisplayAddressProtectionSelection(bool show)
        {
            if (show)
            {
                // This narrows txtAddress1 to make room for btnAddressSelection plus a 15-pixel
                // gap. For example, with txtAddress2 at 300 and the button at 25, txtAddress1
                // becomes 260.
                this.frmPatient.txtAddress1.Width = (this.frmPatient.txtAddress2.Width - (this.frmPatient.btnAddressSelection.Width + 15));
            }
            else
            {
                // This restores the full width so that txtAddress1 lines up with txtAddress2
                // again.
                this.frmPatient.txtAddress1.Width = this.frmPatient.txtAddress2.Width;
            }

            // Showing the selection button and disabling the address inputs always happen
            // together, so the address can only be changed through the button while protection is
            // shown.
            this.frmPatient.btnAddressSelection.Visible = show;
            this.frmPatient.txtAddress1.Enabled = !show;
            this.frmPatient.txtAddress2.Enabled = !show;
            this.frmPatient.txtPostalCode.Enabled = !show;
            this.frmPatient.opusGroupBox3.Enabled = !show;
        }

        private void UCaseTextBoxToggleUtil(bool turnOff)
        {
            // Only three levels are walked: direct children of the form, of each OpusPanel, and of
            // each OpusGroupBox inside a panel. A FirstLetterUpperCaseTextBox nested any deeper
            // keeps its current UppercaseOff setting.
            foreach (Control ctlPanel in this.frmPatient.Controls)
            {
                if (ctlPanel is OpusPanel)
                {
                    foreach (Control ctlGroupBox in ctlPanel.Controls)
                    {
                        if (ctlGroupBox is OpusGroupBox)
                        {
                            foreach (Control ctlChild in ctlGroupBox.Controls)
                            {
                                if (ctlChild is FirstLetterUpperCaseTextBox)
                                {
                                    ((FirstLetterUpperCaseTextBox)ctlChild).UppercaseOff = turnOff;

                                    // When turning uppercasing off for an existing patient, an
                                    // empty txtAddress1 is the one exception that keeps
                                    // first-letter uppercasing on, so an address typed into it
                                    // still gets capitalised.
                                    if ((turnOff) &&
                                        (ctlChild.Text != null) &&
                                        (ctlChild.Text.Trim().Length == 0) &&
                                        (ctlChild.Name == "txtAddress1"))
                                    {
                                        ((FirstLetterUpperCaseTextBox)ctlChild).UppercaseOff = false;
                                    }
                                }
                            }
                        }
                        // Text boxes placed directly in a panel, outside any group box, are
                        // handled here.
                        if (ctlGroupBox is FirstLetterUpperCaseTextBox) 
                        {
                            ((FirstLetterUpperCaseTextBox)ctlGroupBox).UppercaseOff = turnOff;
                        }
                    }
                }
                // Text boxes placed directly on the form, outside any panel, are handled here.
                if (ctlPanel is FirstLetterUpperCaseTextBox)
                {
                    ((FirstLetterUpperCaseTextBox)ctlPanel).UppercaseOff = turnOff;
                }
            }
        }

        /// <summary>
        /// Add new patient from SSN prompt
        /// </summary>
        /// <param name="ssn">DateTime of birth from date component of SSN</param>
        /// <param name="ssnNo">"Personal number" component of SSN</param>
        /// <param name="hasDNumber">Print d-number information if personal number corresponds to a d-number</param>
        /// <param name="hasTestNumber">Print test-number information if personal number corresponds to a test number</param>
        public virtual void AddNewPatient(DateTime ssn, string ssnNo, bool hasDNumber, bool hasTestNumber)
        {
            // The blank patient is created first, and the SSN fields are then filled on top of it.
            this.AddNewPatient();

            // The offsets below are added to the displayed month and day only. The DateTime passed
            // in keeps the real birth date.
            int month = ssn.Month;
            int day = ssn.Day;

            // Factor 40 added for d-numbers, 80 added for test numbers
            if (OpusGlobal.Instance().App.Country == OpusCountry.Norway)
            {
                if (hasDNumber)
                {
                    // For a D-number, 40 is added to the day. For example, day 15 becomes 55.
                    day += 40;
                }
                if (hasTestNumber)
                {
                    // For a test number, 80 is added to the month. For example, month 03 becomes
                    // 83.
                    month += 80;
                }
            }

            this.frmPatient.opusSSN.txtSSNNo.Text = ssnNo;
            // The four-digit year is split into century and year. For example, 1987 gives "19" and
            // "87". A year with fewer than four digits would make Substring throw.
            this.frmPatient.opusSSN.txtSSNCentury.Text = ssn.Year.ToString().Substring(0, 2);
            this.frmPatient.opusSSN.txtSSNYear.Text = ssn.Year.ToString().Substring(2, 2);
            // The "00" format pads to two digits. For example, 5 becomes "05", and an offset day
            // such as 55 stays "55".
            this.frmPatient.opusSSN.txtSSNMonth.Text = month.ToString(string.Format("00"));
            this.frmPatient.opusSSN.txtSSNDay.Text = day.ToString(string.Format("00"));
        }

        //add new Kith Patient id lables etc.
        public virtual void AddNewPatientFromKITHXml(DateTime ssn, string ssnNo, RemittanceInfo remInfo)
        {
            this.AddNewPatient();
            this.frmPatient.opusSSN.txtSSNNo.Text = ssnNo;
            // PRIVILIX update is enabled only when a personal number is present and the user has
            // permission to update from PRIVILIX.
            if (!string.IsNullOrWhiteSpace(ssnNo) && _hasPermissionToUpdateFromPRIVILIX)
            {
                this.frmPatient.cmdPrivilixUpdate.Enabled = true;
            }
            else
            {
                this.frmPatient.cmdPrivilixUpdate.Enabled = false;
            }

            this.frmPatient.opusSSN.txtSSNCentury.Text = ssn.Year.ToString().Substring(0, 2);
            this.frmPatient.opusSSN.txtSSNYear.Text = ssn.Year.ToString().Substring(2, 2);
            this.frmPatient.opusSSN.txtSSNMonth.Text = ssn.Month.ToString(string.Format("00"));
            // This is filled from the birth date first. The switch below may then overwrite the
            // month or the day with the raw digits from the referral's patient number.
            this.frmPatient.opusSSN.txtSSNDay.Text = ssn.Day.ToString(string.Format("00")); //patient fra KITH har DNR i SSN feltet.

            switch (remInfo.PatientNumberType)
            {
                case "HNR":
                    // For HNR, the month digits are taken as they stand from positions 2 and 3 of
                    // PatientNumber. This assumes the number has at least 4 characters.
                    this.frmPatient.opusSSN.txtSSNMonth.Text = remInfo.PatientNumber.Substring(2, 2);
                    break;
                case "DNR":
                    // For DNR, the day digits are taken as they stand from positions 0 and 1 of
                    // PatientNumber, which keeps the D-number day offset the birth date cannot
                    // carry.
                    this.frmPatient.opusSSN.txtSSNDay.Text = remInfo.PatientNumber.Substring(0, 2);
                    break;
            }

            // This assumes AddNewPatient has placed exactly one row in the Patient table, and
            // writes to that row directly.
            var row = this.dsActor.Tables["Patient"].Rows[0];
            // The name is expected as "Last,First". Spaces are removed before the split, so
            // multi-part names are joined together. A name without a comma makes patientName[1]
            // throw IndexOutOfRangeException.
            var patientName = remInfo.PatientName.Replace(" ", string.Empty).Split(',');
            row["Address1"] = remInfo.PatientAddress1;
            row["PostalCode"] = remInfo.PatientPostcode;
            row["FirstName"] = patientName[1].ToString();
            row["LastName"] = patientName[0].ToString();
            row["City"] = remInfo.PatientCity;
            row["Home"] = this.GetPhoneFromKITHXml(remInfo.PatientPhone);
            row["Mobile"] = this.GetPhoneFromKITHXml(remInfo.PatientPhone2);
            this.frmPatient.opusPhone1.SetPhoneControlsFromKITHXml(row["Home"].ToString(), row["Mobile"].ToString());

            // The current edit is ended so the values written to the row are pushed to the bound
            // controls before focus moves.
            this.EndCurrentUpdate();
            this.SetFocus();
        }

        /// <summary>
        /// Phone related info comes with the country prefix (Norway); the first four characters are removed
        /// </summary>
        /// <param name="phone"></param>
        /// <returns></returns>
        private string GetPhoneFromKITHXml(string phone)
        {
            if (!string.IsNullOrWhiteSpace(phone))
            {
                // The first four characters are dropped whatever they contain. For example,
                // "+4712345678" becomes "12345678". A non-blank string shorter than 4 characters
                // makes Remove throw.
                phone = phone.Remove(0, 4);
            }
            // A null, empty or whitespace value is returned unchanged.
            return phone;
        }


    }
}
