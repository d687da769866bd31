/*
 * Builds one fixed-width clinic place line with 21 fields. InitializeRow creates each field with a
 * SkaPaFileFieldType, and several of those types are borrowed from the clinic unit types. The
 * constructor derives both the place ID and the unit ID from the same clinicPlaceID, and
 * WriteRowToFile lists the fields in column order for SkaPaFileRowBase to append. The status,
 * place type and business category texts come from conversions keyed by their enum types.
 */
namespace Rallavik.SkaPa
{
    public class SkaPaFileRowKlinikplatser1 : SkaPaFileRowBase
    {
        public SkaPaFileField ClinicPlaceID { get; set; }
        public SkaPaFileField ClinicPlaceNumber { get; set; }
        public SkaPaFileField ClinicUnitEPCCode { get; set; }
        public SkaPaFileField CostCenter { get; set; }
        public SkaPaFileField ClinicPlaceCode { get; set; }
        public SkaPaFileField ClinicPlaceName { get; set; }
        public SkaPaFileField ClinicPlaceStatus { get; set; }
        public SkaPaFileField ClinicPlaceTypeCode { get; set; }
        public SkaPaFileField CompetenseTypeCode { get; set; }
        public SkaPaFileField BusinessCategoryCode { get; set; }
        public SkaPaFileField BusinessAreaCode { get; set; }
        public SkaPaFileField BossSocialSecurityNumber { get; set; }
        public SkaPaFileField ClinicUnitID { get; set; }
        public SkaPaFileField OrganisationCode { get; set; }
        public SkaPaFileField InstitutionID { get; set; }
        public SkaPaFileField InstitutionEPCCode { get; set; }
        public SkaPaFileField ClinicPlacePostalCity { get; set; }
        public SkaPaFileField ClinicPlacePostalCode { get; set; }
        public SkaPaFileField ClinicPlaceVisitingAddress { get; set; }
        public SkaPaFileField ClinicPlaceTelephoneNumber { get; set; }
        public SkaPaFileField ClinicPlaceDescription { get; set; }

        /// <summary>
        /// The base constructor has already run and given the shared field list a new empty
        /// instance; nothing is written until WriteRowToFile is called.
        /// </summary>
        public SkaPaFileRowKlinikplatser1(string clinicPlaceID, string clinicPlaceName, string opusClinicPlaceStatus, string opusClinicPlaceTypeCode, string opusBusinessCategoryCode, string organisationCode, string clinicPlacePostalCity, string clinicPlacePostalCode)
        {
            // This call must come first, because the field properties are null until InitializeRow
            // creates them.
            InitializeRow();

            var helper = new SkaPaFilesHelper();

            // A non-empty ID gets the KP prefix and is trimmed, but unlike ClinicUnitID below it
            // is not passed through CreateAlphaNumericalString. 77 gives KP77, a space-only ID
            // gives KP, and an empty ID stays empty and is written as -2.
            ClinicPlaceID.Text = (clinicPlaceID != string.Empty ? "KP" + clinicPlaceID : clinicPlaceID).Trim();
            ClinicPlaceNumber.Text = "-2"; // ClinicUnitNumber is not mandatory
            ClinicUnitEPCCode.Text = "-2"; // ClinicUnitEPCCode is not mandatory
            CostCenter.Text = "-2"; // CostCenter is not mandatory
            ClinicPlaceCode.Text = "-2"; // ClinicUnitCode is not mandatory
            // The name is taken as given and cut at write time to the
            // ClinicUnitName_Klinikenheter2 length, the type this field is created with.
            ClinicPlaceName.Text = clinicPlaceName;
            // The status uses the same ClinicStatusType conversion as the unit row's status.
            ClinicPlaceStatus.Text = opusClinicPlaceStatus.GetSkaPaValueFromOpusValue<ClinicStatusType>();
            // The place type is converted with GetSkaPaValueFromOpusValue, keyed by
            // ClinicPlaceTypeCodeType.
            ClinicPlaceTypeCode.Text = opusClinicPlaceTypeCode.GetSkaPaValueFromOpusValue<ClinicPlaceTypeCodeType>();
            // This row uses the same fixed competence type code, A, as the clinic unit rows.
            CompetenseTypeCode.Text = "A";
            BusinessCategoryCode.Text = opusBusinessCategoryCode.GetSkaPaValueFromOpusValue<BusinessCategoryCodeType>();
            BusinessAreaCode.Text = "-2"; // BusinessAreaCode is not mandatory
            BossSocialSecurityNumber.Text = "-2"; // BossSocialSecurityNumber is not mandatory
            // The unit ID is built from clinicPlaceID, not from a separate unit ID: 77 gives KI77
            // before CreateAlphaNumericalString. This matches the ClinicUnitID that
            // SkaPaFileRowKlinikenheter2 writes for unit ID 77.
            ClinicUnitID.Text = helper.CreateAlphaNumericalString((clinicPlaceID != string.Empty ? "KI" + clinicPlaceID : clinicPlaceID).Trim());
            OrganisationCode.Text = organisationCode;
            InstitutionID.Text = "-2"; // InstitutionID is not mandatory
            InstitutionEPCCode.Text = "-2"; // InstitutionEPCCode is not mandatory
            // The postal city and code are copied as given; empty values become -2 and long ones
            // are truncated when written.
            ClinicPlacePostalCity.Text = clinicPlacePostalCity;
            ClinicPlacePostalCode.Text = clinicPlacePostalCode;
            ClinicPlaceVisitingAddress.Text = "-2"; // ClinicPlaceVisitingAddress is not mandatory
            ClinicPlaceTelephoneNumber.Text = "-2"; // ClinicUnitTelephoneNumber is not mandatory
            ClinicPlaceDescription.Text = "-2"; // ClinicUnitDescription is not mandatory
        }

        /// <summary>
        /// Several fields reuse clinic unit types, so their widths follow those types. The place ID
        /// uses the ClinicUnitID length and the name uses the ClinicUnitName_Klinikenheter2 length.
        /// The status, number, telephone and description fields use the matching ClinicUnit types.
        /// </summary>
        private void InitializeRow()
        {
            ClinicPlaceID = new SkaPaFileField(SkaPaFileFieldType.ClinicUnitID);
            ClinicPlaceNumber = new SkaPaFileField(SkaPaFileFieldType.ClinicUnitNumber);
            ClinicUnitEPCCode = new SkaPaFileField(SkaPaFileFieldType.ClinicUnitEPCCode);
            CostCenter = new SkaPaFileField(SkaPaFileFieldType.CostCenter);
            ClinicPlaceCode = new SkaPaFileField(SkaPaFileFieldType.ClinicPlaceCode);
            ClinicPlaceName = new SkaPaFileField(SkaPaFileFieldType.ClinicUnitName_Klinikenheter2);
            ClinicPlaceStatus = new SkaPaFileField(SkaPaFileFieldType.ClinicUnitStatus);
            ClinicPlaceTypeCode = new SkaPaFileField(SkaPaFileFieldType.ClinicPlaceTypeCode);
            CompetenseTypeCode = new SkaPaFileField(SkaPaFileFieldType.CompetenseTypeCode);
            BusinessCategoryCode = new SkaPaFileField(SkaPaFileFieldType.BusinessCategoryCode);
            BusinessAreaCode = new SkaPaFileField(SkaPaFileFieldType.BusinessAreaCode);
            BossSocialSecurityNumber = new SkaPaFileField(SkaPaFileFieldType.BossSocialSecurityNumber);
            ClinicUnitID = new SkaPaFileField(SkaPaFileFieldType.ClinicUnitID);
            OrganisationCode = new SkaPaFileField(SkaPaFileFieldType.OrganisationCode);
            InstitutionID = new SkaPaFileField(SkaPaFileFieldType.InstitutionID);
            InstitutionEPCCode = new SkaPaFileField(SkaPaFileFieldType.InstitutionEPCCode);
            ClinicPlacePostalCity = new SkaPaFileField(SkaPaFileFieldType.PostalCity);
            ClinicPlacePostalCode = new SkaPaFileField(SkaPaFileFieldType.ClinicPlacePostalCode);
            ClinicPlaceVisitingAddress = new SkaPaFileField(SkaPaFileFieldType.ClinicPlaceVisitingAddress);
            ClinicPlaceTelephoneNumber = new SkaPaFileField(SkaPaFileFieldType.ClinicUnitTelephoneNumber);
            ClinicPlaceDescription = new SkaPaFileField(SkaPaFileFieldType.ClinicUnitDescription);
        }

        /// <summary>
        /// Clearing is needed because the list is static and shared with every other row. The Add
        /// order is the column order, with the place ID first and the unit ID in the thirteenth
        /// column.
        /// </summary>
        public bool WriteRowToFile(string filePath)
        {
            SkaPaFileFields.Clear();

            SkaPaFileFields.Add(ClinicPlaceID);
            SkaPaFileFields.Add(ClinicPlaceNumber);
            SkaPaFileFields.Add(ClinicUnitEPCCode);
            SkaPaFileFields.Add(CostCenter);
            SkaPaFileFields.Add(ClinicPlaceCode);
            SkaPaFileFields.Add(ClinicPlaceName);
            SkaPaFileFields.Add(ClinicPlaceStatus);
            SkaPaFileFields.Add(ClinicPlaceTypeCode);
            SkaPaFileFields.Add(CompetenseTypeCode);
            SkaPaFileFields.Add(BusinessCategoryCode);
            SkaPaFileFields.Add(BusinessAreaCode);
            SkaPaFileFields.Add(BossSocialSecurityNumber);
            SkaPaFileFields.Add(ClinicUnitID);
            SkaPaFileFields.Add(OrganisationCode);
            SkaPaFileFields.Add(InstitutionID);
            SkaPaFileFields.Add(InstitutionEPCCode);
            SkaPaFileFields.Add(ClinicPlacePostalCity);
            SkaPaFileFields.Add(ClinicPlacePostalCode);
            SkaPaFileFields.Add(ClinicPlaceVisitingAddress);
            SkaPaFileFields.Add(ClinicPlaceTelephoneNumber);
            SkaPaFileFields.Add(ClinicPlaceDescription);

            // Passing false selects fixed-width output, which pads each field with spaces to its
            // type's length.
            return BaseWriteRowToFile(filePath, false);
        }
    }
}
