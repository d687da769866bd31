/*
 * Builds one registry observation row from practice (Opus) values and writes it to a file. The
 * constructor first calls InitializeRow to create every field with its field type. It then fills
 * each field's Text, mostly through SkaPaFilesHelper and the GetSkaPaValueFromOpusValue lookups.
 * WriteRowToFile later hands the fields to the base class in column order. The row keeps no state
 * beyond its fields, so a new row is built for each observation, and the periodontal expansion
 * builds one per finding.
 */
namespace Rallavik.SkaPa
{
    /// <summary>
    /// One observation (status finding) on a tooth or jaw: the journal code and its X code give the
    /// registry code through CodeType. The fields follow the code rows of Patientkoder3; fields the
    /// registry does not require get "-2".
    /// </summary>
    public class SkaPaFileRowPatientobservationer1 : SkaPaFileRowBase
    {
        public SkaPaFileField OldPatientCodeSID { get; set; }
        public SkaPaFileField PatientCodeSID { get; set; }
        public SkaPaFileField PatientContactSID { get; set; }
        public SkaPaFileField CodeApplicationCode { get; set; }
        public SkaPaFileField Code { get; set; }
        public SkaPaFileField CodeStatusCode { get; set; }
        public SkaPaFileField CodeValue { get; set; }
        public SkaPaFileField StatusSetDate { get; set; }
        public SkaPaFileField StatusSetTime { get; set; }
        public SkaPaFileField BodypartTypeCode { get; set; }
        public SkaPaFileField BodypartCode { get; set; }
        public SkaPaFileField LifeCycleCode { get; set; }
        public SkaPaFileField BodypartLocationCode { get; set; }
        public SkaPaFileField BodypartSituationCode { get; set; }
        public SkaPaFileField BodypartComponentCode { get; set; }
        public SkaPaFileField BodypartSurfaceCode { get; set; }
        public SkaPaFileField TreatmentComponent { get; set; }
        public SkaPaFileField PatientSocialSecurityNumber { get; set; }
        public SkaPaFileField PatientSexCode { get; set; }
        public SkaPaFileField PatientAgeCode { get; set; }
        public SkaPaFileField PatientYearAgeCode { get; set; }
        public SkaPaFileField ClinicianClinicPlaceID { get; set; }
        public SkaPaFileField ClinicianTeamCode { get; set; }
        public SkaPaFileField ClinicianID { get; set; }
        public SkaPaFileField StatusModificationDate { get; set; }
        public SkaPaFileField StatusModificationTime { get; set; }
        public SkaPaFileField StatusModificationID { get; set; }
        public SkaPaFileField TypeOfBusiness { get; set; }
        public SkaPaFileField Reserve { get; set; }

        /// <summary>
        /// opusPeriodontalSurfaceCode is given for the sites of a periodontal examination (DB, B,
        /// MB ...); other observations carry the Opus surface bit mask.
        /// </summary>
        public SkaPaFileRowPatientobservationer1(string orgCode, string patientActorID, string employeeLicenseID, string date, string patientSocialSecurityNumber,
            string opusPatientSexCode, string opusPatientBirthDate, string clinicPlaceID, string toothCode, string opusJawCode,
            string opusBodypartSurfaceCode, string opusCode, string opusCodeX, string employeeSocialSecurityNumber, string journalID,
            string opusPeriodontalSurfaceCode = "")
        {
            // The helper holds no state; it only converts values, so a fresh instance per row is
            // enough.
            var helper = new SkaPaFilesHelper();
            // An unparseable date gives "" here, while the raw date string is still used unchanged
            // in the SID fields below.
            string dateFormatted = helper.FormatStringToDateStringyyyyMMddHHmmss(date);
            // No supernumerary quadrant is passed, so a non-blank tooth code (trimmed) wins;
            // otherwise the jaw code is mapped through SkaPaJawCodeType, giving "" when no member
            // carries it.
            string bodypartCode = helper.GetBodyPartCode(toothCode, opusJawCode, "", "");
            // Both values are passed, so a CodeType member that declares a second Opus code
            // matches only when it equals opusCodeX; members without a second code match on
            // opusCode alone.
            string code = opusCode.GetSkaPaValueFromOpusValue<CodeType>(opusCodeX);

            // Must run before any Text assignment, because every field property is null until
            // InitializeRow creates it.
            InitializeRow();
            OldPatientCodeSID.Text = "-1";
            // The periodontal site code takes part so that rows for different sites of the same
            // tooth and code get different IDs. For example, body part "11", surface "" and site
            // "DB" contribute "11DB" before "OBS". Separators such as "-", ":" and spaces in the
            // date are removed.
            PatientCodeSID.Text = helper.CreateAlphaNumericalString(orgCode + date + bodypartCode + opusBodypartSurfaceCode + opusPeriodontalSurfaceCode + "OBS" + code + "T" + patientActorID + employeeLicenseID);
            // Built only from contact-level values, so every observation from the same journal
            // entry, employee and patient gets the same contact ID.
            PatientContactSID.Text = helper.CreateAlphaNumericalString(date + journalID + orgCode + employeeLicenseID + patientActorID);
            CodeApplicationCode.Text = "-2";
            Code.Text = code;
            CodeStatusCode.Text = "GF";
            CodeValue.Text = "-2";
            StatusSetDate.Text = dateFormatted;
            StatusSetTime.Text = "-2";
            BodypartTypeCode.Text = "T";
            BodypartCode.Text = bodypartCode;
            // Looked up with the same code pair as Code, so the same second-code matching rule
            // applies.
            LifeCycleCode.Text = opusCode.GetSkaPaValueFromOpusValue<LifeCycleCodeType>(opusCodeX);
            BodypartLocationCode.Text = "-2";
            BodypartSituationCode.Text = "-2";
            BodypartComponentCode.Text = "-2";
            // A non-blank periodontal site code takes precedence over the surface bit mask; a mask
            // that is not an integer gives "".
            BodypartSurfaceCode.Text = helper.GetSkaPaBodypartSurfaceCode(opusBodypartSurfaceCode, opusPeriodontalSurfaceCode);
            // Only opusCode is passed, so only TreatmentComponentType members without a second
            // Opus code can match.
            TreatmentComponent.Text = opusCode.GetSkaPaValueFromOpusValue<TreatmentComponentType>();
            // Only dashes are removed; spaces or other characters in the number stay.
            PatientSocialSecurityNumber.Text = patientSocialSecurityNumber.Replace("-", "");
            PatientSexCode.Text = opusPatientSexCode.GetSkaPaValueFromOpusValue<PatientSexCodeType>();
            PatientAgeCode.Text = helper.GetPatientAgeCode(date, opusPatientBirthDate);
            // Whole years: if the observation falls the day before the birthday in the twentieth
            // year, the year difference 20 is lowered to 19. Either date unparseable gives "".
            PatientYearAgeCode.Text = helper.GetPatientYearAgeCode(date, opusPatientBirthDate);
            // "KP" is prefixed only to a non-empty clinic place, so an empty one stays empty after
            // stripping.
            ClinicianClinicPlaceID.Text = helper.CreateAlphaNumericalString(((clinicPlaceID != "") ? ("KP" + clinicPlaceID) : clinicPlaceID).Trim());
            ClinicianTeamCode.Text = "-2";
            // The clinician ID joins licence, personal number and clinic place, then strips
            // non-alphanumerics.
            ClinicianID.Text = helper.CreateAlphaNumericalString(employeeLicenseID + employeeSocialSecurityNumber + clinicPlaceID);
            StatusModificationDate.Text = "-2";
            StatusModificationTime.Text = "-2";
            StatusModificationID.Text = "-2";
            TypeOfBusiness.Text = "TV";
            Reserve.Text = "-2";
        }

        /// <summary>
        /// Each property gets a new field bound to its field type. Some properties use types with
        /// other names, such as StatusSetDate with ContactStartDate and ClinicianID with
        /// EmployeeID. Calling this again would replace every field and drop its Text.
        /// </summary>
        private void InitializeRow()
        {
            OldPatientCodeSID = new SkaPaFileField(SkaPaFileFieldType.OldPatientCodeSID);
            PatientCodeSID = new SkaPaFileField(SkaPaFileFieldType.PatientCodeSID);
            PatientContactSID = new SkaPaFileField(SkaPaFileFieldType.PatientContactSID);
            CodeApplicationCode = new SkaPaFileField(SkaPaFileFieldType.CodeApplicationCode);
            Code = new SkaPaFileField(SkaPaFileFieldType.Code);
            CodeStatusCode = new SkaPaFileField(SkaPaFileFieldType.CodeStatusCode);
            CodeValue = new SkaPaFileField(SkaPaFileFieldType.CodeValue);
            StatusSetDate = new SkaPaFileField(SkaPaFileFieldType.ContactStartDate);
            StatusSetTime = new SkaPaFileField(SkaPaFileFieldType.ContactStartTime);
            BodypartTypeCode = new SkaPaFileField(SkaPaFileFieldType.BodypartTypeCode);
            BodypartCode = new SkaPaFileField(SkaPaFileFieldType.BodypartCode);
            LifeCycleCode = new SkaPaFileField(SkaPaFileFieldType.LifeCycleCode);
            BodypartLocationCode = new SkaPaFileField(SkaPaFileFieldType.BodypartLocationCode);
            BodypartSituationCode = new SkaPaFileField(SkaPaFileFieldType.BodypartSituationCode);
            BodypartComponentCode = new SkaPaFileField(SkaPaFileFieldType.BodypartComponentCode);
            BodypartSurfaceCode = new SkaPaFileField(SkaPaFileFieldType.BodypartSurfaceCode);
            TreatmentComponent = new SkaPaFileField(SkaPaFileFieldType.TreatmentComponent);
            PatientSocialSecurityNumber = new SkaPaFileField(SkaPaFileFieldType.PatientSocialSecurityNumber);
            PatientSexCode = new SkaPaFileField(SkaPaFileFieldType.PatientSexCode);
            PatientAgeCode = new SkaPaFileField(SkaPaFileFieldType.PatientAgeCode);
            PatientYearAgeCode = new SkaPaFileField(SkaPaFileFieldType.PatientYearAgeCode);
            ClinicianClinicPlaceID = new SkaPaFileField(SkaPaFileFieldType.ClinicUnitID);
            ClinicianTeamCode = new SkaPaFileField(SkaPaFileFieldType.ClinicianTeamCode);
            ClinicianID = new SkaPaFileField(SkaPaFileFieldType.EmployeeID);
            StatusModificationDate = new SkaPaFileField(SkaPaFileFieldType.ModificationDate);
            StatusModificationTime = new SkaPaFileField(SkaPaFileFieldType.ModificationTime);
            StatusModificationID = new SkaPaFileField(SkaPaFileFieldType.ModificationID);
            TypeOfBusiness = new SkaPaFileField(SkaPaFileFieldType.TypeOfBusiness);
            Reserve = new SkaPaFileField(SkaPaFileFieldType.Reserve);
        }

        /// <summary>
        /// The base list is cleared first, so repeated calls do not add the fields twice. The array
        /// order below is the column order of the written row. The result is whatever
        /// BaseWriteRowToFile reports.
        /// </summary>
        public bool WriteRowToFile(string filePath)
        {
            SkaPaFileFields.Clear();
            SkaPaFileFields.AddRange(new[]
            {
                OldPatientCodeSID, PatientCodeSID, PatientContactSID, CodeApplicationCode, Code, CodeStatusCode, CodeValue,
                StatusSetDate, StatusSetTime, BodypartTypeCode, BodypartCode, LifeCycleCode, BodypartLocationCode,
                BodypartSituationCode, BodypartComponentCode, BodypartSurfaceCode, TreatmentComponent,
                PatientSocialSecurityNumber, PatientSexCode, PatientAgeCode, PatientYearAgeCode, ClinicianClinicPlaceID,
                ClinicianTeamCode, ClinicianID, StatusModificationDate, StatusModificationTime, StatusModificationID,
                TypeOfBusiness, Reserve
            });
            return BaseWriteRowToFile(filePath, true);
        }
    }
}
