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
        /// Builds the note lines that describe how the register's guardians differ from those on
        /// file. Existing guardians are matched to register rows by identity number with dashes
        /// removed. A matched guardian yields one line listing the changed fields, if any changed.
        /// An unmatched register guardian yields a new-registration line, and a guardian the
        /// register marks for removal yields a removal line. Deceased guardians are also set
        /// inactive in the database as a side effect.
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
                // Dashes are removed so the number compares equal to the register's GuardianSSN,
                // which this code compares as is.
                string persNo = existingGuardians.Rows[0]["DisplayedPersonalNo"].ToString();
                persNo = persNo.Replace("-", "");
                // GuardianType decides the slot: 1 is Guardian1, and any other value is treated as
                // Guardian2.
                guardianType = Convert.ToInt16(existingGuardians.Rows[0]["GuardianType"].ToString());
                if (guardianType == 1) {
                    guardian1Existing = existingGuardians.Rows[0];
                    guardian1PersNo = persNo;
                } else {
                    guardian2Existing = existingGuardians.Rows[0];
                    guardian2PersNo = persNo;
                }

            } else if (dsActor.Tables["Guardian"].Rows.Count == 2) {
                // With two rows, the type of the first row alone decides the order. If row 0 is
                // not type 1, row 1 is taken as Guardian1 whatever its own type is.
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
            // Only the first two register rows are read. With zero rows, or more than two, both
            // numbers stay empty and no register guardian can match.
            if (privilixGuardianData.Tables["Guardian"].Rows.Count == 1) {
                privilixGuardian1SSN = privilixGuardianData.Tables["Guardian"].Rows[0]["GuardianSSN"].ToString();

            } else if (privilixGuardianData.Tables["Guardian"].Rows.Count == 2) {
                privilixGuardian1SSN = privilixGuardianData.Tables["Guardian"].Rows[0]["GuardianSSN"].ToString();
                privilixGuardian2SSN = privilixGuardianData.Tables["Guardian"].Rows[1]["GuardianSSN"].ToString();
            }

            List<string> updatedGuardians = new List<string>();

            // Removal notes come first, whatever the matching below finds.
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
                    var noteLabel = GetGuardianNoteLabel(2, GetPrivilixParentRole(privilixGuardianData.Tables["Guardian"].Rows[1]));
                    updatedGuardians.Add(noteLabel + ": " + Properties.Resources.PersonService_NewRegistration);
                }

                return updatedGuardians;
            }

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
                short sex = 0;
                string residenceCountryCode = "";
                int citizenshipCountryCode = 0;
                // An existing guardian may match either register row, so the two sources can list
                // the same people in opposite order. userGuardian holds the matched row index, 0
                // or 1, and stays -1 when nothing matches.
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
                    bool hasCommonContactRegisterInformation = Convert.ToBoolean(privilixGuardianData.Tables["Guardian"].Rows[userGuardian]["GuardianHasCommonContactRegisterInformation"]);
                    string reservation = privilixGuardianData.Tables["Guardian"].Rows[userGuardian]["GuardianReservation"].ToString();
                    bool guardianHasCitizenship = false;
                    bool guardianHasResidencePermit = false;
                    short privilixSex = 0;
                    string privilixCitizenshipCountryCode = "";
                    int privilixParentalResponsibilityType = 0;

                    // This runs before the field comparison, so a deceased note comes ahead of
                    // that guardian's change list.
                    ProcessGuardianDeceased(privilixGuardianData, guardian1Existing, guardianType, updatedGuardians, userGuardian);

                    // Sex, address protection, citizenship, residence permit and responsibility
                    // type are given equal fixed values on both sides, so for guardians they never
                    // show as changed. Only name, address, municipality and, if allowed, mobile
                    // and email are really compared.
                    var updates = GetRegistrationUpdates(firstName, lastName, sex, address1, address2, postalCode, city, municipalityCode, mobile, email, 0, residenceCountryCode, 0, privilixFirstName, privilixLastName, privilixSex, privilixAddress1, privilixAddress2, privilixPostalCode,
                                                         privilixCity, privilixMunicipalityCode, privilixMobile, privilixEmail, 0, privilixCitizenshipCountryCode, privilixParentalResponsibilityType, hasCommonContactRegisterInformation, reservation, guardianHasCitizenship,
                                                         guardianHasResidencePermit, false);
                    if (updates.Count > 0) {
                        var noteLabel = GetGuardianNoteLabel(guardianType, GetPrivilixParentRole(privilixGuardianData.Tables["Guardian"].Rows[userGuardian]));
                        updatedGuardians.Add(noteLabel + ": " + string.Join(", ", updates));
                    }

                    // The flag follows the slot on file, not the register row, so the
                    // new-registration step below leaves this slot alone.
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
                // The value is reset so a match found for Guardian1 does not carry over when
                // Guardian2 finds none.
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
            // Both slots are matched, so no register guardian can be new.
            if (existingGuardian1Updated && existingGuardian2Updated) {
                return updatedGuardians;
            }

            // Used to map privilix guardians to remaining free guardian roles (Guardian1/Guardian2)
            var availableRoles = new Queue<int>();
            if (!existingGuardian1Updated) availableRoles.Enqueue(1);
            if (!existingGuardian2Updated) availableRoles.Enqueue(2);

            string[] privilixGuardianSSNs = new string[] { privilixGuardian1SSN, privilixGuardian2SSN };
            for (int privilixRow = 0; privilixRow < privilixGuardianSSNs.Length; privilixRow++) {
                // A register row becomes a new-registration note only if it has a number, matched
                // no existing guardian, is not marked for removal, and a free slot remains. Slots
                // are handed out in order 1 then 2. Example: only Guardian2 matched register row
                // 0, so an unmatched row 1 is noted as Guardian1.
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
        /// already inactive guardian is left as it is and gets no note. Convert.ToBoolean throws if
        /// GuardianToRemove is DBNull.
        /// </summary>
        private static void ProcessGuardianDeceased(DataSet privilixGuardianData, DataRow existingRow, int guardianType, List<string> updatedGuardians, int usedNewGuardianRow) {
            bool guardianToRemove = Convert.ToBoolean(privilixGuardianData.Tables["Guardian"].Rows[usedNewGuardianRow]["GuardianToRemove"]);
            bool guardianIsActive = existingRow["Active"] != DBNull.Value && Convert.ToBoolean(existingRow["Active"]);
            if (guardianToRemove && guardianIsActive) {
                var noteLabel = GetGuardianNoteLabel(guardianType, GetPrivilixParentRole(privilixGuardianData.Tables["Guardian"].Rows[usedNewGuardianRow]));
                updatedGuardians.Add(noteLabel + ": " + Properties.Resources.PersonService_GuardianDeceased);
                GuardianModifier guardianModifier = new GuardianModifier();
                guardianModifier.SetGuardianInactive((int)existingRow["ActorID"]);
            }
        }

        /// <summary>
        /// Returns the display names of fields whose value on file differs from the register value.
        /// Strings are compared exactly, so case or whitespace differences count as changes.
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
            // The byte on file is lifted to byte?, so a null register value always counts as a
            // change.
            if (originalAddressProtection != addressProtection) {
                updates.Add(Properties.Resources.ResText_AddressProtection);
            }
            // Mobile and email are compared only when the contact register has an entry for the
            // person and the reservation value is exactly "no". Any other value leaves these
            // fields unchecked.
            if (hasCommonContactRegisterInformation && reservation == "no") {
                if (originalMobile != mobile) {
                    updates.Add(General.Properties.Resources.ResText_Mobile);
                }
                if (originalEmail != email) {
                    updates.Add(General.Properties.Resources.ResText_Email);
                }
            }
            // Citizenship, residence permit and parental responsibility are compared only in the
            // Norway public sector setup. Citizenship counts only when the register says the
            // person has one.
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
            // The area value is put straight into the Select filter without quotes. A non-numeric
            // value can make the expression fail or match the wrong rows. Zero matches, or more
            // than one, give an empty description.
            DataRow[] rows = OpusGlobal.Instance().MainWebService.GetAnnouncementSettings(0).Tables["AnnouncementArea"].Select("Area = " + patientAnnouncementArea);
            if (rows.Length == 1) {
                return rows[0]["Description"].ToString();
            }
            return "";
        }

        /// <summary>
        /// Expects an 8-character area made of a 4-character municipality code and a 4-character
        /// district code. Example: "03010123" gives municipality "0301" and district "0123". Any
        /// other length returns null and leaves the description unchanged. When rows match, the
        /// first row's text and number are used.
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
            // This runs before the merge, so the dataset can be adjusted first. ds is passed by
            // ref, but only dsGuardianNew is merged afterwards.
            UpdatePatientAfterNewGuardian(ref ds);

            if (dsGuardianNew != null && dsGuardianNew.Tables["Guardian"].Rows.Count > 0) {
                dsActor.Merge(dsGuardianNew, false);

                // One guardian with a mobile number is enough to mark SMS info as changed.
                foreach (DataRow g in dsGuardianNew.Tables["Guardian"].Rows) {
                    if (g["Mobile"].ToString() != "") {
                        _smsInfoHasChanged = true;
                        break;
                    }
                }
            }
            SetGuardian();
            if (OpusGlobal.Instance().IsSMSToGuardianEnabled()) {
                SetGuardianSMS();
            }
        }


        private bool HasDNumber(string ssn) {
            if (string.IsNullOrWhiteSpace(ssn)) {
                return false;
            }
            // A first two digits above 40 mark a D-number, where the day has 40 added. Example:
            // "41..." means day 1. Non-digits make Convert throw.
            return (Convert.ToInt16(ssn.Substring(0, 2)) > 40);
        }

        /// <summary>
        /// Maps codes 1 to 6 to text. Any other code returns an empty string.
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

        public static string GetStringParentRole(int? parentRole) {

            // Code 6 has its own parent-role text, different from the responsibility text for the
            // same code.
            if (parentRole == 6) {
                return General.Properties.Resources.ResText_ParentRoleOther;
            }

            var text = parentRole.HasValue ? GetStringParentalResponsibilityType(parentRole.Value) : "";
            if (!string.IsNullOrEmpty(text)) {
                // Only the first letter is made upper case.
                return char.ToUpper(text[0]) + text.Substring(1);
            }
            return "";
        }

        /// <summary>
        /// Uses the role text when there is one. Otherwise it falls back to a numbered guardian
        /// label built from guardianType.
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

        private static int? GetParentRole(DataRow row, string column) {
            // A missing column or DBNull means the role is unknown, so the label falls back to the
            // numbered form.
            if (!row.Table.Columns.Contains(column) || row[column] == DBNull.Value) {
                return null;
            }
            return Convert.ToInt32(row[column]);
        }
    }
}
