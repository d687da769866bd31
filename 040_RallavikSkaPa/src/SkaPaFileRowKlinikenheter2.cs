/*
 * Builds one fixed-width clinic unit line. InitializeRow creates the fields with their types, the
 * constructor fills them from the source values, and WriteRowToFile lists them in column order for
 * SkaPaFileRowBase to append. CreateDivisionID chooses the division ID from the economy type first
 * and then from the business license ID, which IsSmile checks against a fixed list. The status and
 * business category texts come from conversions keyed by ClinicStatusType and
 * BusinessCategoryCodeType.
 */
using System;

namespace Rallavik.SkaPa
{
    public class SkaPaFileRowKlinikenheter2 : SkaPaFileRowBase
    {
        public SkaPaFileField ClinicUnitID { get; set; }
        public SkaPaFileField ClinicUnitNumber { get; set; }
        public SkaPaFileField ClinicUnitEPCCode { get; set; }
        public SkaPaFileField CostCenter { get; set; }
        public SkaPaFileField ClinicUnitCode { get; set; }
        public SkaPaFileField ClinicUnitName { get; set; }
        public SkaPaFileField ClinicUnitStatus { get; set; }
        public SkaPaFileField CompetenseTypeCode { get; set; }
        public SkaPaFileField BusinessCategoryCode { get; set; }
        public SkaPaFileField BusinessAreaCode { get; set; }
        public SkaPaFileField BossSocialSecurityNumber { get; set; }
        public SkaPaFileField DivisionID { get; set; }
        public SkaPaFileField OrganisationCode { get; set; }
        public SkaPaFileField ClinicUnitTelephoneNumber { get; set; }
        public SkaPaFileField ClinicUnitDescription { get; set; }

        /// <summary>
        /// The base constructor has already run, giving the shared field list a new empty instance;
        /// the texts set here are only written when WriteRowToFile is called.
        /// </summary>
        public SkaPaFileRowKlinikenheter2(string orgNo, string clinicUnitID, string clinicUnitName, string opusClinicUnitStatus, string opusBusinessCategoryCode, string organisationCode, string municipalityID, string countyID, int businessLicenseID, EconomyType economyType)
        {
            // This call must run before any Text is assigned, because the field properties are
            // null until InitializeRow sets them.
            InitializeRow();

            var helper = new SkaPaFilesHelper();

            // The division ID is computed before the fields are filled and is stored unchanged in
            // DivisionID; orgNo and municipalityID are passed along to it.
            var divisionID = CreateDivisionID(orgNo, organisationCode, municipalityID, countyID, businessLicenseID, economyType);

            // A non-empty ID becomes KI plus the ID and is then trimmed, so 42 becomes KI42 and a
            // space-only ID becomes KI. An empty ID stays empty and is written as -2 by
            // SkaPaFileRowBase.
            ClinicUnitID.Text = helper.CreateAlphaNumericalString((clinicUnitID != string.Empty ? "KI" + clinicUnitID : clinicUnitID).Trim());
            ClinicUnitNumber.Text = "-2"; // ClinicUnitNumber is not mandatory
            ClinicUnitEPCCode.Text = "-2"; // ClinicUnitEPCCode is not mandatory
            CostCenter.Text = "-2"; // CostCenter is not mandatory
            ClinicUnitCode.Text = "-2"; // ClinicUnitCode is not mandatory
            // The name is taken as given and cut at write time to the length of the
            // ClinicUnitName_Klinikenheter2 field type.
            ClinicUnitName.Text = clinicUnitName;
            // The status is converted with GetSkaPaValueFromOpusValue, keyed by ClinicStatusType.
            ClinicUnitStatus.Text = opusClinicUnitStatus.GetSkaPaValueFromOpusValue<ClinicStatusType>();
            // Every unit row carries the same competence type code, A.
            CompetenseTypeCode.Text = "A";
            BusinessCategoryCode.Text = opusBusinessCategoryCode.GetSkaPaValueFromOpusValue<BusinessCategoryCodeType>();
            BusinessAreaCode.Text = "-2"; // BusinessAreaCode is not mandatory
            BossSocialSecurityNumber.Text = "-2"; // BossSocialSecurityNumber is not mandatory
            DivisionID.Text = divisionID;
            // The raw organisationCode is written here, while DivisionID may hold it combined with
            // the county ID or with a suffix.
            OrganisationCode.Text = organisationCode;
            ClinicUnitTelephoneNumber.Text = "-2"; // ClinicUnitTelephoneNumber is not mandatory
            ClinicUnitDescription.Text = "-2"; // ClinicUnitDescription is not mandatory
        }

        /// <summary>
        /// Pairs each property with the SkaPaFileFieldType whose attribute gives its column width.
        /// </summary>
        private void InitializeRow()
        {
            ClinicUnitID = new SkaPaFileField(SkaPaFileFieldType.ClinicUnitID);
            ClinicUnitNumber = new SkaPaFileField(SkaPaFileFieldType.ClinicUnitNumber);
            ClinicUnitEPCCode = new SkaPaFileField(SkaPaFileFieldType.ClinicUnitEPCCode);
            CostCenter = new SkaPaFileField(SkaPaFileFieldType.CostCenter);
            ClinicUnitCode = new SkaPaFileField(SkaPaFileFieldType.ClinicUnitCode);
            ClinicUnitName = new SkaPaFileField(SkaPaFileFieldType.ClinicUnitName_Klinikenheter2);
            ClinicUnitStatus = new SkaPaFileField(SkaPaFileFieldType.ClinicUnitStatus);
            CompetenseTypeCode = new SkaPaFileField(SkaPaFileFieldType.CompetenseTypeCode);
            BusinessCategoryCode = new SkaPaFileField(SkaPaFileFieldType.BusinessCategoryCode);
            BusinessAreaCode = new SkaPaFileField(SkaPaFileFieldType.BusinessAreaCode);
            BossSocialSecurityNumber = new SkaPaFileField(SkaPaFileFieldType.BossSocialSecurityNumber);
            DivisionID = new SkaPaFileField(SkaPaFileFieldType.DivisionID);
            OrganisationCode = new SkaPaFileField(SkaPaFileFieldType.OrganisationCode);
            ClinicUnitTelephoneNumber = new SkaPaFileField(SkaPaFileFieldType.ClinicUnitTelephoneNumber);
            ClinicUnitDescription = new SkaPaFileField(SkaPaFileFieldType.ClinicUnitDescription);
        }

        public bool WriteRowToFile(string filePath)
        {
            // Clearing is required because the field list is static and still holds the fields of
            // whichever row was written last. The Add order below is the column order of the line.
            SkaPaFileFields.Clear();

            SkaPaFileFields.Add(ClinicUnitID);
            SkaPaFileFields.Add(ClinicUnitNumber);
            SkaPaFileFields.Add(ClinicUnitEPCCode);
            SkaPaFileFields.Add(CostCenter);
            SkaPaFileFields.Add(ClinicUnitCode);
            SkaPaFileFields.Add(ClinicUnitName);
            SkaPaFileFields.Add(ClinicUnitStatus);
            SkaPaFileFields.Add(CompetenseTypeCode);
            SkaPaFileFields.Add(BusinessCategoryCode);
            SkaPaFileFields.Add(BusinessAreaCode);
            SkaPaFileFields.Add(BossSocialSecurityNumber);
            SkaPaFileFields.Add(DivisionID);
            SkaPaFileFields.Add(OrganisationCode);
            SkaPaFileFields.Add(ClinicUnitTelephoneNumber);
            SkaPaFileFields.Add(ClinicUnitDescription);

            // Passing false selects fixed-width output, with each field padded to its type's
            // length.
            return BaseWriteRowToFile(filePath, false);
        }

        /// <summary>
        /// The branches are tried in order and the first match wins, so the economy type takes
        /// precedence over the license list. A SvenskOffentligEk unit returns its organisation code
        /// with TV appended even when its license ID is in the IsSmile list.
        /// </summary>
        private string CreateDivisionID(string orgNo, string organisationCode, string municipalityID, string countyID, int businessLicenseID, EconomyType economyType)
        {
            var helper = new SkaPaFilesHelper();

            // Is dentist (public)?
            if (IsPublicDentist(economyType))
            {
                // This is the only branch that skips CreateAlphaNumericalString; organisation code
                // 123 yields 123TV.
                return organisationCode + "TV";
            }
            else if (IsLANVIVIO(economyType))
            {
                // This gives the same value as the final branch, the county ID followed by the
                // organisation code.
                return helper.CreateAlphaNumericalString(countyID + organisationCode);
            }
            else if (IsSmile(businessLicenseID))
            {
                // Every license in the IsSmile list gets this one fixed division text, whatever
                // the county and organisation code.
                return helper.CreateAlphaNumericalString("XXXSYD/VÄST/MITT/ÖST");
            }
            else
            {
                // This is the default for other economy types and licenses: county ID 01 with
                // organisation code 123 gives 01123 before CreateAlphaNumericalString.
                var divisionID = countyID + organisationCode; 
                return helper.CreateAlphaNumericalString(divisionID);
            }
        }

        /// <summary>
        /// Array.Exists scans the list linearly and returns true at the first element equal to
        /// businessLicenseID; an empty list gives false.
        /// </summary>
        private bool CheckIsFunction(int[] BusinessLicenceIDList, int businessLicenseID)
        {
            if (Array.Exists(BusinessLicenceIDList, element => element == businessLicenseID))
            {
                return true;
            }

            return false;
        }

        /// <summary>
        /// Returns true only for EconomyType.President, which the second branch of CreateDivisionID
        /// tests.
        /// </summary>
        private bool IsLANVIVIO(EconomyType economyType)
        {
            return economyType.Equals(EconomyType.President);
        }

        /// <summary>
        /// Returns true only for EconomyType.SvenskOffentligEk, the first case checked in
        /// CreateDivisionID.
        /// </summary>
        private bool IsPublicDentist(EconomyType economyType)
        {
            return economyType.Equals(EconomyType.SvenskOffentligEk);
        }

        /// <summary>
        /// Reports whether the license ID is one of the fixed IDs listed below, and the array is
        /// rebuilt on every call. Adding an ID here makes CreateDivisionID return the fixed
        /// division text for it, unless an economy-type branch matches first.
        /// </summary>
        private bool IsSmile(int businessLicenseID)
        {
            int[] businessLicenseIDList = 
            {
                1009998,
                1009999,
                1010000,
                1010211,
                1002637,
                1002871,
                1002872,
                1005208,
                1009012,
                1009870,
                1009992,
                1009993,
                1010033,
                1010093,
                1008419,
                1010146,
                1009586,
                1020452,
                1005083,
                1005084,
                1009668,
                1009919,
                1002746,
                1002747,
                1005783,
                1020488,
                1020548,
                1004909,
                1004910,
                1020589,
                1003169,
                1004316,
                1020623,
                1020715,
                1020716,
                1020717,
                1020718,
                1020807,
                1020823,
                1008353,
                1009954,
                1010263,
                1020910,
                1021004,
                1021011,
                1021067,
                1021125,
                1008393,
                1005705,
                1021126,
                1020524,
                1021267,
                1021373
            };
        
            return CheckIsFunction(businessLicenseIDList, businessLicenseID);
        }
    }
}
