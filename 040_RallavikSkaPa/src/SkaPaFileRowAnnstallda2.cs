/*
 * Builds one fixed-width employee line from six source values. InitializeRow creates every field
 * with its SkaPaFileFieldType, the constructor fills the texts, and WriteRowToFile loads the
 * fields in column order into the list shared by all rows before SkaPaFileRowBase appends the
 * padded line. Fields without a source value get the -2 placeholder, and three texts come from
 * conversions keyed by EmploymentStatusType and PersonnelCategoryCodeType.
 */
namespace Rallavik.SkaPa
{
    public class SkaPaFileRowAnnstallda2 : SkaPaFileRowBase
    {
        public SkaPaFileField EmployeeSocialSecurityNumber { get; set; }
        public SkaPaFileField EmployeeCode { get; set; }
        public SkaPaFileField UserId { get; set; }
        public SkaPaFileField EmployeeID { get; set; }
        public SkaPaFileField PrescriberCode { get; set; }
        public SkaPaFileField EmploymentStatus { get; set; }
        public SkaPaFileField PersonnelCategoryCode { get; set; }
        public SkaPaFileField PersonnelCategoryName { get; set; }
        public SkaPaFileField ClinicUnitID { get; set; }
        public SkaPaFileField ClinicUnitName { get; set; }
        public SkaPaFileField LastName { get; set; }
        public SkaPaFileField FirstName { get; set; }
        public SkaPaFileField CallingName { get; set; }
        public SkaPaFileField Comment { get; set; }

        /// <summary>
        /// The base constructor runs before this body and gives the shared field list a new empty
        /// instance; the texts set here are only written out when WriteRowToFile is called.
        /// </summary>
        public SkaPaFileRowAnnstallda2(string employeeSocialSecurityNumber, string employeeID, string opusEmploymentStatus, string opusEmployeeType, string clinicUnitID, string clinicUnitName)
        {
            // This call must run before any Text is set, because the field properties stay null
            // until InitializeRow assigns them.
            InitializeRow();

            var helper = new SkaPaFilesHelper();

            EmployeeSocialSecurityNumber.Text = helper.CreateAlphaNumericalString(employeeSocialSecurityNumber);
            EmployeeCode.Text = "-2"; // EmployeeCode is not mandatory
            UserId.Text = "-2"; // UserID is not mandatory
            // The three inputs are concatenated in this order before CreateAlphaNumericalString is
            // applied, so A1, B2 and C3 give A1B2C3 as its input. The raw clinicUnitID is used
            // here, without the KI prefix that ClinicUnitID gets.
            EmployeeID.Text = helper.CreateAlphaNumericalString(employeeID + employeeSocialSecurityNumber + clinicUnitID); 
            PrescriberCode.Text = "-2"; // PrescriberCode is not mandatory
            // Both codes and the category name come from the GetSkaPaValueFromOpusValue and
            // GetDescriptionFromOpusValue extensions, keyed by the enum type given; the same
            // opusEmployeeType feeds both the code and the name.
            EmploymentStatus.Text = opusEmploymentStatus.GetSkaPaValueFromOpusValue<EmploymentStatusType>();
            PersonnelCategoryCode.Text = opusEmployeeType.GetSkaPaValueFromOpusValue<PersonnelCategoryCodeType>();
            PersonnelCategoryName.Text = opusEmployeeType.GetDescriptionFromOpusValue<PersonnelCategoryCodeType>();
            // A non-empty ID gets the KI prefix before trimming, so 123 becomes KI123 and a
            // space-only value becomes just KI. An empty ID stays empty here and is written as -2
            // by SkaPaFileRowBase.
            ClinicUnitID.Text = helper.CreateAlphaNumericalString((clinicUnitID != string.Empty ? "KI" + clinicUnitID : clinicUnitID).Trim());
            // The name is taken as given; a longer name is cut at write time to the length of the
            // ClinicUnitName_Anstallda2 field type.
            ClinicUnitName.Text = clinicUnitName;
            LastName.Text = "-2"; // LastName is not mandatory
            FirstName.Text = "-2"; // FirstName is not mandatory
            CallingName.Text = "-2"; // CallingName is not mandatory
            Comment.Text = "-2"; // Comment is not mandatory
        }

        /// <summary>
        /// Pairs each property with its field type, whose attribute sets the column width;
        /// ClinicUnitName uses the Anstallda2 variant of the name type.
        /// </summary>
        private void InitializeRow()
        {
            EmployeeSocialSecurityNumber = new SkaPaFileField(SkaPaFileFieldType.EmployeeSocialSecurityNumber);
            EmployeeCode = new SkaPaFileField(SkaPaFileFieldType.EmployeeCode);
            UserId = new SkaPaFileField(SkaPaFileFieldType.UserID);
            EmployeeID = new SkaPaFileField(SkaPaFileFieldType.EmployeeID);
            PrescriberCode = new SkaPaFileField(SkaPaFileFieldType.PrescriberCode);
            EmploymentStatus = new SkaPaFileField(SkaPaFileFieldType.EmploymentStatus);
            PersonnelCategoryCode = new SkaPaFileField(SkaPaFileFieldType.PersonnelCategoryCode);
            PersonnelCategoryName = new SkaPaFileField(SkaPaFileFieldType.PersonnelCategoryName);
            ClinicUnitID = new SkaPaFileField(SkaPaFileFieldType.ClinicUnitID);
            ClinicUnitName = new SkaPaFileField(SkaPaFileFieldType.ClinicUnitName_Anstallda2);
            LastName = new SkaPaFileField(SkaPaFileFieldType.LastName);
            FirstName = new SkaPaFileField(SkaPaFileFieldType.FirstName);
            CallingName = new SkaPaFileField(SkaPaFileFieldType.CallingName);
            Comment = new SkaPaFileField(SkaPaFileFieldType.Comment);
        }

        /// <summary>
        /// The list is cleared and refilled because every row instance uses the same static list.
        /// The order of the Add calls is the column order in the written line.
        /// </summary>
        public bool WriteRowToFile(string filePath)
        {
            SkaPaFileFields.Clear();

            SkaPaFileFields.Add(EmployeeSocialSecurityNumber);
            SkaPaFileFields.Add(EmployeeCode);
            SkaPaFileFields.Add(UserId);
            SkaPaFileFields.Add(EmployeeID);
            SkaPaFileFields.Add(PrescriberCode);
            SkaPaFileFields.Add(EmploymentStatus);
            SkaPaFileFields.Add(PersonnelCategoryCode);
            SkaPaFileFields.Add(PersonnelCategoryName);
            SkaPaFileFields.Add(ClinicUnitID);
            SkaPaFileFields.Add(ClinicUnitName);
            SkaPaFileFields.Add(LastName);
            SkaPaFileFields.Add(FirstName);
            SkaPaFileFields.Add(CallingName);
            SkaPaFileFields.Add(Comment);

            // Passing false selects fixed-width output, which pads each field to its type's length
            // instead of separating fields with tabs.
            return BaseWriteRowToFile(filePath, false);
        }
    }
}
