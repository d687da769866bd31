/*
 * Builds one row of the patient-contact file from OPUS values and writes it. The constructor first
 * creates every field with its field type through InitializeRow. It then fills each field's Text,
 * deriving identifiers, codes and dates through SkaPaFilesHelper and the SkaPaOpusValue attribute
 * mappings. WriteRowToFile lists the fields into the inherited SkaPaFileFields in a fixed order
 * and leaves the writing to BaseWriteRowToFile. Every value is held as text, so all conversion
 * happens in the constructor.
 */
namespace Rallavik.SkaPa
{
    /// <summary>
    /// One completed patient contact (one per patient and day): contact, patient, clinician,
    /// responsible and payer fields in the order of the field types. Fields the registry does not
    /// require get "-2".
    /// </summary>
    public class SkaPaFileRowPatientkontakter3 : SkaPaFileRowBase
    {
        /// <summary>
        /// Each property stays null until InitializeRow runs. The public setters let a caller
        /// replace or edit a field between construction and WriteRowToFile, and only the objects
        /// held at write time are written.
        /// </summary>
        public SkaPaFileField OldPatientContactSID { get; set; }
        public SkaPaFileField PatientContactSID { get; set; }
        public SkaPaFileField ContactTypePlanOpla { get; set; }
        public SkaPaFileField ContactStatusCode { get; set; }
        public SkaPaFileField ContactStartDate { get; set; }
        public SkaPaFileField ContactStartTime { get; set; }
        public SkaPaFileField ContactEndDate { get; set; }
        public SkaPaFileField ContactEndTime { get; set; }
        public SkaPaFileField ContactTime { get; set; }
        public SkaPaFileField PatientSocialSecurityNumber { get; set; }
        public SkaPaFileField PatientSexCode { get; set; }
        public SkaPaFileField PatientAgeCode { get; set; }
        public SkaPaFileField PatientYearAgeCode { get; set; }
        public SkaPaFileField PatientCountryCode { get; set; }
        public SkaPaFileField PatientParishCode { get; set; }
        public SkaPaFileField PatientPostalCode { get; set; }
        public SkaPaFileField PatientPostAddress { get; set; }
        public SkaPaFileField MAUnitID { get; set; }
        public SkaPaFileField MAPersonID { get; set; }
        public SkaPaFileField MAPersonSSN { get; set; }
        public SkaPaFileField MAPersonCategoryCode { get; set; }
        public SkaPaFileField TreatmentModeCode { get; set; }
        public SkaPaFileField ContactMethodCode { get; set; }
        public SkaPaFileField ClinicianClinicPlaceID { get; set; }
        public SkaPaFileField ClinicianTeamCode { get; set; }
        public SkaPaFileField ClinicianID { get; set; }
        public SkaPaFileField ClinicianActivityTypeCode { get; set; }
        public SkaPaFileField ClinicianActivityTypeTime { get; set; }
        public SkaPaFileField ModificationDate { get; set; }
        public SkaPaFileField ModificationTime { get; set; }
        public SkaPaFileField ModificationID { get; set; }
        public SkaPaFileField ModificationSSN { get; set; }
        public SkaPaFileField PatientPaymentMethod { get; set; }
        public SkaPaFileField PatientPaymentDate { get; set; }
        public SkaPaFileField CurrencyCode { get; set; }
        public SkaPaFileField PatientPrice { get; set; }
        public SkaPaFileField Grant { get; set; }
        public SkaPaFileField TotalPrice { get; set; }
        public SkaPaFileField TypeOfBusiness { get; set; }

        /// <summary>
        /// date is used both ways: formatted for the contact dates, and raw for the age codes and
        /// the contact SID. A null patientSocialSecurityNumber throws, because Replace is called on
        /// it.
        /// </summary>
        public SkaPaFileRowPatientkontakter3(string orgCode, string patientActorID, string employeeLicenseID, string date, string patientSocialSecurityNumber,
            string opusPatientSexCode, string opusPatientBirthDate, string patientCity, string patientPostalCode, string clinicPlaceID,
            string employeeSocialSecurityNumber, string opusEmployeeType, string journalID)
        {
            var helper = new SkaPaFilesHelper();
            // This is formatted once and used for both the start and end date, so a row never
            // spans two days. Start and end times get "-2".
            string dateFormatted = helper.FormatStringToDateStringyyyyMMddHHmmss(date);

            // This must run first: the properties are null until it creates them, so any earlier
            // .Text assignment would throw a NullReferenceException.
            InitializeRow();
            OldPatientContactSID.Text = "-1";
            // Same inputs as the contact SID of the code rows, so codes and contact join up.
            PatientContactSID.Text = helper.CreateAlphaNumericalString(date + journalID + orgCode + employeeLicenseID + patientActorID);
            ContactTypePlanOpla.Text = "-2";
            // The status value comes from the SkaPaOpusValueAttribute on
            // ContactStatusCodeType.Completed, so every row of this class carries the completed
            // status.
            ContactStatusCode.Text = EnumExtensions.GetAttribute<SkaPaOpusValueAttribute>(ContactStatusCodeType.Completed).SkaPaValue;
            ContactStartDate.Text = dateFormatted;
            ContactStartTime.Text = "-2";
            ContactEndDate.Text = dateFormatted;
            ContactEndTime.Text = "-2";
            ContactTime.Text = "-2";
            // Dashes are removed, so "12345678-9012" becomes "123456789012".
            PatientSocialSecurityNumber.Text = patientSocialSecurityNumber.Replace("-", "");
            // The OPUS sex code is mapped through PatientSexCodeType. MAPersonCategoryCode below
            // maps the employee type the same way with PersonnelCategoryCodeType.
            PatientSexCode.Text = opusPatientSexCode.GetSkaPaValueFromOpusValue<PatientSexCodeType>();
            // Both age codes take the raw date, not dateFormatted, together with the OPUS birth
            // date.
            PatientAgeCode.Text = helper.GetPatientAgeCode(date, opusPatientBirthDate);
            PatientYearAgeCode.Text = helper.GetPatientYearAgeCode(date, opusPatientBirthDate);
            PatientCountryCode.Text = "-2";
            PatientParishCode.Text = "-2";
            // The postal code goes through CreateAlphaNumericalString, while the city goes into
            // PatientPostAddress unchanged.
            PatientPostalCode.Text = helper.CreateAlphaNumericalString(patientPostalCode);
            PatientPostAddress.Text = patientCity;
            MAUnitID.Text = "-2";
            MAPersonID.Text = "-2";
            MAPersonSSN.Text = "-2";
            MAPersonCategoryCode.Text = opusEmployeeType.GetSkaPaValueFromOpusValue<PersonnelCategoryCodeType>();
            TreatmentModeCode.Text = "-2";
            ContactMethodCode.Text = "-2";
            // A non-empty id gets the prefix KP and the whole string is trimmed, so "123 " becomes
            // "KP123". An empty id stays empty instead of becoming a bare "KP".
            ClinicianClinicPlaceID.Text = helper.CreateAlphaNumericalString(((clinicPlaceID != "") ? ("KP" + clinicPlaceID) : clinicPlaceID).Trim());
            ClinicianTeamCode.Text = "-2";
            // This uses the raw clinic place id, without the KP prefix, after the license id and
            // the employee social security number.
            ClinicianID.Text = helper.CreateAlphaNumericalString(employeeLicenseID + employeeSocialSecurityNumber + clinicPlaceID);
            ClinicianActivityTypeCode.Text = "-2";
            ClinicianActivityTypeTime.Text = "-2";
            ModificationDate.Text = "-2";
            ModificationTime.Text = "-2";
            ModificationID.Text = "-2";
            ModificationSSN.Text = "-2";
            PatientPaymentMethod.Text = "-2";
            PatientPaymentDate.Text = "-2";
            CurrencyCode.Text = "-2";
            PatientPrice.Text = "-2";
            Grant.Text = "-2";
            TotalPrice.Text = "-2";
            TypeOfBusiness.Text = "TV";
        }

        private void InitializeRow()
        {
            OldPatientContactSID = new SkaPaFileField(SkaPaFileFieldType.OldPatientContactSID);
            PatientContactSID = new SkaPaFileField(SkaPaFileFieldType.PatientContactSID);
            ContactTypePlanOpla = new SkaPaFileField(SkaPaFileFieldType.ContactTypePlanOpla);
            ContactStatusCode = new SkaPaFileField(SkaPaFileFieldType.ContactStatusCode);
            ContactStartDate = new SkaPaFileField(SkaPaFileFieldType.ContactStartDate);
            ContactStartTime = new SkaPaFileField(SkaPaFileFieldType.ContactStartTime);
            ContactEndDate = new SkaPaFileField(SkaPaFileFieldType.ContactEndDate);
            ContactEndTime = new SkaPaFileField(SkaPaFileFieldType.ContactEndTime);
            ContactTime = new SkaPaFileField(SkaPaFileFieldType.ContactTime);
            PatientSocialSecurityNumber = new SkaPaFileField(SkaPaFileFieldType.PatientSocialSecurityNumber);
            PatientSexCode = new SkaPaFileField(SkaPaFileFieldType.PatientSexCode);
            PatientAgeCode = new SkaPaFileField(SkaPaFileFieldType.PatientAgeCode);
            PatientYearAgeCode = new SkaPaFileField(SkaPaFileFieldType.PatientYearAgeCode);
            PatientCountryCode = new SkaPaFileField(SkaPaFileFieldType.PatientCountryCode);
            PatientParishCode = new SkaPaFileField(SkaPaFileFieldType.PatientParishCode);
            PatientPostalCode = new SkaPaFileField(SkaPaFileFieldType.PatientPostalCode);
            PatientPostAddress = new SkaPaFileField(SkaPaFileFieldType.PatientPostAddress);
            MAUnitID = new SkaPaFileField(SkaPaFileFieldType.MAUnitID);
            MAPersonID = new SkaPaFileField(SkaPaFileFieldType.MAPersonID);
            MAPersonSSN = new SkaPaFileField(SkaPaFileFieldType.MAPersonSSN);
            MAPersonCategoryCode = new SkaPaFileField(SkaPaFileFieldType.MAPersonCategoryCode);
            TreatmentModeCode = new SkaPaFileField(SkaPaFileFieldType.TreatmentModeCode);
            ContactMethodCode = new SkaPaFileField(SkaPaFileFieldType.ContactMethodCode);
            // The field type is named differently from the property here (ClinicUnitID), as it is
            // for ClinicianID (EmployeeID).
            ClinicianClinicPlaceID = new SkaPaFileField(SkaPaFileFieldType.ClinicUnitID);
            ClinicianTeamCode = new SkaPaFileField(SkaPaFileFieldType.ClinicianTeamCode);
            ClinicianID = new SkaPaFileField(SkaPaFileFieldType.EmployeeID);
            ClinicianActivityTypeCode = new SkaPaFileField(SkaPaFileFieldType.ClinicianActivityTypeCode);
            ClinicianActivityTypeTime = new SkaPaFileField(SkaPaFileFieldType.ClinicianActivityTypeTime);
            ModificationDate = new SkaPaFileField(SkaPaFileFieldType.ModificationDate);
            ModificationTime = new SkaPaFileField(SkaPaFileFieldType.ModificationTime);
            ModificationID = new SkaPaFileField(SkaPaFileFieldType.ModificationID);
            ModificationSSN = new SkaPaFileField(SkaPaFileFieldType.ModificationSSN);
            PatientPaymentMethod = new SkaPaFileField(SkaPaFileFieldType.PatientPaymentMethod);
            PatientPaymentDate = new SkaPaFileField(SkaPaFileFieldType.PatientPaymentDate);
            CurrencyCode = new SkaPaFileField(SkaPaFileFieldType.CurrencyCode);
            PatientPrice = new SkaPaFileField(SkaPaFileFieldType.PatientPrice);
            Grant = new SkaPaFileField(SkaPaFileFieldType.Grant);
            TotalPrice = new SkaPaFileField(SkaPaFileFieldType.TotalPrice);
            TypeOfBusiness = new SkaPaFileField(SkaPaFileFieldType.TypeOfBusiness);
        }

        /// <summary>
        /// Clearing first stops a repeated call from appending the fields a second time to the
        /// inherited list. BaseWriteRowToFile receives the fields in this array's order, so a new
        /// field must be placed here at its position, as well as created in InitializeRow and set
        /// in the constructor.
        /// </summary>
        public bool WriteRowToFile(string filePath)
        {
            SkaPaFileFields.Clear();
            SkaPaFileFields.AddRange(new[]
            {
                OldPatientContactSID, PatientContactSID, ContactTypePlanOpla, ContactStatusCode, ContactStartDate, ContactStartTime,
                ContactEndDate, ContactEndTime, ContactTime, PatientSocialSecurityNumber, PatientSexCode, PatientAgeCode,
                PatientYearAgeCode, PatientCountryCode, PatientParishCode, PatientPostalCode, PatientPostAddress, MAUnitID,
                MAPersonID, MAPersonSSN, MAPersonCategoryCode, TreatmentModeCode, ContactMethodCode, ClinicianClinicPlaceID,
                ClinicianTeamCode, ClinicianID, ClinicianActivityTypeCode, ClinicianActivityTypeTime, ModificationDate,
                ModificationTime, ModificationID, ModificationSSN, PatientPaymentMethod, PatientPaymentDate, CurrencyCode,
                PatientPrice, Grant, TotalPrice, TypeOfBusiness
            });
            // The result is whatever BaseWriteRowToFile reports. The fields are not changed by
            // writing, so the row can be written again.
            return BaseWriteRowToFile(filePath, true);
        }
    }
}
