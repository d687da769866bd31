// Members moved unchanged from PatientUIBase.3.cs; they wait for another version's card form (citizenship, residence
// permit, address protection, parental responsibility controls that frmPatient's designer lacks).
using OPUS.DKF;
using OPUS.Finnish;
using EProdNet = OPUS.Finnish.Prodnet;
using OPUS.Finnish.ePrescription.Service;
using OPUS.Data.ePrescription.Service;
using OPUS.UI.Info;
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
        /// Fills the new-patient form from the first register row and the Guardian table. The row
        /// must have PersonalNo with at least 5 characters, and a BirthDate.
        /// </summary>
        public virtual void AddNewPatientFromPRIVILIX(DataSet patientDataSet) {
            _dsPatientFromPRIVILIX = patientDataSet;
            AddNewPatient();

            string personalNo = patientDataSet.Tables[0].Rows[0]["PersonalNo"].ToString();
            // The personal number starts with DDMM. The last five digits go to the number box, and
            // the century and year come from BirthDate. Example: PersonalNo "01020312345" born
            // 2003 gives day "01", month "02", century "20", year "03" and number "12345".
            string ssnNo = personalNo.Substring(personalNo.ToString().Length - 5, 5);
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
            int? schoolId = GetSchoolId(schoolDistrictArea, ref mySchoolDistrictDescription);
            string mobile = patientDataSet.Tables[0].Rows[0]["Mobile"].ToString();
            string email = patientDataSet.Tables[0].Rows[0]["Email"].ToString();
            string reservation = patientDataSet.Tables[0].Rows[0]["Reservation"].ToString();
            bool hasCommonContactRegisterInformation = OpusConvertDBNull.NullToBool(patientDataSet.Tables[0].Rows[0]["HasCommonContactRegisterInformation"]);

            bool hasCitizenship = OpusConvertDBNull.NullToBool(patientDataSet.Tables[0].Rows[0]["HasCitizenship"]);
            bool hasResidencePermit = OpusConvertDBNull.NullToBool(patientDataSet.Tables[0].Rows[0]["HasResidencePermit"]);

            var patientRow = dsActor.Tables["Patient"].Rows[0];

            patientRow["FirstName"]   = patientDataSet.Tables[0].Rows[0]["FirstName"].ToString();
            patientRow["LastName"]    = patientDataSet.Tables[0].Rows[0]["LastName"].ToString();
            patientRow["Sex"]         = patientDataSet.Tables[0].Rows[0]["Sex"].ToString();
            patientRow["Address1"]    = patientDataSet.Tables[0].Rows[0]["Address1"].ToString();
            patientRow["PostalCode"]  = patientDataSet.Tables[0].Rows[0]["PostalCode"].ToString();
            patientRow["City"]        = patientDataSet.Tables[0].Rows[0]["City"].ToString();
            // The source column is read under the name MunicicpalityCode, so it must exist under
            // that exact name.
            patientRow["MunicipalityCode"] = patientDataSet.Tables[0].Rows[0]["MunicicpalityCode"].ToString();

            if (hasCommonContactRegisterInformation) {
                // If the person has a contact register entry but a reservation other than "no",
                // the user is warned and no contact details are copied.
                if (reservation != "no") {
                    UserMessage.ShowWarning(Properties.Resources.PersonService_ReservationNotice);
                } else {
                    if (!string.IsNullOrWhiteSpace(mobile)) {
                        patientRow["Mobile"] = mobile;
                        frmPatient.opusPhone1.SetMobilePhone(mobile);
                        _smsInfoHasChanged = true;
                    }
                    if (!string.IsNullOrWhiteSpace(email)) {
                        patientRow["Email"] = email;
                    }
                }
            }

            // Dates are cleared first so values from an earlier patient are not left on the form
            // when the register has none.
            frmPatient.dtpCitizenshipValidFrom.Value = null;
            frmPatient.dtpCitizenshipValidTo.Value = null;
            patientRow["HasCitizenship"] = hasCitizenship;
            if (hasCitizenship) {
                if (!patientDataSet.Tables[0].Rows[0].IsNull("CitizenshipFrom")) {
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
                // The register text becomes the stored code: Temporary is 1, Permanent is 2, and
                // anything else, including null, is 0.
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

            if (!patientDataSet.Tables[0].Rows[0].IsNull("ParentalResponsibilityType")) {
                var parentalResponsibilityType = OpusConvertDBNull.NullToInt(patientDataSet.Tables[0].Rows[0]["ParentalResponsibilityType"]);
                patientRow["ParentalResponsibilityType"] = parentalResponsibilityType;
                frmPatient.txtParentalResponsibility.Text = GetStringParentalResponsibilityType(parentalResponsibilityType);
            }

            patientRow["ImportedFromPRIVILIX"] = patientDataSet.Tables[0].Rows[0]["ImportedFromPRIVILIX"];
            patientRow["HasDNumber"] = HasDNumber(personalNo);
            patientRow["SchoolDistrictArea"] = schoolDistrictArea;
            patientRow["SchoolDistrictDescription"] = mySchoolDistrictDescription;
            if (schoolId != null) {
                patientRow["School_ID"] = schoolId;
                frmPatient.cboSchool.SelectedValue = schoolId;
            }
            // Guardians are shown only for minors. The age limit depends on the app country.
            bool userIsAdult = OPUS.General.Functions.IsAdult(Convert.ToDateTime(patientDataSet.Tables[0].Rows[0]["BirthDate"]), OpusGlobal.Instance().App.Country);
            int? guardian1Role = null;
            int? guardian2Role = null;
            if (!userIsAdult) {
                if (patientDataSet.Tables["Guardian"].Rows.Count > 0) {
                    // A guardian is shown only if it has a name and is not marked for removal.
                    // Convert.ToBoolean throws if GuardianToRemove is DBNull.
                    if (!string.IsNullOrWhiteSpace(patientDataSet.Tables["Guardian"].Rows[0]["GuardianName"].ToString())
                        && !Convert.ToBoolean(patientDataSet.Tables["Guardian"].Rows[0]["GuardianToRemove"])) {
                        frmPatient.txtForesatt1.Text = patientDataSet.Tables["Guardian"].Rows[0]["GuardianName"].ToString();
                        guardian1Role = GetPrivilixParentRole(patientDataSet.Tables["Guardian"].Rows[0]);
                    }
                    if (patientDataSet.Tables["Guardian"].Rows.Count > 1
                        && !string.IsNullOrWhiteSpace(patientDataSet.Tables["Guardian"].Rows[1]["GuardianName"].ToString())
                        && !Convert.ToBoolean(patientDataSet.Tables["Guardian"].Rows[1]["GuardianToRemove"])) {
                        frmPatient.txtForesatt2.Text = patientDataSet.Tables["Guardian"].Rows[1]["GuardianName"].ToString();
                        guardian2Role = GetPrivilixParentRole(patientDataSet.Tables["Guardian"].Rows[1]);
                    }
                }
            } else {
                frmPatient.txtForesatt1.Text = "";
                frmPatient.txtForesatt2.Text = "";
                if (patientDataSet.Tables["Guardian"].Rows.Count > 0) {
                    // Clear to prevent side-effects later on in case form is reopened in same session
                    patientDataSet.Tables["Guardian"].Clear();
                }
            }
            SetGuardianRoleCaptions(guardian1Role, guardian2Role);

            // A deceased patient is created inactive with the register's death date.
            if (Convert.ToBoolean(patientDataSet.Tables[0].Rows[0]["Deceased"])) {
                patientRow["Active"] = false;
                patientRow["RegDeceased"] = patientDataSet.Tables[0].Rows[0]["DeceasedDate"];
                frmPatient.chkRegDeceased.Checked = true;
            }

            var notes = string.Format(Properties.Resources.PersonService_UpdatedFromPRIVILIX, DateTime.Now.ToShortDateString(), Properties.Resources.PersonService_NewRegistration);
            patientRow["Notes"] = notes;
            frmPatient.txtNotes.Text = notes;

            var addressProtection = OpusConvertDBNull.NullToByte(patientDataSet.Tables[0].Rows[0]["AddressProtection"]);
            // The value is stored only when it is a real protection level. Otherwise the selector
            // is hidden and the column keeps its default.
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
    }
}
