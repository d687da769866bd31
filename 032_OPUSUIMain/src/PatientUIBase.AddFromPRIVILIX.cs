/*
 * Fills a new patient record and its form from a register DataSet, and builds note lines listing
 * how register guardian data differs from the guardians on file. AddNewPatientFromPRIVILIX reads
 * row 0 of the first table and the "Guardian" table. It writes them into the Patient row of
 * dsActor and the matching frmPatient controls, resolving a school by database query and turning
 * numeric codes into resource text. GetGuardianRegistrationUpdates pairs guardians on file with
 * register rows by personal number and collects field differences from GetRegistrationUpdates. It
 * also collects deceased and removal notes, labels every line through GetGuardianNoteLabel, and
 * its deceased check can write to the database. UpdateGuardiansFromPRIVILIX merges new guardian
 * rows into dsActor and refreshes the guardian display. dsActor, frmPatient and _smsInfoHasChanged
 * are the state these methods share.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Windows.Forms;
using Infragistics.Win.UltraWinGrid;
using OPUS.BusinessLogic.Helpers;
using OPUS.Data.Main;
using static OPUS.Data.Main.Patient;
using OPUS.DataAccess;
using OPUS.DataAccess.Main;
using OPUS.General;
using OPUS.Global;
using OPUS.UI.General;
using OPUS.DataAccess.General;
using OPUS.BusinessLogic.DA;

namespace OPUS.UI.Main
{
    public partial class PatientUIBase : CustomerUIBase
    {
        /// <summary>
        /// Keeps the incoming set in _dsPatientFromPRIVILIX and calls AddNewPatient before any
        /// field is read, because the writes below go into dsActor.Tables["Patient"].Rows[0], which
        /// must exist by then. The first table must have at least one row and the set must hold a
        /// "Guardian" table, since both are indexed without checks. The method ends with
        /// EndCurrentUpdate and SetFocus after every row and control write.
        /// </summary>
        public virtual void AddNewPatientFromPRIVILIX(DataSet patientDataSet) {
            _dsPatientFromPRIVILIX = patientDataSet;
            AddNewPatient();

            string personalNo = patientDataSet.Tables[0].Rows[0]["PersonalNo"].ToString();
            // The last five characters of PersonalNo become the SSN number part. For example,
            // "01029912345" gives "12345", with day "01" and month "02" from the front. A value
            // shorter than five characters makes Substring throw.
            string ssnNo = personalNo.Substring(personalNo.ToString().Length - 5, 5);
            // Century and year come from BirthDate, not from PersonalNo: a 1999 birth date gives
            // "19" and "99". This relies on a four-digit year.
            string ssnCentury = Convert.ToDateTime(patientDataSet.Tables[0].Rows[0]["BirthDate"]).Year.ToString().Substring(0, 2);
            string ssnYear = Convert.ToDateTime(patientDataSet.Tables[0].Rows[0]["BirthDate"]).Year.ToString().Substring(2, 2);
            string ssnMonth = personalNo.Substring(2, 2);
            string ssnDay = personalNo.Substring(0, 2);

            frmPatient.opusSSN.txtSSNNo.Text = ssnNo;
            frmPatient.opusSSN.txtSSNCentury.Text = ssnCentury;
            frmPatient.opusSSN.txtSSNYear.Text = ssnYear;
            frmPatient.opusSSN.txtSSNMonth.Text = ssnMonth;
            frmPatient.opusSSN.txtSSNDay.Text = ssnDay;

            string schoolDistrictArea = patientDataSet.Tables[0].Rows[0]["SchoolDistrictArea"].ToString();
            string mySchoolDistrictDescription = "";
            // GetSchoolId returns null unless the area is exactly eight characters and a matching
            // district row exists. Only on a match does it fill mySchoolDistrictDescription
            // through the ref argument; otherwise the description stays "".
            int? schoolId = GetSchoolId(schoolDistrictArea, ref mySchoolDistrictDescription);
            string mobile = patientDataSet.Tables[0].Rows[0]["Mobile"].ToString();
            string email = patientDataSet.Tables[0].Rows[0]["Email"].ToString();
            string reservation = patientDataSet.Tables[0].Rows[0]["Reservation"].ToString();
            bool hasCommonContactRegisterInformation = OpusConvertDBNull.NullToBool(patientDataSet.Tables[0].Rows[0]["HasCommonContactRegisterInformation"]);

            bool hasCitizenship = OpusConvertDBNull.NullToBool(patientDataSet.Tables[0].Rows[0]["HasCitizenship"]);
            bool hasResidencePermit = OpusConvertDBNull.NullToBool(patientDataSet.Tables[0].Rows[0]["HasResidencePermit"]);

            // Every register value below is written to this row, and to a control where the form
            // shows it, so that the row and the form agree.
            var patientRow = dsActor.Tables["Patient"].Rows[0];

            patientRow["FirstName"]   = patientDataSet.Tables[0].Rows[0]["FirstName"].ToString();
            patientRow["LastName"]    = patientDataSet.Tables[0].Rows[0]["LastName"].ToString();
            patientRow["Sex"]         = patientDataSet.Tables[0].Rows[0]["Sex"].ToString();
            patientRow["Address1"]    = patientDataSet.Tables[0].Rows[0]["Address1"].ToString();
            patientRow["PostalCode"]  = patientDataSet.Tables[0].Rows[0]["PostalCode"].ToString();
            patientRow["City"]        = patientDataSet.Tables[0].Rows[0]["City"].ToString();
            // The source column is read as "MunicicpalityCode", so the register set must carry a
            // column with exactly that name or the indexer throws.
            patientRow["MunicipalityCode"] = patientDataSet.Tables[0].Rows[0]["MunicicpalityCode"].ToString();

            // Contact data is copied only when the register flag is set and reservation is exactly
            // "no", compared case-sensitively. Any other reservation value, including an empty
            // one, shows the warning and leaves mobile and email untouched. When the flag is
            // false, nothing is shown and nothing is copied.
            if (hasCommonContactRegisterInformation) {
                if (reservation != "no") {
                    UserMessage.ShowWarning(Properties.Resources.PersonService_ReservationNotice);
                } else {
                    if (!string.IsNullOrWhiteSpace(mobile)) {
                        patientRow["Mobile"] = mobile;
                        frmPatient.opusPhone1.SetMobilePhone(mobile);
                        // A mobile number taken from the register marks the SMS information as
                        // changed.
                        _smsInfoHasChanged = true;
                    }
                    if (!string.IsNullOrWhiteSpace(email)) {
                        patientRow["Email"] = email;
                    }
                }
            }

            // The pickers are cleared before the branch, so a false flag or a DBNull date leaves
            // them empty rather than holding earlier values.
            frmPatient.dtpCitizenshipValidFrom.Value = null;
            frmPatient.dtpCitizenshipValidTo.Value = null;
            patientRow["HasCitizenship"] = hasCitizenship;
            if (hasCitizenship) {
                if (!patientDataSet.Tables[0].Rows[0].IsNull("CitizenshipFrom")) {
                    // The citizenship checkbox is ticked only when a from date exists; a to date
                    // on its own fills its picker but does not tick the box.
                    frmPatient.chkCitizenship.Checked = true;
                    var from = OpusConvertDBNull.NullToDateLocal(patientDataSet.Tables[0].Rows[0]["CitizenshipFrom"]);
                    frmPatient.dtpCitizenshipValidFrom.Value = from;
                    patientRow["CitizenshipFrom"] = from;
                }

                if (!patientDataSet.Tables[0].Rows[0].IsNull("CitizenshipTo")) {
                    var to = OpusConvertDBNull.NullToDateLocal(patientDataSet.Tables[0].Rows[0]["CitizenshipTo"]);
                    frmPatient.dtpCitizenshipValidTo.Value = to;
                    patientRow["CitizenshipTo"] = to;
                }

                // A DBNull CountryCode turns into "" through ToString, so only a non-empty code
                // selects a country and is stored.
                string countryCode = patientDataSet.Tables[0].Rows[0]["CountryCode"].ToString();
                if (countryCode.Length > 0) {
                    frmPatient.cboCountryCode2.SelectedValue = countryCode;
                    patientRow["CountryCode"] = countryCode;
                }
            }

            frmPatient.dtpResidencePermitValidFrom.Value = null;
            frmPatient.dtpResidencePermitValidTo.Value = null;
            patientRow["HasResidencePermit"] = hasResidencePermit;
            if (hasResidencePermit) {
                frmPatient.chkResidencePermit.Checked = true;
                string residencePermitTypeString = "";
                int residencePermitTypeInt = 0;
                // Maps the register text to a stored code: "Temporary" gives 1, "Permanent" gives
                // 2, and any other value, including an empty one, gives 0. The match is
                // case-sensitive.
                switch ((OpusConvertDBNull.NullToString(patientDataSet.Tables[0].Rows[0]["ResidencePermitType"]))) {
                    case "Temporary":
                        residencePermitTypeInt = 1;
                        break;

                    case "Permanent":
                        residencePermitTypeInt = 2;
                        break;

                    default:
                        residencePermitTypeInt = 0;
                        break;
                }
                patientRow["ResidencePermitType"] = residencePermitTypeInt;

                // Turns the code back into resource text for the checkbox caption. For code 1, the
                // caption is the ResidencePermit text, then " - ", then the temporary text, then
                // ":".
                switch (residencePermitTypeInt) {
                    case 1:
                        residencePermitTypeString = General.Properties.Resources.ResText_ResidencePermitTemporary;
                        break;
                    case 2:
                        residencePermitTypeString = General.Properties.Resources.ResText_ResidencePermitPermanent;
                        break;
                    default:
                        residencePermitTypeString = General.Properties.Resources.ResText_ResidencePermitNotDefined;
                        break;
                }
                frmPatient.chkResidencePermit.Text = General.Properties.Resources.ResText_ResidencePermit + " - " + residencePermitTypeString + ":";

                if (!patientDataSet.Tables[0].Rows[0].IsNull("ResidencePermitFrom")) {
                    var from = OpusConvertDBNull.NullToDateLocal(patientDataSet.Tables[0].Rows[0]["ResidencePermitFrom"]);
                    frmPatient.dtpResidencePermitValidFrom.Value = from;
                    patientRow["ResidencePermitFrom"] = from;
                }

                if (!patientDataSet.Tables[0].Rows[0].IsNull("ResidencePermitTo")) {
                    var to = OpusConvertDBNull.NullToDateLocal(patientDataSet.Tables[0].Rows[0]["ResidencePermitTo"]);
                    frmPatient.dtpResidencePermitValidTo.Value = to;
                    patientRow["ResidencePermitTo"] = to;
                }
            }

            // The raw integer is stored as it is. The text box gets
            // GetStringParentalResponsibilityType's text, which is empty for any value outside 1
            // to 6.
            if (!patientDataSet.Tables[0].Rows[0].IsNull("ParentalResponsibilityType")) {
                var parentalResponsibilityType = OpusConvertDBNull.NullToInt(patientDataSet.Tables[0].Rows[0]["ParentalResponsibilityType"]);
                patientRow["ParentalResponsibilityType"] = parentalResponsibilityType;
                frmPatient.txtParentalResponsibility.Text = GetStringParentalResponsibilityType(parentalResponsibilityType);
            }

            patientRow["ImportedFromPRIVILIX"] = patientDataSet.Tables[0].Rows[0]["ImportedFromPRIVILIX"];
            // HasDNumber looks at the first two characters of the full PersonalNo; see that method
            // for the threshold.
            patientRow["HasDNumber"] = HasDNumber(personalNo);
            patientRow["SchoolDistrictArea"] = schoolDistrictArea;
            patientRow["SchoolDistrictDescription"] = mySchoolDistrictDescription;
            if (schoolId != null) {
                patientRow["School_ID"] = schoolId;
                frmPatient.cboSchool.SelectedValue = schoolId;
            }
            // Whether guardians are shown at all depends on the birth date and the application's
            // country setting.
            bool userIsAdult = OPUS.General.Functions.IsAdult(Convert.ToDateTime(patientDataSet.Tables[0].Rows[0]["BirthDate"]), OpusGlobal.Instance().App.Country);
            int? guardian1Role = null;
            int? guardian2Role = null;
            if (!userIsAdult) {
                // At most the first two guardian rows are shown. Each role stays null unless its
                // guardian is shown, so SetGuardianRoleCaptions receives null for any empty slot.
                if (patientDataSet.Tables["Guardian"].Rows.Count > 0) {
                    // A guardian is shown only if it has a name and is not marked for removal.
                    if (!string.IsNullOrWhiteSpace(patientDataSet.Tables["Guardian"].Rows[0]["GuardianName"].ToString())
                        && !OpusConvertDBNull.NullToBool(patientDataSet.Tables["Guardian"].Rows[0]["GuardianToRemove"])) {
                        frmPatient.txtForesatt1.Text = patientDataSet.Tables["Guardian"].Rows[0]["GuardianName"].ToString();
                        guardian1Role = GetPrivilixParentRole(patientDataSet.Tables["Guardian"].Rows[0]);
                    }
                    if (patientDataSet.Tables["Guardian"].Rows.Count > 1
                        && !string.IsNullOrWhiteSpace(patientDataSet.Tables["Guardian"].Rows[1]["GuardianName"].ToString())
                        && !OpusConvertDBNull.NullToBool(patientDataSet.Tables["Guardian"].Rows[1]["GuardianToRemove"])) {
                        frmPatient.txtForesatt2.Text = patientDataSet.Tables["Guardian"].Rows[1]["GuardianName"].ToString();
                        guardian2Role = GetPrivilixParentRole(patientDataSet.Tables["Guardian"].Rows[1]);
                    }
                }
            } else {
                // For an adult, both guardian text boxes are blanked and both roles stay null.
                frmPatient.txtForesatt1.Text = "";
                frmPatient.txtForesatt2.Text = "";
                if (patientDataSet.Tables["Guardian"].Rows.Count > 0) {
                    // Clear to prevent side-effects later on in case form is reopened in same session
                    patientDataSet.Tables["Guardian"].Clear();
                }
            }
            SetGuardianRoleCaptions(guardian1Role, guardian2Role);

            // Convert.ToBoolean throws on a DBNull Deceased, so the register set must fill this
            // column. A deceased patient is stored as inactive, with the register's DeceasedDate
            // copied as is.
            if (Convert.ToBoolean(patientDataSet.Tables[0].Rows[0]["Deceased"])) {
                patientRow["Active"] = false;
                patientRow["RegDeceased"] = patientDataSet.Tables[0].Rows[0]["DeceasedDate"];
                frmPatient.chkRegDeceased.Checked = true;
            }

            // The note carries today's short date and the new-registration text, and it is written
            // to both the row and the text box.
            var notes = string.Format(Properties.Resources.PersonService_UpdatedFromPRIVILIX, DateTime.Now.ToShortDateString(), Properties.Resources.PersonService_NewRegistration);
            patientRow["Notes"] = notes;
            frmPatient.txtNotes.Text = notes;

            var addressProtection = OpusConvertDBNull.NullToByte(patientDataSet.Tables[0].Rows[0]["AddressProtection"]);
            // The register value is stored and selected only when HasAddressProtection accepts it.
            // In every case, DisplayAddressProtectionSelection is told whether to show the
            // selection.
            if (AddressProtection.HasAddressProtection(addressProtection)) {
                patientRow["AddressProtection"] = addressProtection;
                frmPatient.cboAddressProtection.SelectedValue = addressProtection;
                DisplayAddressProtectionSelection(true);
            } else {
                DisplayAddressProtectionSelection(false);
            }
            EndCurrentUpdate();
            SetFocus();
        }
        /// <summary>
        /// Returns note lines that compare the register guardians in privilixGuardianData with the
        /// guardians on file in existingGuardians. Removal lines come first. If there is no
        /// guardian on file, every register guardian is listed as new. Otherwise each guardian on
        /// file is matched by personal number to register row 0 or 1 and its differences are
        /// listed, and any unmatched register rows then take the free roles as new registrations.
        /// The branch is chosen by the row count of dsActor.Tables["Guardian"], but the rows are
        /// read from existingGuardians, so both must hold the same guardians in the same order.
        /// </summary>
        private List<string> GetGuardianRegistrationUpdates(DataSet privilixGuardianData, DataTable existingGuardians)
        {
            DataRow guardian1Existing = null;
            DataRow guardian2Existing = null;
            string guardian1PersNo = "";
            string guardian2PersNo = "";
            int guardianType = 0;

            // Hämta aktuella vårdnadshavare
            if (dsActor.Tables["Guardian"].Rows.Count == 1) {
                string persNo = existingGuardians.Rows[0]["DisplayedPersonalNo"].ToString();
                persNo = persNo.Replace("-", "");
                guardianType = Convert.ToInt16(existingGuardians.Rows[0]["GuardianType"].ToString());
                if (guardianType == 1) {
                    guardian1Existing = existingGuardians.Rows[0];
                    guardian1PersNo = persNo;
                } else {
                    guardian2Existing = existingGuardians.Rows[0];
                    guardian2PersNo = persNo;
                }

            } else if (dsActor.Tables["Guardian"].Rows.Count == 2) {
                // With two guardians on file, row 0 goes to slot 1 when its type is 1. Otherwise
                // the rows are swapped, and row 1's own type is not checked.
                if (Convert.ToInt16(existingGuardians.Rows[0]["GuardianType"].ToString()) == 1) {
                    guardian1Existing = existingGuardians.Rows[0];
                    guardian2Existing = existingGuardians.Rows[1];
                    guardian1PersNo = existingGuardians.Rows[0]["DisplayedPersonalNo"].ToString();
                    guardian2PersNo = existingGuardians.Rows[1]["DisplayedPersonalNo"].ToString();
                } else {
                    guardian2Existing = existingGuardians.Rows[0];
                    guardian1Existing = existingGuardians.Rows[1];
                    guardian2PersNo = existingGuardians.Rows[0]["DisplayedPersonalNo"].ToString();
                    guardian1PersNo = existingGuardians.Rows[1]["DisplayedPersonalNo"].ToString();
                }
                guardian1PersNo = guardian1PersNo.Replace("-", "");
                guardian2PersNo = guardian2PersNo.Replace("-", "");
            }

            // Hämta nya vårdnadshavare
            string privilixGuardian1SSN = "";
            string privilixGuardian2SSN = "";
            // Register numbers are read only for one or two guardian rows; any other count leaves
            // both empty.
            if (privilixGuardianData.Tables["Guardian"].Rows.Count == 1) {
                privilixGuardian1SSN = privilixGuardianData.Tables["Guardian"].Rows[0]["GuardianSSN"].ToString();

            } else if (privilixGuardianData.Tables["Guardian"].Rows.Count == 2) {
                privilixGuardian1SSN = privilixGuardianData.Tables["Guardian"].Rows[0]["GuardianSSN"].ToString();
                privilixGuardian2SSN = privilixGuardianData.Tables["Guardian"].Rows[1]["GuardianSSN"].ToString();
            }

            List<string> updatedGuardians = new List<string>();

            // Each row from GetGuardiansToRemove is labelled from its own GuardianType and its
            // "ParentRole" column, the column name used on file-side rows. Register rows use
            // "GuardianParentRole" instead.
            foreach (var guardianToRemove in GetGuardiansToRemove(privilixGuardianData, existingGuardians)) {
                var noteLabel = GetGuardianNoteLabel(Convert.ToInt32(guardianToRemove["GuardianType"]), GetParentRole(guardianToRemove, "ParentRole"));
                updatedGuardians.Add(noteLabel + ": " + Properties.Resources.PersonService_GuardianRemovedNoParentalResponsibility);
            }

            // With no guardian on file, every register guardian counts as new and nothing needs
            // comparing. The row mapping relies on privilixGuardian1SSN coming from row 0 and
            // privilixGuardian2SSN from row 1.
            if (string.IsNullOrWhiteSpace(guardian1PersNo) && string.IsNullOrWhiteSpace(guardian2PersNo)) {
                if (!string.IsNullOrWhiteSpace(privilixGuardian1SSN)) {
                    var noteLabel = GetGuardianNoteLabel(1, GetPrivilixParentRole(privilixGuardianData.Tables["Guardian"].Rows[0]));
                    updatedGuardians.Add(noteLabel + ": " + Properties.Resources.PersonService_NewRegistration);
                }

                if (!string.IsNullOrWhiteSpace(privilixGuardian2SSN)) {
                    // Rows[1] is reached only when the second number is non-empty, which happens
                    // only when the register had two rows. In this early branch GuardianToRemove
                    // is not checked, unlike in the final loop.
                    var noteLabel = GetGuardianNoteLabel(2, GetPrivilixParentRole(privilixGuardianData.Tables["Guardian"].Rows[1]));
                    updatedGuardians.Add(noteLabel + ": " + Properties.Resources.PersonService_NewRegistration);
                }

                return updatedGuardians;
            }

            // userGuardian holds the index of the register row matched to the current guardian on
            // file, or -1 for no match. usedGuardian records matched register rows so the final
            // loop does not list them again as new.
            int userGuardian = -1;
            HashSet<int> usedGuardian = new HashSet<int>();
            bool existingGuardian1Updated = false;
            bool existingGuardian2Updated = false;
            if (!string.IsNullOrWhiteSpace(guardian1PersNo)) {
                string firstName = guardian1Existing["FirstName"].ToString();
                string lastName = guardian1Existing["LastName"].ToString();
                string address1 = guardian1Existing["Address1"].ToString();
                string address2 = guardian1Existing["Address2"].ToString();
                string postalCode = guardian1Existing["PostalCode"].ToString();
                string city = guardian1Existing["City"].ToString();
                string municipalityCode = guardian1Existing["MunicipalityCode"].ToString();
                string mobile = guardian1Existing["Mobile"].ToString();
                string email = guardian1Existing["Email"].ToString();
                guardianType = Convert.ToInt16(guardian1Existing["GuardianType"].ToString());
                // The file-side sex and the codes are fixed defaults, and the register-side values
                // passed below are also fixed. As a result, sex, address protection (0 against 0),
                // citizenship, residence permit and parental responsibility never produce a
                // difference here; only names, addresses, postal code, city, municipality and,
                // when allowed, mobile and email can.
                short sex = 0;
                string residenceCountryCode = "";
                int citizenshipCountryCode = 0;
                // Register row 0 is tried before row 1. For example, with "A" on file in slot 1
                // and register rows "B" and "A", userGuardian becomes 1.
                if (guardian1PersNo == privilixGuardian1SSN) {
                    userGuardian = 0;
                } else if (guardian1PersNo == privilixGuardian2SSN) {
                    userGuardian = 1;
                }
                if (userGuardian >= 0) {
                    usedGuardian.Add(userGuardian);
                    string privilixFirstName = privilixGuardianData.Tables["Guardian"].Rows[userGuardian]["GuardianFirstName"].ToString();
                    string privilixLastName = privilixGuardianData.Tables["Guardian"].Rows[userGuardian]["GuardianLastName"].ToString();
                    string privilixAddress1 = privilixGuardianData.Tables["Guardian"].Rows[userGuardian]["GuardianAddress"].ToString();
                    string privilixAddress2 = privilixGuardianData.Tables["Guardian"].Rows[userGuardian]["GuardianAddress2"].ToString();
                    string privilixPostalCode = privilixGuardianData.Tables["Guardian"].Rows[userGuardian]["GuardianPostalCode"].ToString();
                    string privilixCity = privilixGuardianData.Tables["Guardian"].Rows[userGuardian]["GuardianCity"].ToString();
                    string privilixMunicipalityCode = privilixGuardianData.Tables["Guardian"].Rows[userGuardian]["GuardianMunicipalityCode"].ToString();
                    string privilixMobile = privilixGuardianData.Tables["Guardian"].Rows[userGuardian]["GuardianMobile"].ToString();
                    string privilixEmail = privilixGuardianData.Tables["Guardian"].Rows[userGuardian]["GuardianEmail"].ToString();
                    // Convert.ToBoolean throws on DBNull, so each matched register row must fill
                    // this flag.
                    bool hasCommonContactRegisterInformation = Convert.ToBoolean(privilixGuardianData.Tables["Guardian"].Rows[userGuardian]["GuardianHasCommonContactRegisterInformation"]);
                    string reservation = privilixGuardianData.Tables["Guardian"].Rows[userGuardian]["GuardianReservation"].ToString();
                    bool guardianHasCitizenship = false;
                    bool guardianHasResidencePermit = false;
                    short privilixSex = 0;
                    string privilixCitizenshipCountryCode = "";
                    int privilixParentalResponsibilityType = 0;

                    // Runs before the comparison and can set the guardian inactive in the database
                    // straight away, so building these notes has a side effect.
                    ProcessGuardianDeceased(privilixGuardianData, guardian1Existing, guardianType, updatedGuardians, userGuardian);

                    var updates = GetRegistrationUpdates(firstName, lastName, sex, address1, address2, postalCode, city, municipalityCode, mobile, email, 0, residenceCountryCode, 0, privilixFirstName, privilixLastName, privilixSex, privilixAddress1, privilixAddress2, privilixPostalCode,
                                                         privilixCity, privilixMunicipalityCode, privilixMobile, privilixEmail, 0, privilixCitizenshipCountryCode, privilixParentalResponsibilityType, hasCommonContactRegisterInformation, reservation, guardianHasCitizenship,
                                                         guardianHasResidencePermit, false);
                    if (updates.Count > 0) {
                        var noteLabel = GetGuardianNoteLabel(guardianType, GetPrivilixParentRole(privilixGuardianData.Tables["Guardian"].Rows[userGuardian]));
                        updatedGuardians.Add(noteLabel + ": " + string.Join(", ", updates));
                    }

                    // Which role counts as taken follows the GuardianType of the row on file, and
                    // a taken role is kept out of the queue for new registrations.
                    if (guardianType == 1) {
                        existingGuardian1Updated = true;
                    } else {
                        existingGuardian2Updated = true;
                    }
                }
            }
            if (!string.IsNullOrWhiteSpace(guardian2PersNo)) {
                string firstName = guardian2Existing["FirstName"].ToString();
                string lastName = guardian2Existing["LastName"].ToString();
                string address1 = guardian2Existing["Address1"].ToString();
                string address2 = guardian2Existing["Address2"].ToString();
                string postalCode = guardian2Existing["PostalCode"].ToString();
                string city = guardian2Existing["City"].ToString();
                string municipalityCode = guardian2Existing["MunicipalityCode"].ToString();
                string mobile = guardian2Existing["Mobile"].ToString();
                string email = guardian2Existing["Email"].ToString();
                guardianType = Convert.ToInt16(guardian2Existing["GuardianType"].ToString());
                short sex = 0;
                string residenceCountryCode = "";
                int citizenshipCountryCode = 0;
                // Reset so that slot 1's match does not carry over when slot 2 has no match.
                userGuardian = -1;

                if (guardian2PersNo == privilixGuardian1SSN) {
                    userGuardian = 0;
                } else if (guardian2PersNo == privilixGuardian2SSN) {
                    userGuardian = 1;
                }
                if (userGuardian >= 0) {
                    usedGuardian.Add(userGuardian);
                    string privilixFirstName = privilixGuardianData.Tables["Guardian"].Rows[userGuardian]["GuardianFirstName"].ToString();
                    string privilixLastName = privilixGuardianData.Tables["Guardian"].Rows[userGuardian]["GuardianLastName"].ToString();
                    string privilixAddress1 = privilixGuardianData.Tables["Guardian"].Rows[userGuardian]["GuardianAddress"].ToString();
                    string privilixAddress2 = privilixGuardianData.Tables["Guardian"].Rows[userGuardian]["GuardianAddress2"].ToString();
                    string privilixPostalCode = privilixGuardianData.Tables["Guardian"].Rows[userGuardian]["GuardianPostalCode"].ToString();
                    string privilixCity = privilixGuardianData.Tables["Guardian"].Rows[userGuardian]["GuardianCity"].ToString();
                    string privilixMunicipalityCode = privilixGuardianData.Tables["Guardian"].Rows[userGuardian]["GuardianMunicipalityCode"].ToString();
                    string privilixMobile = privilixGuardianData.Tables["Guardian"].Rows[userGuardian]["GuardianMobile"].ToString();
                    string privilixEmail = privilixGuardianData.Tables["Guardian"].Rows[userGuardian]["GuardianEmail"].ToString();
                    bool hasCommonContactRegisterInformation = Convert.ToBoolean(privilixGuardianData.Tables["Guardian"].Rows[userGuardian]["GuardianHasCommonContactRegisterInformation"]);
                    string reservation = privilixGuardianData.Tables["Guardian"].Rows[userGuardian]["GuardianReservation"].ToString();
                    bool guardianHasCitizenship = false;
                    bool guardianHasResidencePermit = false;
                    short privilixSex = 0;
                    string privilixCitizenshipCountryCode = "";
                    int privilixParentalResponsibilityType = 0;

                    ProcessGuardianDeceased(privilixGuardianData, guardian2Existing, guardianType, updatedGuardians, userGuardian);

                    var updates = GetRegistrationUpdates(firstName, lastName, sex, address1, address2, postalCode, city, municipalityCode, mobile, email, 0, residenceCountryCode, 0, privilixFirstName, privilixLastName, privilixSex, privilixAddress1, privilixAddress2, privilixPostalCode,
                                                         privilixCity, privilixMunicipalityCode, privilixMobile, privilixEmail, 0, privilixCitizenshipCountryCode, privilixParentalResponsibilityType, hasCommonContactRegisterInformation, reservation, guardianHasCitizenship,
                                                         guardianHasResidencePermit, false);
                    if (updates.Count > 0) {
                        var noteLabel = GetGuardianNoteLabel(guardianType, GetPrivilixParentRole(privilixGuardianData.Tables["Guardian"].Rows[userGuardian]));
                        updatedGuardians.Add(noteLabel + ": " + string.Join(", ", updates));
                    }

                    if (guardianType == 1) {
                        existingGuardian1Updated = true;
                    } else {
                        existingGuardian2Updated = true;
                    }
                }
            }
            // With both roles taken by matches, no register guardian can be added as new.
            if (existingGuardian1Updated && existingGuardian2Updated) {
                return updatedGuardians;
            }

            // Used to map privilix guardians to remaining free guardian roles (Guardian1/Guardian2)
            var availableRoles = new Queue<int>();
            // Free roles are handed out in order. If only slot 2 is free, the queue holds just 2;
            // if neither slot matched, the first unmatched register row gets 1 and the next gets
            // 2.
            if (!existingGuardian1Updated) availableRoles.Enqueue(1);
            if (!existingGuardian2Updated) availableRoles.Enqueue(2);

            string[] privilixGuardianSSNs = new string[] { privilixGuardian1SSN, privilixGuardian2SSN };
            for (int privilixRow = 0; privilixRow < privilixGuardianSSNs.Length; privilixRow++) {
                // A register row is listed as a new registration only if its number is non-empty,
                // it was not matched, a role is still free and it is not marked for removal.
                if (!string.IsNullOrWhiteSpace(privilixGuardianSSNs[privilixRow]) && !usedGuardian.Contains(privilixRow) && availableRoles.Count > 0 && !OpusConvertDBNull.NullToBool(privilixGuardianData.Tables["Guardian"].Rows[privilixRow]["GuardianToRemove"])) {
                    var guardianTypeForRegistration = availableRoles.Dequeue();
                    var noteLabel = GetGuardianNoteLabel(guardianTypeForRegistration, GetPrivilixParentRole(privilixGuardianData.Tables["Guardian"].Rows[privilixRow]));
                    updatedGuardians.Add(noteLabel + ": " + Properties.Resources.PersonService_NewRegistration);
                }
            }

            return updatedGuardians;
        }

        /// <summary>
        /// If the register marks the matched guardian for removal while the one on file is still
        /// active, this adds a deceased note and sets that guardian inactive in the database. An
        /// already inactive guardian is left as it is and gets no note. A DBNull GuardianToRemove
        /// counts as not marked.
        /// </summary>
        private static void ProcessGuardianDeceased(DataSet privilixGuardianData, DataRow existingRow, int guardianType, List<string> updatedGuardians, int usedNewGuardianRow) {
            bool guardianToRemove = OpusConvertDBNull.NullToBool(privilixGuardianData.Tables["Guardian"].Rows[usedNewGuardianRow]["GuardianToRemove"]);
            // An Active value of DBNull counts as inactive, so no note is added and nothing is
            // written.
            bool guardianIsActive = existingRow["Active"] != DBNull.Value && Convert.ToBoolean(existingRow["Active"]);
            if (guardianToRemove && guardianIsActive) {
                var noteLabel = GetGuardianNoteLabel(guardianType, GetPrivilixParentRole(privilixGuardianData.Tables["Guardian"].Rows[usedNewGuardianRow]));
                updatedGuardians.Add(noteLabel + ": " + Properties.Resources.PersonService_GuardianDeceased);
                GuardianModifier guardianModifier = new GuardianModifier();
                // ActorID must hold a boxed int for this cast to succeed.
                guardianModifier.SetGuardianInactive((int)existingRow["ActorID"]);
            }
        }

        /// <summary>
        /// Returns one resource field name for each original/new pair that differs, always in the
        /// same order, and an empty list when nothing differs. Strings are compared ordinally and
        /// case-sensitively. Mobile and email are compared only when the contact flag is set and
        /// reservation is exactly "no". Citizenship, residence permit and parental responsibility
        /// are compared only when IsNorwayPublicSector is true, and citizenship only when
        /// hasCitizenship is also true.
        /// </summary>
        private List<string> GetRegistrationUpdates(string originalFirstName, string originalLastName, Int16 originalSex,
                                                    string originalAddress1, string originalAddress2, string originalPostalCode,
                                                    string originalCity, string originalMunicipalityCode, string originalMobile, string originalEmail,
                                                    byte originalAddressProtection, string originalCitizenshipCountryCode,
                                                    int originalParentalResponsibilityType,
                                                    string firstName, string lastName, Int16 sex,
                                                    string address1, string address2, string postalCode,
                                                    string city, string municipalityCode, string mobile, string email,
                                                    byte? addressProtection, string citizenshipCountryCode, int parentalResponsibilityType,
                                                    bool hasCommonContactRegisterInformation, string reservation,
                                                    bool hasCitizenship, bool hasResidencePermit, bool originalHasResidencePermit) {
            List<string> updates = new List<string>();
            if (originalFirstName != firstName) {
                updates.Add(General.Properties.Resources.ResText_FirstName);
            }
            if (originalLastName != lastName) {
                updates.Add(General.Properties.Resources.ResText_LastName);
            }
            if (Convert.ToInt16(originalSex) != sex) {
                updates.Add(General.Properties.Resources.ResText_Sex);
            }
            if (originalAddress1 != address1) {
                updates.Add(Properties.Resources.ResText_Address1);
            }
            if (originalAddress2 != address2) {
                updates.Add(Properties.Resources.ResText_Address2);
            }
            if (originalPostalCode != postalCode) {
                updates.Add(Properties.Resources.ResText_PostalCode);
            }
            if (originalCity != city) {
                updates.Add(Properties.Resources.ResText_City);
            }
            if (originalMunicipalityCode != municipalityCode) {
                updates.Add(Properties.Resources.ResText_MunicipalityCode);
            }
            // The stored byte is compared with a nullable byte, so a null register value always
            // counts as a change. For example, 0 against null is listed.
            if (originalAddressProtection != addressProtection) {
                updates.Add(Properties.Resources.ResText_AddressProtection);
            }
            if (hasCommonContactRegisterInformation && reservation == "no") {
                if (originalMobile != mobile) {
                    updates.Add(General.Properties.Resources.ResText_Mobile);
                }
                if (originalEmail != email) {
                    updates.Add(General.Properties.Resources.ResText_Email);
                }
            }
            if (OpusGlobal.Instance().IsNorwayPublicSector()) {
                if (hasCitizenship && originalCitizenshipCountryCode != citizenshipCountryCode) {
                    updates.Add(General.Properties.Resources.ResText_Citizenship);
                }
                if (hasResidencePermit != originalHasResidencePermit) {
                    updates.Add(General.Properties.Resources.ResText_ResidencePermit);
                }
                if (originalParentalResponsibilityType != parentalResponsibilityType) {
                    updates.Add(Properties.Resources.ResText_ParentalResponsibilityType);
                }
            }
            return updates;
        }

        private string GetSchoolDistrictDescription(string patientAnnouncementArea) {
            // The area is placed unquoted into the DataTable.Select filter, so it is parsed as
            // part of the filter expression. The description is returned only for exactly one
            // match; no match or several matches give "".
            DataRow[] rows = OpusGlobal.Instance().MainWebService.GetAnnouncementSettings(0).Tables["AnnouncementArea"].Select("Area = " + patientAnnouncementArea);
            if (rows.Length == 1) {
                return rows[0]["Description"].ToString();
            }
            return "";
        }

        /// <summary>
        /// Needs exactly eight characters: the first four are the municipality code and the last
        /// four the district code, so "12345678" is queried as "1234" and "5678". If several rows
        /// match, the first row's Tekst and Nr are used. Nr must be a boxed int for the cast to
        /// work. With no match the method returns null and leaves the ref description unchanged.
        /// </summary>
        private int? GetSchoolId(string announcementArea, ref string schoolDistrictDescription) {
            if (announcementArea.Length != 8) {
                return null;
            }
            string municipalityCode = announcementArea.Substring(0, 4);
            string schoolDistrict = announcementArea.Substring(4, 4);

            string sql = "SELECT * FROM Skolekretser WHERE Kommunekode = @MunicipalityCode AND Kretskode = @SchoolDistrict";
            List<SqlParameter> parameters = new List<SqlParameter>() {
                    new SqlParameter("@MunicipalityCode", municipalityCode),
                    new SqlParameter("@SchoolDistrict", schoolDistrict)
                };
            DataSet districtsDataSet = DatabaseFactory.ExecuteDataSet(sql, null, parameters);

            if (districtsDataSet.Tables[0].Rows.Count >= 1) {
                schoolDistrictDescription = districtsDataSet.Tables[0].Rows[0]["Tekst"].ToString();
                return (Int32)districtsDataSet.Tables[0].Rows[0]["Nr"];
            }

            return null;
        }

        private void UpdateGuardiansFromPRIVILIX(dsPatient dsGuardianNew) {
            DataSet ds = dsGuardianNew;
            // The merge below uses dsGuardianNew, the object that was passed in, and not any set
            // the ref call might put into ds.
            UpdatePatientAfterNewGuardian(ref ds);

            // A null set or one with no guardian rows skips the merge, but SetGuardian still runs.
            // Merge is called with preserveChanges false. The loop stops at the first guardian
            // with a non-empty mobile number and marks the SMS information as changed.
            if (dsGuardianNew != null && dsGuardianNew.Tables["Guardian"].Rows.Count > 0) {
                dsActor.Merge(dsGuardianNew, false);

                foreach (DataRow g in dsGuardianNew.Tables["Guardian"].Rows) {
                    if (g["Mobile"].ToString() != "") {
                        _smsInfoHasChanged = true;
                        break;
                    }
                }
            }
            SetGuardian();
            // The guardian SMS settings are refreshed only when SMS to guardians is enabled.
            if (OpusGlobal.Instance().IsSMSToGuardianEnabled()) {
                SetGuardianSMS();
            }
        }


        /// <summary>
        /// Null or blank input gives false. Otherwise the first two characters are read as a number
        /// and compared with 40: "41…" gives true and "31…" gives false. Input of one character, or
        /// with non-digits in that position, makes the conversion throw.
        /// </summary>
        private bool HasDNumber(string ssn) {
            if (string.IsNullOrWhiteSpace(ssn)) {
                return false;
            }
            return (Convert.ToInt16(ssn.Substring(0, 2)) > 40);
        }

        /// <summary>
        /// Maps codes 1 to 6 to resource text; any other code returns "".
        /// </summary>
        public static string GetStringParentalResponsibilityType(int parentalResponsibilityType) {
            string parentalResponsibility = "";
            switch (parentalResponsibilityType) {
                case 1:
                    parentalResponsibility = General.Properties.Resources.ResText_Joint;
                    break;
                case 2:
                    parentalResponsibility = General.Properties.Resources.ResText_Unknown;
                    break;
                case 3:
                    parentalResponsibility = General.Properties.Resources.ResText_Father;
                    break;
                case 4:
                    parentalResponsibility = General.Properties.Resources.ResText_Mother;
                    break;
                case 5:
                    parentalResponsibility = General.Properties.Resources.ResText_CoMother;
                    break;
                case 6:
                    parentalResponsibility = General.Properties.Resources.ResText_ParentalResponsibilityOther;
                    break;
            }
            return parentalResponsibility;
        }

        /// <summary>
        /// Role 6 has its own text rather than the parental-responsibility "other" text. Other
        /// roles reuse the responsibility names with the first letter upper-cased, so 4 gives the
        /// ResText_Mother text capitalised. Null or an unknown role gives "".
        /// </summary>
        public static string GetStringParentRole(int? parentRole) {

            if (parentRole == 6) {
                return General.Properties.Resources.ResText_ParentRoleOther;
            }

            var text = parentRole.HasValue ? GetStringParentalResponsibilityType(parentRole.Value) : "";
            if (!string.IsNullOrEmpty(text)) {
                return char.ToUpper(text[0]) + text.Substring(1);
            }
            return "";
        }

        /// <summary>
        /// When a role has text, that text is lower-cased and placed into the with-role format.
        /// Otherwise the guardian number is used: a null role with type 2 formats
        /// PersonService_Guardian with 2.
        /// </summary>
        private static string GetGuardianNoteLabel(int guardianType, int? parentRole) {

            var parentRoleText = GetStringParentRole(parentRole);
            if (!string.IsNullOrEmpty(parentRoleText)) {
                return string.Format(Properties.Resources.PersonService_GuardianWithRole, parentRoleText.ToLower());
            }            

            return string.Format(Properties.Resources.PersonService_Guardian, guardianType);
        }

        private static int? GetPrivilixParentRole(DataRow privilixGuardian) {
            return GetParentRole(privilixGuardian, "GuardianParentRole");
        }

        /// <summary>
        /// Returns null when the table lacks the column or the value is DBNull; any other value
        /// goes through Convert.ToInt32. This is how register and file-side rows with different
        /// column names share one reader.
        /// </summary>
        private static int? GetParentRole(DataRow row, string column) {
            if (!row.Table.Columns.Contains(column) || row[column] == DBNull.Value) {
                return null;
            }
            return Convert.ToInt32(row[column]);
        }
    }
}
