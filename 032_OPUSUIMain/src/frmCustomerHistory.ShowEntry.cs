/*
 * When a date is picked in lstDate, the form copies the matching row of the CustomerHistory table
 * into its text boxes, check boxes, free-card date picker and health-group combo, so the user can
 * see the customer as stored at that point. The row is taken by position, so the list items and
 * the table rows must be in the same order. SetNorwegianHealthGroup, GetSchoolNorway and
 * HandleActiveControl each fill one part of the display from the same row. HandleActiveControl
 * reads the quit, deceased and moved boxes, so it must run after they are set.
 * InitializeHealthGroup fills the combo whose items the health-group methods select by ID. Parts
 * marked for Norway depend on _opusGlb.App.Country or on the public-sector setting.
 */
#region

using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using OPUS.BusinessLogic;
using OPUS.Data.Main;
using OPUS.Main;
using OPUS.UI.General;
using OPUS.UI.Main.Properties;

#endregion

namespace OPUS.UI.Main
{
    public partial class frmCustomerHistory : frmBase
    {
        #region Events

        /// <summary>
        /// Does nothing until _loaded is set, so index changes raised while the list is still being
        /// filled do not reach the table. The try block catches any exception in the body and shows
        /// it to the user, which includes a failing cast or a missing column.
        /// </summary>
        private void lstDate_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (_loaded)
            {
                try
                {
                    // The row index is the list index, so the list must hold one entry per table
                    // row, in the same order.
                    DataRow dr = dsCustomerHistory.Tables["CustomerHistory"].Rows[lstDate.SelectedIndex];
                    txtLastName.Text = OPUS.General.Functions.NotDBNullString(dr["LastName"]);
                    txtFirstName.Text = OPUS.General.Functions.NotDBNullString(dr["FirstName"]);
                    txtSSN.Text = OPUS.General.Functions.NotDBNullString(dr["PersonalNo"]);
                    txtAddress1.Text = OPUS.General.Functions.NotDBNullString(dr["Address1"]);
                    txtAddress2.Text = OPUS.General.Functions.NotDBNullString(dr["Address2"]);
                    txtPostalCode.Text = OPUS.General.Functions.NotDBNullString(dr["PostalCode"]);
                    txtCity.Text = OPUS.General.Functions.NotDBNullString(dr["City"]);
                    // The parental responsibility text is written only for Norway installations.
                    if (_opusGlb.App.Country == OpusCountry.Norway)
                    {
                        var parentalResponsibility = OPUS.General.Functions.NotDBNullInt(dr["ParentalResponsibilityType"]);
                        txtParentalResponsibility.Text = PatientUIBase.GetStringParentalResponsibilityType(parentalResponsibility);
                    }

                    chkOBS.Checked = OPUS.General.Functions.NotDBNullBool(dr["HaveNBActor"]);
                    chkAnestesia.Checked = OPUS.General.Functions.NotDBNullBool(dr["AnaesthesiaWanted"]);

                    // Each of the three registration markers counts as set when its column reads
                    // as any non-empty text. Its value is not checked further. Empty text unticks
                    // the box.
                    if (OPUS.General.Functions.NotDBNullString(dr["RegQuitted"]) != "")
                    {
                        chkQuitted.Checked = true;
                    }
                    else
                    {
                        chkQuitted.Checked = false;
                    }

                    if (OPUS.General.Functions.NotDBNullString(dr["RegDeceased"]) != "")
                    {
                        chkRegDeceased.Checked = true;
                    }
                    else
                    {
                        chkRegDeceased.Checked = false;
                    }

                    if (OPUS.General.Functions.NotDBNullString(dr["RegMoved"]) != "")
                    {
                        chkRegMoved.Checked = true;
                    }
                    else
                    {
                        chkRegMoved.Checked = false;
                    }

                    chkSMS.Checked = OPUS.General.Functions.NotDBNullBool(dr["SMS"]);
                    // This runs for every country and reads the row again through
                    // lstDate.SelectedIndex, so the selection must not change before it.
                    SetNorwegianHealthGroup();
                    if (dr.IsNull("FreeCardDate"))
                    {
                        dpFreeCardDate.Value = null;
                    }
                    else
                    {
                        var freeCardDate = (DateTime)dr["FreeCardDate"];
                        // A stored date outside the picker's range is shown as the nearest limit.
                        // For example, a date before MinDate is shown as MinDate, so Value is only
                        // ever given a date inside the range.
                        if (freeCardDate < dpFreeCardDate.MinDate) freeCardDate = dpFreeCardDate.MinDate;
                        if (freeCardDate > dpFreeCardDate.MaxDate) freeCardDate = dpFreeCardDate.MaxDate;
                        dpFreeCardDate.Value = freeCardDate;
                    }

                    txtWork.Text = OPUS.General.Functions.NotDBNullString(dr["PhoneWork"]);
                    txtHome.Text = OPUS.General.Functions.NotDBNullString(dr["PhoneHome"]);
                    txtMobile.Text = OPUS.General.Functions.NotDBNullString(dr["PhoneMobile"]);
                    txtFax.Text = OPUS.General.Functions.NotDBNullString(dr["PhoneFax"]);
                    txtEmail.Text = OPUS.General.Functions.NotDBNullString(dr["Email"]);

                    int econId = OPUS.General.Functions.NotDBNullInt(dr["EconomicResp_ID"]);
                    // Zero means no economic responsible. The invoice boxes are cleared first, so
                    // a tick from a previously picked date never remains.
                    chkInvoice1.Checked = false;
                    chkInvoice2.Checked = false;
                    if (econId != 0)
                    {
                        // Guardian 1 is checked first. If both guardian ids equal econId, only box
                        // 1 is ticked. An id that matches neither guardian leaves both boxes
                        // unticked.
                        if (econId == OPUS.General.Functions.NotDBNullInt(dr["Guardian1Actor_ID"]))
                        {
                            chkInvoice1.Checked = true;
                        }
                        else if (econId == OPUS.General.Functions.NotDBNullInt(dr["Guardian2Actor_ID"]))
                        {
                            chkInvoice2.Checked = true;
                        }
                    }

                    int showPhoneId = OPUS.General.Functions.NotDBNullInt(dr["ShowPhone_ID"]);
                    // Same rule as the invoice boxes: cleared first, then set for the matching
                    // guardian.
                    chkPhone1.Checked = false;
                    chkPhone2.Checked = false;
                    if (showPhoneId != 0)
                    {
                        // Same order as the invoice boxes: guardian 1 wins when both guardian ids
                        // match.
                        if (showPhoneId == OPUS.General.Functions.NotDBNullInt(dr["Guardian1Actor_ID"]))
                        {
                            chkPhone1.Checked = true;
                        }
                        else if (showPhoneId == OPUS.General.Functions.NotDBNullInt(dr["Guardian2Actor_ID"]))
                        {
                            chkPhone2.Checked = true;
                        }
                    }

                    // Field<bool> on a non-nullable bool throws when the column holds DBNull. Here
                    // that lands in the outer catch, and fields later in the method are not filled
                    // for that row.
                    bool consentToMarketing = dr.Field<bool>("ConsentToMarketing");
                    chkConsentToMarketing.Checked = consentToMarketing;

                    //handle employees
                    int employeeID = OPUS.General.Functions.NotDBNullInt(dr["RespEmployee_ID"]);
                    // Only a positive id is looked up through the control filler. Zero or a
                    // negative id empties the box.
                    if (employeeID > 0)
                    {
                        txtEmployee.Text = _opusGlb.DSControlFiller.GetEmployeeDisplayedNameByEmployeeID(employeeID);
                    }
                    else
                    {
                        txtEmployee.Text = "";
                    }

                    //handle businesses
                    int businessID = OPUS.General.Functions.NotDBNullInt(dr["RespBusiness_ID"]);
                    // Same rule as the employee box: a positive id gets a looked-up name, anything
                    // else gives an empty box.
                    if (businessID > 0)
                    {
                        txtBusiness.Text = _opusGlb.DSControlFiller.GetBusinessDisplayedNameByBusinessID(businessID);
                    }
                    else
                    {
                        txtBusiness.Text = "";
                    }

                    txtG1LastName.Text = OPUS.General.Functions.NotDBNullString(dr["Guardian1LastName"]);
                    txtG1FirstName.Text = OPUS.General.Functions.NotDBNullString(dr["Guardian1FirstName"]);
                    txtG1SSN.Text = OPUS.General.Functions.NotDBNullString(dr["Guardian1PersonalNo"]);
                    txtG1Address1.Text = OPUS.General.Functions.NotDBNullString(dr["Guardian1Address1"]);
                    txtG1Address2.Text = OPUS.General.Functions.NotDBNullString(dr["Guardian1Address2"]);
                    txtG1PostalCode.Text = OPUS.General.Functions.NotDBNullString(dr["Guardian1PostalCode"]);
                    txtG1City.Text = OPUS.General.Functions.NotDBNullString(dr["Guardian1City"]);
                    txtG1Work.Text = OPUS.General.Functions.NotDBNullString(dr["Guardian1PhoneWork"]);
                    txtG1Home.Text = OPUS.General.Functions.NotDBNullString(dr["Guardian1PhoneHome"]);
                    txtG1Mobile.Text = OPUS.General.Functions.NotDBNullString(dr["Guardian1PhoneMobile"]);
                    txtG1Email.Text = OPUS.General.Functions.NotDBNullString(dr["Guardian1Email"]);
                    if (_opusGlb.App.Country == OpusCountry.Norway)
                    {
                        // For Norway, the group caption shows the guardian's parent role when one
                        // is available. Otherwise it shows the resource caption. The parental
                        // responsibility box becomes tri-state from the same column.
                        grpGuardian1.Text = GetGuardianCaption(Resources.frmPatientBase_opusLabel5_Text,
                                                               dr["Guardian1ParentRole"],
                                                               dr["Guardian1ParentalResponsibility"]);
                        chkG1ParentalResponsibility.CheckState = GetParentalResponsibilityState(
                            dr["Guardian1ParentalResponsibility"]);
                    }

                    // The nullable read treats a null column as false, so a missing access flag
                    // unticks the box instead of throwing.
                    var hasAccess = dr.Field<bool?>("Guardian1HasAccess");
                    chkGuardian1HasAccess.Checked = hasAccess.HasValue && hasAccess.Value;

                    var sms = dr.Field<bool?>("Guardian1SMS");
                    chkGuardianSMS1.Checked = sms.HasValue && sms.Value;

                    txtG2LastName.Text = OPUS.General.Functions.NotDBNullString(dr["Guardian2LastName"]);
                    txtG2FirstName.Text = OPUS.General.Functions.NotDBNullString(dr["Guardian2FirstName"]);
                    txtG2SSN.Text = OPUS.General.Functions.NotDBNullString(dr["Guardian2PersonalNo"]);
                    txtG2Address1.Text = OPUS.General.Functions.NotDBNullString(dr["Guardian2Address1"]);
                    txtG2Address2.Text = OPUS.General.Functions.NotDBNullString(dr["Guardian2Address2"]);
                    txtG2PostalCode.Text = OPUS.General.Functions.NotDBNullString(dr["Guardian2PostalCode"]);
                    txtG2City.Text = OPUS.General.Functions.NotDBNullString(dr["Guardian2City"]);
                    txtG2Work.Text = OPUS.General.Functions.NotDBNullString(dr["Guardian2PhoneWork"]);
                    txtG2Home.Text = OPUS.General.Functions.NotDBNullString(dr["Guardian2PhoneHome"]);
                    txtG2Mobile.Text = OPUS.General.Functions.NotDBNullString(dr["Guardian2PhoneMobile"]);
                    txtG2Email.Text = OPUS.General.Functions.NotDBNullString(dr["Guardian2Email"]);
                    if (_opusGlb.App.Country == OpusCountry.Norway)
                    {
                        grpGuardian2.Text = GetGuardianCaption(Resources.frmPatientBase_opusLabel6_Text,
                                                               dr["Guardian2ParentRole"],
                                                               dr["Guardian2ParentalResponsibility"]);
                        chkG2ParentalResponsibility.CheckState = GetParentalResponsibilityState(
                            dr["Guardian2ParentalResponsibility"]);
                    }
                    // The nullable locals from guardian 1 are reused here. Each is read fresh, so
                    // no guardian 1 value carries over.
                    hasAccess = dr.Field<bool?>("Guardian2HasAccess");
                    chkGuardian2HasAccess.Checked = hasAccess.HasValue && hasAccess.Value;

                    sms = dr.Field<bool?>("Guardian2SMS");
                    chkGuardianSMS2.Checked = sms.HasValue && sms.Value;

                    // School and Active come last. HandleActiveControl depends on the quit,
                    // deceased and moved boxes set earlier in this method.
                    GetSchoolNorway(dr);

                    HandleActiveControl(dr);
                }
                catch (Exception ex)
                {
                    // Joining the exception to a string uses its ToString, so the message shows
                    // the exception type, text and stack trace.
                    UserMessage.ShowError("Failed to display CustomerHistory data:\r\n" + ex);
                }
            }
        }


        /// <summary>
        /// The ImportedFromPRIVILIX flag is read as a non-nullable bool, so a null in that column
        /// throws to the caller's catch.
        /// </summary>
        private void GetSchoolNorway(DataRow dataRow)
        {
            // Schools imported from PRIVILIX keep their description on the row; others are looked up by
            // id on the server.
            if (dataRow.Field<bool>("ImportedFromPRIVILIX"))
            {
                txtSchool.Text = dataRow.Field<string>("SchoolDistrictDescription");
            }
            else
            {
                // A null School_ID is passed on unchanged, and GetSchool then clears the box.
                GetSchool(dataRow.Field<Nullable<int>>("School_ID")); // fetch it from the server
            }
        }


        /// <summary>
        /// Any path that does not find a matching school ends at the Clear below. Only a match
        /// returns early.
        /// </summary>
        private void GetSchool(int? schoolID)
        {
            if (schoolID != null)
            {
                // The schools are fetched for the form's _actorID, not for an id taken from the
                // history row. The result is then filtered down to the requested school number.
                var patientSchool = _opusGlb.MainWebService.GetPatientDynamicByID(PatientDataSelection.Schools,
                                                                                  _actorID);
                if (patientSchool.Tables.Contains("Schools")
                    && patientSchool.Tables["Schools"].Rows.Count > 0)
                {
                    // The filter compares the Nr column with the id. For example, schoolID 12
                    // gives the expression "Nr = 12". Only the first matching row is used.
                    var school = patientSchool.Tables["Schools"].Select("Nr = " + schoolID.Value).FirstOrDefault();
                    if (school != null)
                    {
                        // Uses DisplayedName when the returned table has that column. Otherwise it
                        // builds "Tekst - Kretskode" from two other columns.
                        if (patientSchool.Tables["Schools"].Columns.Contains("DisplayedName"))
                        {
                            txtSchool.Text = school["DisplayedName"].ToString();
                        }
                        else
                        {
                            txtSchool.Text = string.Format("{0} - {1}", school["Tekst"], school["Kretskode"]);
                        }
                        return;
                    }
                }
            }
            //display nothing in the school control
            txtSchool.Clear();
        }

        /// <summary>
        /// An explicit Active value in the row wins. When the column reads as empty, the customer
        /// counts as active only if none of the quit, deceased or moved boxes is ticked. For
        /// example, a row with RegMoved set and no Active value unticks chkActive.
        /// </summary>
        private void HandleActiveControl(DataRow row)
        {
            if (OPUS.General.Functions.NotDBNullString(row["Active"]) != "")
            {
                chkActive.Checked = OPUS.General.Functions.NotDBNullBool(row["Active"]);
            }
            else
            {
                if (!chkQuitted.Checked && !chkRegDeceased.Checked && !chkRegMoved.Checked)
                {
                    chkActive.Checked = true;
                    return;
                }
                else
                {
                    chkActive.Checked = false;
                }
            }
        }

        /// <summary>
        /// The first item, with ID 0, is the "&lt;Auto&gt;" entry that SetNorwegianHealthGroup
        /// selects as its default. Norway public sector gets C3, E1 to E9, G1 to G5, T1, T2 and V.
        /// Every other setup gets a single E instead. A stored code whose enum value is not in this
        /// list has no matching combo item.
        /// </summary>
        protected internal virtual void InitializeHealthGroup()
        {
            var lstHealthGroup = new List<CboItemOpus>();
            lstHealthGroup.Add(new CboItemOpus(0, "<Auto>"));
            lstHealthGroup.Add(new CboItemOpus((int)eHealthGroupSelectReg.B, "B"));
            lstHealthGroup.Add(new CboItemOpus((int)eHealthGroupSelectReg.C1, "C1"));
            lstHealthGroup.Add(new CboItemOpus((int)eHealthGroupSelectReg.C2, "C2"));
            if (_opusGlb.IsNorwayPublicSector())
            {
                lstHealthGroup.Add(new CboItemOpus((int)eHealthGroupSelectReg.C3, "C3"));
                lstHealthGroup.Add(new CboItemOpus((int)eHealthGroupSelectReg.E1, "E1"));
                lstHealthGroup.Add(new CboItemOpus((int)eHealthGroupSelectReg.E2, "E2"));
                lstHealthGroup.Add(new CboItemOpus((int)eHealthGroupSelectReg.E3, "E3"));
                lstHealthGroup.Add(new CboItemOpus((int)eHealthGroupSelectReg.E4, "E4"));
                lstHealthGroup.Add(new CboItemOpus((int)eHealthGroupSelectReg.E5, "E5"));
                lstHealthGroup.Add(new CboItemOpus((int)eHealthGroupSelectReg.E6, "E6"));
                lstHealthGroup.Add(new CboItemOpus((int)eHealthGroupSelectReg.E7, "E7"));
                lstHealthGroup.Add(new CboItemOpus((int)eHealthGroupSelectReg.E8, "E8"));
                lstHealthGroup.Add(new CboItemOpus((int)eHealthGroupSelectReg.E9, "E9"));
            }
            else
            {
                lstHealthGroup.Add(new CboItemOpus((int)eHealthGroupSelectReg.E, "E"));
            }

            if (_opusGlb.IsNorwayPublicSector())
            {
                lstHealthGroup.Add(new CboItemOpus((int)eHealthGroupSelectReg.G1, "G1"));
                lstHealthGroup.Add(new CboItemOpus((int)eHealthGroupSelectReg.G2, "G2"));
                lstHealthGroup.Add(new CboItemOpus((int)eHealthGroupSelectReg.G3, "G3"));
                lstHealthGroup.Add(new CboItemOpus((int)eHealthGroupSelectReg.G4, "G4"));
                lstHealthGroup.Add(new CboItemOpus((int)eHealthGroupSelectReg.G5, "G5"));
                lstHealthGroup.Add(new CboItemOpus((int)eHealthGroupSelectReg.T1, "T1"));
                lstHealthGroup.Add(new CboItemOpus((int)eHealthGroupSelectReg.T2, "T2"));
                lstHealthGroup.Add(new CboItemOpus((int)eHealthGroupSelectReg.V, "V"));
            }
            cboHealthGroup.DataSource = lstHealthGroup;
            cboHealthGroup.DisplayMember = "DisplayedName";
            // Values are matched on the ID property of CboItemOpus. The health-group methods set
            // SelectedValue to these ints.
            cboHealthGroup.ValueMember = "ID";
        }


        /// <summary>
        /// The parent role text is used only when both the role and the parental responsibility
        /// columns hold a value. If either is DBNull, or the role text comes back empty, the given
        /// caption is used. A colon is always appended, so a null role gives "caption:".
        /// </summary>
        private static string GetGuardianCaption(string caption, object parentRole, object parentalResponsibility)
        {
            string text = "";
            if ((parentalResponsibility != DBNull.Value) && (parentRole != DBNull.Value))
            {
                text = PatientUIBase.GetStringParentRole(Convert.ToInt32(parentRole));
            }
            if (String.IsNullOrEmpty(text))
                text = caption;
            return text + ":";
        }


        /// <summary>
        /// Gives three states: DBNull means unknown (Indeterminate). Any other value goes through
        /// Convert.ToBoolean to Checked or Unchecked.
        /// </summary>
        private static CheckState GetParentalResponsibilityState(object parentalResponsibility)
        {
            if (parentalResponsibility == DBNull.Value)
            {
                return CheckState.Indeterminate;
            }
            return (Convert.ToBoolean(parentalResponsibility)) ? CheckState.Checked : CheckState.Unchecked;
        }


        /// <summary>
        /// Like the Norwegian version, this reads the currently selected row. Any exception is
        /// swallowed, so the combo keeps whatever state it had reached when the failure happened.
        /// </summary>
        private void SetSwedishHealthGroup()
        {
            try
            {
                DataRow dr;
                dr = dsCustomerHistory.Tables["CustomerHistory"].Rows[lstDate.SelectedIndex];


                if (dr["HealthGroup"] != DBNull.Value)
                {
                    int n = 0;
                    int iIndex = 0;
                    if (cboHealthGroup.Items.Count != 0)
                    {
                        n = 0;
                        iIndex = 0;
                        eHealthGroupSelectReg fHealthGroup = eHealthGroupSelectReg.Auto;
                        // Only B, C1, C2 and E are mapped. Any other stored code keeps
                        // fHealthGroup at Auto.
                        switch (dr["HealthGroup"].ToString())
                        {
                            case "B":
                                fHealthGroup = eHealthGroupSelectReg.B;
                                break;
                            case "C1":
                                fHealthGroup = eHealthGroupSelectReg.C1;
                                break;
                            case "C2":
                                fHealthGroup = eHealthGroupSelectReg.C2;
                                break;
                            case "E":
                                fHealthGroup = eHealthGroupSelectReg.E;
                                break;
                        }

                        // The loop keeps the index of the last item whose ID matches. If nothing
                        // matches, n stays 0, which selects the first item.
                        foreach (var obj in cboHealthGroup.Items)
                        {
                            if (((CboItemOpus)obj).ID == (int)fHealthGroup)
                            {
                                n = iIndex;
                            }
                            iIndex++;
                        }
                        cboHealthGroup.SelectedIndex = n;
                    }
                }
                else
                {
                    cboHealthGroup.SelectedIndex = -1;
                    cboHealthGroup.Text = "";
                    // A stored health group is missing here, so a group is derived from the
                    // personal number. Its first eight characters are read as year (4), month (2)
                    // and day (2).
                    if (dr["PersonalNo"] != DBNull.Value)
                    {
                        DateTime birtDate = new DateTime(Convert.ToInt32(dr["PersonalNo"].ToString().Substring(0, 4)),
                                                         Convert.ToInt32(dr["PersonalNo"].ToString().Substring(4, 2)),
                                                         Convert.ToInt32(dr["PersonalNo"].ToString().Substring(6, 2)));
                        cboHealthGroup.SelectedValue = eHealthGroupSelectReg.Auto;
                        // Age is the difference in calendar years between RegDate and the birth
                        // year. It ignores month and day. For example, born in 2015 and registered
                        // in 2030 gives 15, so the text is A2. Up to 2 gives A1, up to 19 gives
                        // A2, and anything above 19 gives F.
                        if (((DateTime)(dr["RegDate"])).Year - birtDate.Year <= 2)
                        {
                            cboHealthGroup.Text = "A1";
                        }
                        else if (((DateTime)(dr["RegDate"])).Year - birtDate.Year <= 19)
                        {
                            cboHealthGroup.Text = "A2";
                        }
                        else if (((DateTime)(dr["RegDate"])).Year - birtDate.Year > 19)
                        {
                            cboHealthGroup.Text = "F";
                        }
                    }
                }
            }
            catch
            {
            }
        }


        /// <summary>
        /// The stored health group is mapped to a combo value when it is one of the known codes.
        /// Otherwise the method derives an age group from the personal number and the registration
        /// year. Exceptions are swallowed, so bad input leaves the combo wherever it had been set
        /// before the failure.
        /// </summary>
        private void SetNorwegianHealthGroup()
        {
            try
            {
                DataRow dr;

                dr = dsCustomerHistory.Tables["CustomerHistory"].Rows[lstDate.SelectedIndex];
                // Resets the combo to the "<Auto>" item (ID 0), so a group from a previously
                // picked date does not remain.
                cboHealthGroup.SelectedValue = 0;

                if (dr["HealthGroup"] != DBNull.Value)
                {
                    // Only these codes are taken as stored groups. Any other value, such as "A1",
                    // falls through to the age derivation below.
                    if (dr["HealthGroup"].ToString() == "B1"
                        || dr["HealthGroup"].ToString() == "B2"
                        || dr["HealthGroup"].ToString() == "B"
                        || dr["HealthGroup"].ToString() == "C1"
                        || dr["HealthGroup"].ToString() == "C2"
                        || dr["HealthGroup"].ToString() == "C3"
                        || dr["HealthGroup"].ToString() == "E"
                        || dr["HealthGroup"].ToString() == "E1"
                        || dr["HealthGroup"].ToString() == "E2"
                        || dr["HealthGroup"].ToString() == "E3"
                        || dr["HealthGroup"].ToString() == "E4"
                        || dr["HealthGroup"].ToString() == "E5"
                        || dr["HealthGroup"].ToString() == "E6"
                        || dr["HealthGroup"].ToString() == "E7"
                        || dr["HealthGroup"].ToString() == "E8"
                        || dr["HealthGroup"].ToString() == "E9")
                    {
                        if (cboHealthGroup.Items.Count != 0)
                        {
                            switch (dr["HealthGroup"].ToString())
                            {
                                // B1 and B2 are folded into the single B item.
                                case "B":
                                case "B1":
                                case "B2":
                                    cboHealthGroup.SelectedValue = (int)eHealthGroupSelectReg.B;
                                    break;
                                case "C1":
                                    cboHealthGroup.SelectedValue = (int)eHealthGroupSelectReg.C1;
                                    break;
                                case "C2":
                                    cboHealthGroup.SelectedValue = (int)eHealthGroupSelectReg.C2;
                                    break;
                                case "C3":
                                    cboHealthGroup.SelectedValue = (int)eHealthGroupSelectReg.C3;
                                    break;
                                case "E":
                                    cboHealthGroup.SelectedValue = (int)eHealthGroupSelectReg.E;
                                    break;
                                case "E1":
                                    cboHealthGroup.SelectedValue = (int)eHealthGroupSelectReg.E1;
                                    break;
                                case "E2":
                                    cboHealthGroup.SelectedValue = (int)eHealthGroupSelectReg.E2;
                                    break;
                                case "E3":
                                    cboHealthGroup.SelectedValue = (int)eHealthGroupSelectReg.E3;
                                    break;
                                case "E4":
                                    cboHealthGroup.SelectedValue = (int)eHealthGroupSelectReg.E4;
                                    break;
                                case "E5":
                                    cboHealthGroup.SelectedValue = (int)eHealthGroupSelectReg.E5;
                                    break;
                                case "E6":
                                    cboHealthGroup.SelectedValue = (int)eHealthGroupSelectReg.E6;
                                    break;
                                case "E7":
                                    cboHealthGroup.SelectedValue = (int)eHealthGroupSelectReg.E7;
                                    break;
                                case "E8":
                                    cboHealthGroup.SelectedValue = (int)eHealthGroupSelectReg.E8;
                                    break;
                                case "E9":
                                    cboHealthGroup.SelectedValue = (int)eHealthGroupSelectReg.E9;
                                    break;
                                default:
                                    cboHealthGroup.SelectedValue = 0;
                                    break;
                            }
                        }
                        // Returning here keeps the derived age group from overriding a known
                        // stored code. This includes the case where the combo has no items yet.
                        return;
                    }
                }

                if (dr["PersonalNo"] != DBNull.Value)
                {
                    // The personal number is read as day (2 digits), month (2 digits) and a
                    // two-digit year. A day above 40 has 40 taken off, so "45" becomes day 5.
                    int personalDay = Convert.ToInt32(dr["PersonalNo"].ToString().Substring(0, 2));
                    if (personalDay > 40)
                    {
                        personalDay -= 40;
                    }

                    int personalMonth = Convert.ToInt32(dr["PersonalNo"].ToString().Substring(2, 2));
                    int personalYear = Convert.ToInt32(dr["PersonalNo"].ToString().Substring(4, 2));

                    // The year is first assumed to be in the 1900s. A two-digit year of 0 to 9
                    // becomes "190" through "199" here, because the int loses its leading zero.
                    DateTime birtDate = new DateTime(Convert.ToInt32("19" + personalYear.ToString()), personalMonth,
                                                     personalDay);
                    cboHealthGroup.SelectedValue = eHealthGroupSelectReg.Auto;
                    // The birth year moves forward a century when that year is not after the
                    // current year. For example, year 12 gives 1912, and 2012 is not after now, so
                    // 2012 is used. Year 95 gives 1995, and 2095 is after now, so 1995 stays.
                    if (birtDate.AddYears(100).Year <= DateTime.Now.Year)
                    {
                        birtDate = birtDate.AddYears(100);
                    }
                    // Whole-year difference to RegDate: up to 2 gives A1, up to 18 gives A2, up to
                    // 20 gives D, above 20 gives F. For example, born in 2012 and registered in
                    // 2031 gives 19, so the text is D. These groups are written as combo text, not
                    // chosen as list items.
                    if (((DateTime)(dr["RegDate"])).Year - birtDate.Year <= 2)
                    {
                        cboHealthGroup.Text = "A1";
                    }
                    else if (((DateTime)(dr["RegDate"])).Year - birtDate.Year <= 18)
                    {
                        cboHealthGroup.Text = "A2";
                    }
                    else if (((DateTime)(dr["RegDate"])).Year - birtDate.Year <= 20)
                    {
                        cboHealthGroup.Text = "D";
                    }
                    else if (((DateTime)(dr["RegDate"])).Year - birtDate.Year > 20)
                    {
                        cboHealthGroup.Text = "F";
                    }
                }
                else
                {
                    // With no personal number there is nothing to derive, so the combo shows
                    // "<Auto>" as its text.
                    cboHealthGroup.SelectedValue = eHealthGroupSelectReg.Auto;
                    cboHealthGroup.Text = "<Auto>";
                }
            }
            catch
            {
            }
        }


        #endregion

        #region Initialization

        protected override void Dispose(bool disposing)
        {
            // The components container is disposed only on an explicit Dispose (disposing true).
            // The base class is called in both cases.
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #endregion
    }
}
