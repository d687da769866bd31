/*
 * Refreshes the patient shown on the form from a PRIVILIX person search, and prefills new patient
 * forms from an SSN prompt or a KITH remittance. UpdatePatientFromPRIVILIX builds an SSN from the
 * bound patient row and searches PRIVILIX. It compares the found values with what the form shows,
 * then writes them into both the bound row and the form controls and prepends a dated notice to
 * Notes. Guardian changes end in a yes/no prompt that saves or discards, and then call GetActor to
 * reload. GetActor replaces dsActor, rebinds, and locks the address fields for protected addresses
 * through DisableAddressEntry and DisplayAddressProtectionSelection. The AddNewPatient overloads
 * call the parameterless AddNewPatient before they fill the SSN boxes and, for KITH, the patient
 * row.
 */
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
        /// Updates current patient with registration information from PRIVILIX
        /// </summary>
        /// <param name="dsupdatpasient"></param>
        public virtual void UpdatePatientFromPRIVILIX(DataSet dsupdatpasient)
        {
            // Instantiate PRIVILIX Personservice here since it use to be done in constructor
            // Use to be done in constructor,which created unacceptable delays in form startup
            if (_privilixSearchService == null)
            {
                // PRIVILIXSearchService() must leave _privilixSearchService assigned, because the
                // next line reads it without another null check.
                PRIVILIXSearchService();
            }

            // With incomplete configuration no search is made: the user is warned and neither the
            // form nor the bound row changes.
            if (!_privilixSearchService.HasCompleteConfiguration)
            {
                UserMessage.ShowWarning(
                    Resources.PersonService_MissingConfiguration);
                return;
            }

            // Patient from the bindingmanager current position
            DataRowView drvPatient = (DataRowView)this.bmActor.Current;

            // Search PRIVILIX only if the birth date and the personal number are set
            if (drvPatient.Row["BirthDate"] != DBNull.Value && drvPatient.Row["PersonalNo"] != DBNull.Value)
            {
                // The SSN is the birth date as ddMMyy followed by the personal number. For
                // example, a birth date of 5 March 1990 with PersonalNo "12345" gives "050390" +
                // "12345" = "05039012345". The flag adjustments below each work on the result of
                // the one before, so a patient with several flags gets all of them in the order
                // D-number, test number, test number 65.
                string ssn = Convert.ToDateTime(drvPatient.Row["BirthDate"].ToString()).ToString("ddMMyy") + drvPatient.Row["PersonalNo"].ToString();
                // The (bool) casts need HasDNumber, HasTestNumber and HasTestNumber65 to hold
                // booleans. A DBNull in any of them throws InvalidCastException before the search
                // is made.
                if ((bool)drvPatient.Row["HasDNumber"])
                {
                    ssn = AddDNumberToSSN(ssn);
                }

                if ((bool)drvPatient.Row["HasTestNumber"])
                {
                    ssn = AddTestNumberToSSN(ssn);
                }

                if ((bool)drvPatient.Row["HasTestNumber65"])
                {
                    ssn = AddTestNumber65ToSSN(ssn);
                }

                // find person in PRIVILIX
                System.Data.DataSet dsFromPrivilix = _privilixSearchService.SearchPersonInPRIVILIX(string.Empty, string.Empty, ssn, true, true, false);

                // found in PRIVILIX
                if (dsFromPrivilix.Tables[0].Rows.Count > 0)
                {
                    // The finally block always clears _patientFromPRIVILIX, even when an early return
                    // or an exception leaves the method.
                    try
                    {
                        // Create and fill guardian table
                        System.Data.DataSet dsGuardins = new DataSet();
                        // The guardian table stays empty for adult patients. Later steps treat an
                        // empty table as "no guardians from PRIVILIX".
                        dsGuardins.Tables.Add(PersonService.CreatePRIVILIXGuardianTable());

                        // Set the _patientFromPRIVILIX variable to prevent flagging of PRIVILIX Updated flag,
                        // while transferring the PRIVILIX data to the guardian user control
                        _patientFromPRIVILIX = true;

                        // Only fill guardians for child patients
                        if (!IsPatientAdult(OpusGlobal.Instance().ActiveCustomer.ActorID))
                        {
                            // Only the first row of the search result is used as the patient, here
                            // and in every read below.
                            System.Data.DataRow privilixPatient = dsFromPrivilix.Tables[0].Rows[0];
                            // Whether parental responsibility is known decides which identity
                            // numbers are passed on: those of the responsible guardians when it is
                            // known, and those of the parents otherwise.
                            bool hasResponsibilityKnown = PersonService.IsParentalResponsibilityKnown(privilixPatient);
                            string[] guardianNins = hasResponsibilityKnown
                                                        ? PersonService.GetResponsibleGuardianNINs(privilixPatient)
                                                        : PersonService.GetParentNINs(privilixPatient);
                            // AddPRIVILIXGuardians fills the Guardian table of dsGuardins for the
                            // chosen numbers. Its returned flag is only used for the extended
                            // property set below.
                            bool hasParentsWithinLimit = _privilixSearchService.AddPRIVILIXGuardians(dsGuardins.Tables["Guardian"], privilixPatient, guardianNins);
                            // Guardians without parental responsibility are marked for removal
                            // only when responsibility is known and the parents are within the
                            // limit reported by AddPRIVILIXGuardians.
                            dsGuardins.ExtendedProperties[RemoveGuardiansWithoutParentalResponsibility] =
                                hasResponsibilityKnown && hasParentsWithinLimit;
                            // When responsibility is unknown, the parent-based table is passed to
                            // RemoveNewPrivilixGuardians together with the stored Guardian table
                            // of dsActor before it is kept.
                            if (!hasResponsibilityKnown)
                            {
                                RemoveNewPrivilixGuardians(dsGuardins.Tables["Guardian"], dsActor.Tables["Guardian"]);
                            }
                        }

                        // The guardian data set is kept in _dsPatientFromPRIVILIX even when it is
                        // empty. A refused save prompt below replaces it with a new, empty
                        // dsPatient.
                        _dsPatientFromPRIVILIX = dsGuardins;

                        // Text columns are read with ToString, so a DBNull becomes an empty
                        // string. Typed columns go through the OpusConvertDBNull helpers instead.
                        string firstName = dsFromPrivilix.Tables[0].Rows[0]["FirstName"].ToString();
                        string lastName = dsFromPrivilix.Tables[0].Rows[0]["LastName"].ToString();
                        // Sex is derived from the PRIVILIX SSN text through SetSex, not read from
                        // a column.
                        short sex = OPUS.General.Functions.SetSex(dsFromPrivilix.Tables[0].Rows[0]["SSN"].ToString());
                        string address1 = dsFromPrivilix.Tables[0].Rows[0]["Address1"].ToString();
                        string address2 = dsFromPrivilix.Tables[0].Rows[0]["Address2"].ToString();
                        string postalCode = dsFromPrivilix.Tables[0].Rows[0]["PostalCode"].ToString();
                        string cityHome = dsFromPrivilix.Tables[0].Rows[0]["City"].ToString();
                        string municipalityCode = dsFromPrivilix.Tables[0].Rows[0]["Municipality"].ToString();
                        byte addressProtection = OpusConvertDBNull.NullToByte(dsFromPrivilix.Tables[0].Rows[0]["AddressProtection"]);
                        string mobilePhone = dsFromPrivilix.Tables[0].Rows[0]["Mobile"].ToString();
                        string email = dsFromPrivilix.Tables[0].Rows[0]["Email"].ToString();
                        string countryCode = OpusConvertDBNull.NullToString(dsFromPrivilix.Tables[0].Rows[0]["CountryCode"]);
                        int parentalResponsibilityType = OpusConvertDBNull.NullToInt(dsFromPrivilix.Tables[0].Rows[0]["ParentalResponsibilityType"]);
                        string reservation = dsFromPrivilix.Tables[0].Rows[0]["Reservation"].ToString();
                        bool hasCommonContactRegisterInformation = OpusConvertDBNull.NullToBool(dsFromPrivilix.Tables[0].Rows[0]["HasCommonContactRegisterInformation"]);
                        bool hasCitizenship = OpusConvertDBNull.NullToBool(dsFromPrivilix.Tables[0].Rows[0]["HasCitizenship"]);
                        bool hasResidencePermit = OpusConvertDBNull.NullToBool(dsFromPrivilix.Tables[0].Rows[0]["HasResidencePermit"]);

                        // Current form data
                        string newFirstName = this.frmPatient.txtFirstName.Text;
                        // All form values are captured before any control is overwritten below, so
                        // GetRegistrationUpdates compares PRIVILIX data with what the user saw.
                        // The country code is the exception: it comes from the bound row, not from
                        // a control.
                        string newLastName = this.frmPatient.txtLastName.Text;
                        short newSex = Convert.ToInt16(this.frmPatient.cboSex.SelectedValue);
                        string newAddress1 = this.frmPatient.txtAddress1.Text;
                        string newAddress2 = this.frmPatient.txtAddress2.Text;
                        string newPostalCode = this.frmPatient.txtPostalCode.Text;
                        string newCity = this.frmPatient.txtCity.Text;
                        string newMunicipalityCode = this.frmPatient.txtMunicipalityCode.Text;
                        byte newAddressProtection = OpusConvertDBNull.NullToByte(this.frmPatient.cboAddressProtection.SelectedValue);
                        // The mobile number is read through the phone control's own getter rather
                        // than from a text box.
                        string newMobile = this.frmPatient.opusPhone1.GetMobilePhone();
                        string newEmail = this.frmPatient.txtEmail.Text;
                        string newCountryCode = OpusConvertDBNull.NullToString(drvPatient.Row["CountryCode"]);
                        int newParentalResponsibilityType = this.frmPatient.parentalResponsibilityType;
                        bool newHasResidencePermit = this.frmPatient.chkResidencePermit.Checked;

                        // Display PRIVILIX data
                        this.frmPatient.txtFirstName.Text = firstName;
                        this.frmPatient.txtLastName.Text = lastName;
                        // Setting SelectedValue shows the derived sex right away, before the
                        // comparison is made.
                        this.frmPatient.cboSex.SelectedValue = sex;
                        
                        // Kontroll ved bruk av addressBeskyttelse
                        bool hasAddressProtection = AddressProtection.HasAddressProtection(addressProtection);
                        // When PRIVILIX reports protection but sends no Address1, the address
                        // comes from the form or from GetProtectedAddress. Otherwise the PRIVILIX
                        // address is used as it is.
                        if (hasAddressProtection)
                        {
                            // check current protection status from either the field or clicking the button
                            if (String.IsNullOrEmpty(address1))
                            {
                                // det beskyttes da må vi bruke pasient_ID som adresse på pasient
                                if (AddressProtection.HasAddressProtection(newAddressProtection) && !String.IsNullOrEmpty(newAddress1))
                                {
                                    // The form's existing address is kept only when the form
                                    // already shows a protected status and a non-empty Address1.
                                    address1 = newAddress1;
                                    address2 = newAddress2;
                                    postalCode = newPostalCode;
                                    cityHome = newCity;
                                    municipalityCode = newMunicipalityCode;
                                }
                                else
                                {
                                    // address1 is passed by ref while still empty, and the other
                                    // four parts are all overwritten through out parameters.
                                    AddressProtection.GetProtectedAddress(ref address1, out address2, out postalCode, out cityHome, out municipalityCode);
                                }
                                // These values are written back into the PRIVILIX row, because the
                                // assignments to drvPatient below read the address from that row
                                // and not from the local variables.
                                dsFromPrivilix.Tables[0].Rows[0]["Address1"] = address1;
                                dsFromPrivilix.Tables[0].Rows[0]["Address2"] = address2;
                                dsFromPrivilix.Tables[0].Rows[0]["PostalCode"] = postalCode;
                                dsFromPrivilix.Tables[0].Rows[0]["City"] = cityHome;
                                dsFromPrivilix.Tables[0].Rows[0]["Municipality"] = municipalityCode;
                            }
                            // The protection combo takes the raw PRIVILIX value, and the address
                            // selection button is shown with the address entry disabled.
                            this.frmPatient.cboAddressProtection.SelectedValue = addressProtection;
                            DisplayAddressProtectionSelection(true);
                        }
                        else
                        {
                            // Without protection the combo is reset to its first item and the
                            // address fields are enabled again.
                            this.frmPatient.cboAddressProtection.SelectedIndex = 0;
                            DisplayAddressProtectionSelection(false);
                        }

                        // Form values (the new* variables) come first, followed by the PRIVILIX
                        // values, so the argument order must match the parameter list exactly. The
                        // address passed here is the one after any protected substitution above.
                        // The returned list holds the indicators that become the update notice.
                        List<string> indicatorsChanged = GetRegistrationUpdates(newFirstName, newLastName, newSex,
                                                                 newAddress1, newAddress2, newPostalCode, newCity, newMunicipalityCode,
                                                                 newMobile, newEmail, newAddressProtection, newCountryCode, newParentalResponsibilityType,
                                                                 firstName, lastName, sex, address1, address2, postalCode, cityHome,
                                                                 municipalityCode, mobilePhone, email, addressProtection, countryCode,
                                                                 parentalResponsibilityType, hasCommonContactRegisterInformation,
                                                                 reservation, hasCitizenship, hasResidencePermit, newHasResidencePermit);

                        // Display shortified data...
                        this.frmPatient.txtAddress1.Text = address1;
                        // The text boxes show the address after substitution, so they match what
                        // is written to the bound row below.
                        this.frmPatient.txtAddress2.Text = address2;
                        this.frmPatient.txtPostalCode.Text = postalCode;
                        this.frmPatient.txtCity.Text = cityHome;
                        this.frmPatient.txtMunicipalityCode.Text = municipalityCode;

                        // Save... assign new values   
                        drvPatient.Row["FirstName"] = dsFromPrivilix.Tables[0].Rows[0]["FirstName"].ToString();
                        // The bound row is filled from the PRIVILIX row, which by this point holds
                        // any substituted protected address.
                        drvPatient.Row["LastName"] = dsFromPrivilix.Tables[0].Rows[0]["LastName"].ToString();
                        // Sex is taken from the PRIVILIX SSN, not from the form.
                        drvPatient.Row["Sex"] = OPUS.General.Functions.SetSex(dsFromPrivilix.Tables[0].Rows[0]["SSN"].ToString());
                        drvPatient.Row["Address1"] = dsFromPrivilix.Tables[0].Rows[0]["Address1"].ToString();
                        drvPatient.Row["Address2"] = dsFromPrivilix.Tables[0].Rows[0]["Address2"].ToString();
                        drvPatient.Row["PostalCode"] = dsFromPrivilix.Tables[0].Rows[0]["PostalCode"].ToString();
                        drvPatient.Row["City"] = dsFromPrivilix.Tables[0].Rows[0]["City"].ToString();
                        drvPatient.Row["MunicipalityCode"] = dsFromPrivilix.Tables[0].Rows[0]["Municipality"].ToString();
                        // AddressProtection is copied as the raw column object, so a DBNull from
                        // PRIVILIX is stored as DBNull rather than converted.
                        drvPatient.Row["AddressProtection"] = dsFromPrivilix.Tables[0].Rows[0]["AddressProtection"];
                        // Contact details are only considered when the shared contact register
                        // information flag is set. Any reservation value other than exactly "no",
                        // including an empty one, shows a warning and leaves the mobile number and
                        // e-mail untouched.
                        if (hasCommonContactRegisterInformation)
                        {
                            if (reservation != "no")
                            {
                                UserMessage.ShowWarning(Resources.PersonService_ReservationNotice);
                            }
                            else
                            {
                                // A blank value from PRIVILIX never clears an existing mobile number or
                                // e-mail address.
                                if (!string.IsNullOrWhiteSpace(mobilePhone))
                                {
                                    drvPatient.Row["Mobile"] = mobilePhone;
                                    this.frmPatient.opusPhone1.SetMobilePhone(mobilePhone);
                                    // _smsInfoHasChanged is only set when a non-blank mobile
                                    // number is written.
                                    this._smsInfoHasChanged = true;
                                }

                                if (!string.IsNullOrWhiteSpace(email))
                                {
                                    drvPatient.Row["EMail"] = email;
                                    this.frmPatient.txtEmail.Text = email;
                                }
                            }
                        }

                        // The citizenship flag is always overwritten. The country code and dates
                        // are only touched when it is true, and a DBNull date keeps the stored
                        // value.
                        drvPatient.Row["HasCitizenship"] = hasCitizenship;
                        this.frmPatient.chkCitizenship.Checked = hasCitizenship;
                        if (hasCitizenship)
                        {
                            string newCountryCode2 = OpusConvertDBNull.NullToString(dsFromPrivilix.Tables[0].Rows[0]["CountryCode"]);
                            // An empty PRIVILIX country code leaves the stored country code as it is.
                            if (newCountryCode2.Length > 0)
                            {
                                drvPatient.Row["CountryCode"] = newCountryCode2;
                                this.frmPatient.cboCountryCode2.SelectedValue = newCountryCode2;
                            }

                            if (dsFromPrivilix.Tables[0].Rows[0]["CitizenshipFrom"] != DBNull.Value)
                            {
                                // The date is converted with NullToDateLocal before it goes to
                                // both the row and the date picker.
                                DateTime newCitizenshipFrom = OpusConvertDBNull.NullToDateLocal(dsFromPrivilix.Tables[0].Rows[0]["CitizenshipFrom"]);
                                drvPatient.Row["CitizenshipFrom"] = newCitizenshipFrom;
                                this.frmPatient.dtpCitizenshipValidFrom.Value = newCitizenshipFrom;
                            }

                            if (dsFromPrivilix.Tables[0].Rows[0]["CitizenshipTo"] != DBNull.Value)
                            {
                                DateTime newCitizenshipTo = OpusConvertDBNull.NullToDateLocal(dsFromPrivilix.Tables[0].Rows[0]["CitizenshipTo"]);
                                drvPatient.Row["CitizenshipTo"] = newCitizenshipTo;
                                this.frmPatient.dtpCitizenshipValidTo.Value = newCitizenshipTo;
                            }
                        }

                        // The residence permit flag is always overwritten. Its type and dates are
                        // only written when the flag is true, and a DBNull date keeps the stored
                        // value.
                        drvPatient.Row["HasResidencePermit"] = hasResidencePermit;
                        this.frmPatient.chkResidencePermit.Checked = hasResidencePermit;
                        if (hasResidencePermit)
                        {
                            string newResidencePermitType = "";
                            int newResidencePermitTypeInx = 0;

                            // The PRIVILIX text is mapped to the stored index: Temporary gives 1,
                            // Permanent gives 2, and anything else, including null, gives 0.
                            switch (OpusConvertDBNull.NullToString(dsFromPrivilix.Tables[0].Rows[0]["ResidencePermitType"]))
                            {
                                case "Temporary":
                                    newResidencePermitTypeInx = 1;
                                    break;
                                case "Permanent":
                                    newResidencePermitTypeInx = 2;
                                    break;
                                default:
                                    newResidencePermitTypeInx = 0;
                                    break;
                            }
                            // The row stores the numeric index, not the PRIVILIX text.
                            drvPatient.Row["ResidencePermitType"] = newResidencePermitTypeInx;

                            // The index is mapped back to a resource text for the checkbox
                            // caption. For example, "Permanent" gives index 2 and the caption
                            // ResText_ResidencePermit + " - " + ResText_ResidencePermitPermanent +
                            // ":".
                            switch (newResidencePermitTypeInx)
                            {
                                case 1:
                                    newResidencePermitType = OPUS.UI.General.Properties.Resources.ResText_ResidencePermitTemporary;
                                    break;
                                case 2:
                                    newResidencePermitType = OPUS.UI.General.Properties.Resources.ResText_ResidencePermitPermanent;
                                    break;
                                default:
                                    newResidencePermitType = OPUS.UI.General.Properties.Resources.ResText_ResidencePermitNotDefined;
                                    break;
                            }

                            this.frmPatient.chkResidencePermit.Text = OPUS.UI.General.Properties.Resources.ResText_ResidencePermit + " - " + newResidencePermitType + ":";

                            // Each date is only written when PRIVILIX supplies one.
                            if (dsFromPrivilix.Tables[0].Rows[0]["ResidencePermitFrom"] != DBNull.Value)
                            {
                                DateTime newResidencePermitFrom = OpusConvertDBNull.NullToDateLocal(dsFromPrivilix.Tables[0].Rows[0]["ResidencePermitFrom"]);
                                drvPatient.Row["ResidencePermitFrom"] = newResidencePermitFrom;
                                this.frmPatient.dtpResidencePermitValidFrom.Value = newResidencePermitFrom;
                            }

                            if (dsFromPrivilix.Tables[0].Rows[0]["ResidencePermitTo"] != DBNull.Value)
                            {
                                DateTime newResidencePermitTo = OpusConvertDBNull.NullToDateLocal(dsFromPrivilix.Tables[0].Rows[0]["ResidencePermitTo"]);
                                drvPatient.Row["ResidencePermitTo"] = newResidencePermitTo;
                                this.frmPatient.dtpResidencePermitValidTo.Value = newResidencePermitTo;
                            }
                        }

                        // The parental responsibility type is written even when it is zero from a
                        // DBNull, and the text box shows its text through
                        // GetStringParentalResponsibilityType.
                        drvPatient.Row["ParentalResponsibilityType"] = parentalResponsibilityType;
                        this.frmPatient.txtParentalResponsibility.Text = GetStringParentalResponsibilityType(parentalResponsibilityType);

                        // save school to new patient
                        string schoolDistrictArea =
                            dsFromPrivilix.Tables[0].Rows[0]["Municipality"].ToString() +
                            dsFromPrivilix.Tables[0].Rows[0]["SchoolDistrict"].ToString(); // from code table "CommuneDistrict"
                        // The area key is the municipality code directly followed by the school
                        // district, with no separator; for example, "1234" and "05" give "123405".
                        // The block is skipped only when both parts are blank.
                        // ImportedFromPRIVILIX is set whenever the key is written.
                        if (!string.IsNullOrWhiteSpace(schoolDistrictArea))
                        {
                            drvPatient.Row["SchoolDistrictArea"] = schoolDistrictArea;
                            drvPatient.Row["ImportedFromPRIVILIX"] = 1;
                            string schoolDistrictName = "";
                            // GetSchoolId fills schoolDistrictName by ref. When no school id is
                            // found, School_ID is cleared and the combo loses its selection, but
                            // the description is still written.
                            int? schoolOnKid = GetSchoolId(schoolDistrictArea, ref schoolDistrictName);
                            if (schoolOnKid != null)
                            {
                                drvPatient.Row["School_ID"] = schoolOnKid;
                                drvPatient.Row["SchoolDistrictDescription"] = schoolDistrictName;
                                this.frmPatient.cboSchool.SelectedValue = schoolOnKid;
                            }
                            else
                            {
                                drvPatient.Row["School_ID"] = DBNull.Value;
                                drvPatient.Row["SchoolDistrictDescription"] = schoolDistrictName;
                                this.frmPatient.cboSchool.SelectedIndex = -1;
                            }
                        }

                        // deceased patient
                        bool deceased = false;
                        // RegStatus is read raw so that a DBNull can be told apart from a real
                        // status, both here and in the warning check below.
                        var regStatus = dsFromPrivilix.Tables[0].Rows[0]["RegStatus"];
                        if (regStatus != DBNull.Value)
                        {
                            // Only a status of 5 marks the patient as deceased here.
                            // Convert.ToInt16 throws if the value is not numeric.
                            if (Convert.ToInt16(regStatus) == 5)
                            {
                                deceased = true;
                            }
                        }
                        // The deceased indicator is only added when the form's checkbox is not
                        // already checked, so repeated updates of a deceased patient don't list it
                        // again.
                        if (!this.frmPatient.chkRegDeceased.Checked && deceased)
                        {
                            indicatorsChanged.Add(Resources.frmPatientBase_chkRegDeceased_Text);
                        }

                        if (deceased)
                        {
                            // A deceased patient is also set inactive. RegDeceased takes the PRIVILIX
                            // status date.
                            drvPatient.Row["Active"] = false;
                            // DateStatus is copied as the raw column object, so a DBNull there
                            // leaves RegDeceased as DBNull.
                            drvPatient.Row["RegDeceased"] =
                                dsFromPrivilix.Tables[0].Rows[0]["DateStatus"];

                            this.frmPatient.chkRegDeceased.Checked = true;
                            this.frmPatient.chkActive.Checked = false;
                        }

                        // An empty list joins to an empty string and no notice is built. For
                        // example, two entries A and B give "A, B", which is then placed into the
                        // PersonService_UpdatedFromPRIVILIX format together with today's short
                        // date.
                        string updateNotice = string.Join(", ", indicatorsChanged);
                        if (!string.IsNullOrWhiteSpace(updateNotice))
                        {
                            updateNotice = String.Format(Resources.PersonService_UpdatedFromPRIVILIX,
                                                                    DateTime.Now.ToShortDateString(),
                                                                    updateNotice);
                            // The trailing newline keeps the existing notes on a separate line
                            // when the notice is prepended.
                            updateNotice += Environment.NewLine;
                        }

                        // Without a status from PRIVILIX, the user is warned if a quit, deceased or
                        // moved registration is stored, but those values are left as they are.
                        if (regStatus == DBNull.Value) // no info from PRIVILIX
                        {
                            // The check reads the bound row, so it also sees values set earlier in
                            // this method.
                            if (drvPatient.Row["RegQuitted"] != DBNull.Value ||
                                drvPatient.Row["RegDeceased"] != DBNull.Value ||
                                drvPatient.Row["RegMoved"] != DBNull.Value)
                            {
                                UserMessage.ShowWarning(Resources.PersonService_PatientIsNotDeceased);
                            }
                        }

                        // The id is captured before any Save or GetActor call, and it is used for
                        // deleting guardians, syncing and reloading.
                        var currentPatientId = OpusGlobal.Instance().ActiveCustomer.ActorID;
                        //show guardians only if found in privilix and has prot. address als do not have data from common kontakt/reserve register
                        if (dsGuardins.Tables["Guardian"].Rows.Count == 0 && hasAddressProtection)
                        {
                            // This branch is for a protected address with no PRIVILIX guardians
                            // and at least one stored guardian. The stored guardians are listed in
                            // the notice, the guardian fields are cleared, and the user is asked
                            // to save. Both answers reload the patient and return, so the sync and
                            // the final notes step are skipped. With no stored guardians, control
                            // falls through to the sync.
                            if (dsActor.Tables["Guardian"].Rows.Count > 0)
                            {
                                // Each stored guardian gets a label built from its GuardianType
                                // and parent role. Field<int> throws if GuardianType is DBNull.
                                List<string> removedGuardians = dsActor.Tables["Guardian"].AsEnumerable()
                                    .Select(p => GetGuardianNoteLabel(p.Field<int>("GuardianType"), GetParentRole(p, "ParentRole"))).ToList();
                                string removedGuardiansNotice = string.Join(", ", removedGuardians);
                                removedGuardiansNotice = String.Format(Resources.PersonService_UpdatedFromPRIVILIX,
                                                                        DateTime.Now.ToShortDateString(),
                                                                        removedGuardiansNotice);

                                // The patient update notice and the guardian notice are combined,
                                // so both reach Notes in a single prepend.
                                updateNotice = updateNotice + removedGuardiansNotice + Environment.NewLine;

                                // Notes are written to the row and the form before the prompt.
                                // After a refusal, the GetActor reload below replaces them with
                                // the stored values.
                                string notice = updateNotice + this.frmPatient.txtNotes.Text;
                                drvPatient.Row["Notes"] = notice;
                                this.frmPatient.txtNotes.Text = notice;

                                this.frmPatient.txtForesatt1.Text = "";
                                this.frmPatient.txtForesatt2.Text = "";
                                this.frmPatient.txtForesattPhoneH1.Text = "";
                                this.frmPatient.txtForesattPhoneH2.Text = "";
                                this.frmPatient.txtForesattPhoneW1.Text = "";
                                this.frmPatient.txtForesattPhoneW2.Text = "";
                                if (UserMessage.ShowWarningQuestion(this.frmPatient, OPUS.UI.General.Properties.Resources.ResText_SaveChanges) == DialogResult.Yes)
                                {
                                    // All stored guardians of the patient are deleted before the
                                    // patient is saved.
                                    new GuardianModifier().DeleteGuardians(currentPatientId);
                                    this.Save();
                                }
                                else
                                {
                                    // discard changes
                                    _dsPatientFromPRIVILIX = new dsPatient();
                                }
                                // Reloading the patient rebinds the form from stored data, so
                                // unsaved PRIVILIX values are dropped when the user says no.
                                this.GetActor(currentPatientId);
                                return;
                            }
                        }
                        else if (dsGuardins.Tables["Guardian"].Rows.Count > 0 ||
                                    GetGuardiansToRemove(dsGuardins, dsActor.Tables["Guardian"]).Any())
                        {
                            // This branch runs when PRIVILIX returned guardians, or when
                            // GetGuardiansToRemove finds stored guardians to drop. If no guardian
                            // indicator changes, it falls through to the sync and the final notes
                            // step.
                            List<string> guardianIndicatorsChanged = GetGuardianRegistrationUpdates(dsGuardins, dsActor.Tables["Guardian"]);

                            if (guardianIndicatorsChanged.Count > 0)
                            {
                                string guardianNoticeTemp = string.Join(", ", guardianIndicatorsChanged);
                                guardianNoticeTemp = string.Format(Resources.PersonService_UpdatedFromPRIVILIX,
                                                                        DateTime.Now.ToShortDateString(),
                                                                        guardianNoticeTemp);

                                updateNotice = updateNotice + guardianNoticeTemp + Environment.NewLine;


                                string notice = updateNotice + this.frmPatient.txtNotes.Text;
                                drvPatient.Row["Notes"] = notice;
                                this.frmPatient.txtNotes.Text = notice;
                                // The preview is read at indexes 0 and 1, so
                                // GetGuardianPreviewData must return at least two entries.
                                PatientUIBase.GuardianPreview[] previewData = GetGuardianPreviewData(dsGuardins, dsActor.Tables["Guardian"]);
                                
                                this.frmPatient.txtForesatt1.Text = previewData[0].Name;
                                this.frmPatient.txtForesatt2.Text = previewData[1].Name;
                                this.frmPatient.txtForesattPhoneH1.Text = previewData[0].Phone1;
                                this.frmPatient.txtForesattPhoneH2.Text = previewData[1].Phone1;
                                this.frmPatient.txtForesattPhoneW1.Text = previewData[0].Phone2;
                                this.frmPatient.txtForesattPhoneW2.Text = previewData[1].Phone2;
                                // The role captions are updated together with the preview fields
                                // so that the labels match the names shown.
                                this.SetGuardianRoleCaptions(previewData[0].ParentRole, previewData[1].ParentRole);

                                // Prompt user with registration update information from PRIVILIX
                                if (UserMessage.ShowWarningQuestion(this.frmPatient, OPUS.UI.General.Properties.Resources.ResText_SaveChanges) == DialogResult.Yes)
                                {
                                    // Saving writes the bound row, including the Notes set above.
                                    this.Save();
                                }
                                else
                                {
                                    // discard changes
                                    _dsPatientFromPRIVILIX = new dsPatient();
                                }
                                // Both answers reload the patient and return, so the sync and the
                                // final notes step are skipped after a guardian prompt.
                                this.GetActor(currentPatientId);
                                return;
                            }
                        }

                        // This point is reached only when no guardian prompt has returned. Both
                        // guardian tables and the patient id are passed to the sync.
                        SyncParentalResponsibilityFromPRIVILIX(dsGuardins.Tables["Guardian"], dsActor.Tables["Guardian"], currentPatientId);

                        // patient has been updated from PRIVILIX
                        if (!string.IsNullOrWhiteSpace(updateNotice))
                        {
                            // New notices are prepended, so the newest PRIVILIX update appears first in
                            // the notes.
                            string notice = updateNotice + this.frmPatient.txtNotes.Text;
                            // Notes are written to both the bound row and the text box so that the
                            // two stay equal.
                            drvPatient.Row["Notes"] = notice;
                            this.frmPatient.txtNotes.Text = notice;
                        }
                    }
                    finally
                    {
                        // The flag is cleared here so that later edits to the guardian controls
                        // set the PRIVILIX Updated flag again.
                        _patientFromPRIVILIX = false;
                    }
                }
            }
        }
        /// <summary>
        /// Get actor data from PersonDataSelection
        /// </summary>
        /// <param name="patientID"></param>
        public override void GetActor(int patientID)
        {
            // The patient data set is replaced entirely, and the form is then rebound from it.
            OpusGlobal global = OpusGlobal.Instance();

            // An id of -1 loads the default information for a new patient.
            this.dsActor = global.MainWebService.GetPatientDynamicByID(OPUS.Data.Main.PatientDataSelection.PatientWithDefaultInformation, patientID);

            if (patientID == -1) // New patient
            {
                this.frmPatient.chkOrthoRetention.Enabled = true;
                this.frmPatient.chkOrthoActive.Visible = true;
                this.frmPatient.txtLastName.BackColor = System.Drawing.SystemColors.Window;
            }
            else
            {
                // Existing patients call UCaseTextBoxToggleUtil(true), which turns UppercaseOff on
                // for the text boxes it reaches.
                this.UCaseTextBoxToggleUtil(true);
            }

            // The order matters: the actor groups are loaded before FillDiscountGroups uses them,
            // and guardian selection and address locking come after RebindDataSets, so they act on
            // the newly bound data.
            this.ConfigureRevisions();
            this._dsActorGroups = global.MainWebService.GetActorGroups(patientID);
            this.FillDiscountGroups();
            this.RebindDataSets();
            this.frmPatient.EnableGuardianSelection = this.IsGuardianSelectionEnabled();
            this.DisableAddressEntry();
        }

        /// <summary>
        /// Address fields are locked when the stored patient has protection, and are never
        /// re-enabled here, so DisplayAddressProtectionSelection(false) is what unlocks them. An
        /// empty Patient table returns without changes.
        /// </summary>
        private void DisableAddressEntry()
        {
            if (this.dsActor.Tables["Patient"].Rows.Count == 0) // new patient
            { return; }

            // AddressProtection is converted with NullToByte before HasAddressProtection checks
            // it.
            if (AddressProtection.HasAddressProtection(OpusConvertDBNull.NullToByte(this.dsActor.Tables["Patient"].Rows[0]["AddressProtection"])))
            {
                this.frmPatient.txtAddress1.Enabled = false;
                this.frmPatient.txtAddress2.Enabled = false;
                this.frmPatient.txtPostalCode.Enabled = false;
                this.DisplayAddressProtectionSelection(true);
            }
        }

        /// <summary>
        /// Shows or hides the address selection button and sets the address entry to the opposite
        /// state. Address2, PostalCode and opusGroupBox3 are switched together with Address1.
        /// </summary>
        private void DisplayAddressProtectionSelection(bool show)
        {
            if (show)
            {
                // Address1 is narrowed to make room for the button. For example, an Address2 width
                // of 300 and a button width of 25 give 300 - (25 + 15) = 260.
                this.frmPatient.txtAddress1.Width = (this.frmPatient.txtAddress2.Width - (this.frmPatient.btnAddressSelection.Width + 15));
            }
            else
            {
                this.frmPatient.txtAddress1.Width = this.frmPatient.txtAddress2.Width;
            }

            // With show true, the button is visible while Address1, Address2, PostalCode and
            // opusGroupBox3 are disabled. With show false, the reverse applies.
            this.frmPatient.btnAddressSelection.Visible = show;
            this.frmPatient.txtAddress1.Enabled = !show;
            this.frmPatient.txtAddress2.Enabled = !show;
            this.frmPatient.txtPostalCode.Enabled = !show;
            this.frmPatient.opusGroupBox3.Enabled = !show;
        }

        /// <summary>
        /// Sets UppercaseOff on FirstLetterUpperCaseTextBox controls found at three depths:
        /// directly on the form, inside an OpusPanel, and inside an OpusGroupBox within such a
        /// panel. Text boxes nested any deeper are not reached.
        /// </summary>
        private void UCaseTextBoxToggleUtil(bool turnOff)
        {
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

                                    // Inside a group box, an empty txtAddress1 keeps uppercase on
                                    // even when turnOff is true. For example, a blank or
                                    // whitespace-only Address1 gets UppercaseOff = false.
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
                        // Text boxes placed directly in a panel get turnOff without the
                        // txtAddress1 exception.
                        if (ctlGroupBox is FirstLetterUpperCaseTextBox) 
                        {
                            ((FirstLetterUpperCaseTextBox)ctlGroupBox).UppercaseOff = turnOff;
                        }
                    }
                }
                // Text boxes placed directly on the form also get turnOff without the exception.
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
            // The parameterless overload runs first, and the SSN boxes are filled only after it.
            this.AddNewPatient();

            // In Norway the offsets are added to the displayed date parts. For example, a D-number
            // born on 5 March shows day 45, and a test number born in March shows month 83.
            int month = ssn.Month;
            int day = ssn.Day;

            // Factor 40 added for d-numbers, 80 added for test numbers
            if (OpusGlobal.Instance().App.Country == OpusCountry.Norway)
            {
                if (hasDNumber)
                {
                    day += 40;
                }
                if (hasTestNumber)
                {
                    month += 80;
                }
            }

            this.frmPatient.opusSSN.txtSSNNo.Text = ssnNo;
            // The year is split into century and two-digit year, so 1987 gives "19" and "87".
            // Substring needs a year of at least four digits.
            this.frmPatient.opusSSN.txtSSNCentury.Text = ssn.Year.ToString().Substring(0, 2);
            this.frmPatient.opusSSN.txtSSNYear.Text = ssn.Year.ToString().Substring(2, 2);
            // The "00" format pads to two digits, so 5 gives "05" and 45 stays "45".
            this.frmPatient.opusSSN.txtSSNMonth.Text = month.ToString(string.Format("00"));
            this.frmPatient.opusSSN.txtSSNDay.Text = day.ToString(string.Format("00"));
        }

        //add new Kith Patient id lables etc.
        public virtual void AddNewPatientFromKITHXml(DateTime ssn, string ssnNo, RemittanceInfo remInfo)
        {
            // The parameterless overload runs before any field is filled.
            this.AddNewPatient();
            this.frmPatient.opusSSN.txtSSNNo.Text = ssnNo;
            // PRIVILIX update is enabled only when a personal number is present and the user has
            // permission to update from PRIVILIX.
            if (!string.IsNullOrWhiteSpace(ssnNo) && _hasPermissionToUpdateFromPRIVILIX)
            {
                // The PRIVILIX update button is only enabled when a personal number is present and
                // the permission flag is set.
                this.frmPatient.cmdPrivilixUpdate.Enabled = true;
            }
            else
            {
                this.frmPatient.cmdPrivilixUpdate.Enabled = false;
            }

            // The birth date parts are set first, and the number type switch below may then
            // override the month or the day.
            this.frmPatient.opusSSN.txtSSNCentury.Text = ssn.Year.ToString().Substring(0, 2);
            this.frmPatient.opusSSN.txtSSNYear.Text = ssn.Year.ToString().Substring(2, 2);
            this.frmPatient.opusSSN.txtSSNMonth.Text = ssn.Month.ToString(string.Format("00"));
            this.frmPatient.opusSSN.txtSSNDay.Text = ssn.Day.ToString(string.Format("00")); //patient fra KITH har DNR i SSN feltet.

            // For HNR the month is taken from characters 2 and 3 of PatientNumber, and for DNR the
            // day from characters 0 and 1; for example, a DNR number starting "41" shows day "41".
            // Any other type keeps the birth date values. Substring throws if PatientNumber is too
            // short.
            switch (remInfo.PatientNumberType)
            {
                case "HNR":
                    this.frmPatient.opusSSN.txtSSNMonth.Text = remInfo.PatientNumber.Substring(2, 2);
                    break;
                case "DNR":
                    this.frmPatient.opusSSN.txtSSNDay.Text = remInfo.PatientNumber.Substring(0, 2);
                    break;
            }

            // The code expects the Patient table to hold a row at index 0 at this point.
            var row = this.dsActor.Tables["Patient"].Rows[0];
            // The name is expected as "Lastname, Firstname". All spaces are removed before
            // splitting, so "Last Name, First Name" gives "LastName" and "FirstName". A name
            // without a comma makes patientName[1] throw.
            var patientName = remInfo.PatientName.Replace(" ", string.Empty).Split(',');
            row["Address1"] = remInfo.PatientAddress1;
            row["PostalCode"] = remInfo.PatientPostcode;
            row["FirstName"] = patientName[1].ToString();
            row["LastName"] = patientName[0].ToString();
            row["City"] = remInfo.PatientCity;
            // Both numbers go through GetPhoneFromKITHXml, which drops their first four
            // characters.
            row["Home"] = this.GetPhoneFromKITHXml(remInfo.PatientPhone);
            row["Mobile"] = this.GetPhoneFromKITHXml(remInfo.PatientPhone2);
            // The phone controls are set from the row values after the prefix has been stripped.
            this.frmPatient.opusPhone1.SetPhoneControlsFromKITHXml(row["Home"].ToString(), row["Mobile"].ToString());

            // EndCurrentUpdate pushes the row edits to the binding before focus is set.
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
            // Null, empty or whitespace values are returned unchanged. Any other value must have
            // at least four characters, or Remove throws. For example, "004712345678" gives
            // "12345678".
            if (!string.IsNullOrWhiteSpace(phone))
            {
                phone = phone.Remove(0, 4);
            }
            return phone;
        }


    }
}
