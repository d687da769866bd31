/*
 * Builds one dental patient-code record from raw source values and writes it as one or two rows
 * through the inherited BaseWriteRowToFile. The constructor first calls InitializeRow to create
 * every field with its field type, then fills each field's Text. Values are either derived from
 * the inputs through SkaPaFilesHelper and the GetSkaPaValueFromOpusValue extension, or set to the
 * fixed fillers "-1" and "-2". WriteRowToFile then loads the inherited SkaPaFileFields list in
 * column order and writes a TVD08 row. It writes a second, TVA08 row only when the first write
 * succeeded and a TVA08 code is present, after swapping the five code-specific columns in place.
 */
using System;

namespace Rallavik.SkaPa
{
    /// <summary>
    /// Titel: SVÅRT 3.12
    /// Version: 2013-11-13
    /// Patientkod som registreras i samband med kontakt eller debitering av patienten, exempelvis behandling av tand, kostnader (röntgen,
    /// material med mera) samt patientavgifter. Rad 3 innehåller information om den åtgärdskod som används i aktuell rad 2. Förklaring till
    /// förkortningar som används: TV: tandvårdsåtgärd (ska användas i kombination med KSV-koden), TA: tandvårdsartikel
    /// </summary>
    public class SkaPaFileRowPatientkoder3 : SkaPaFileRowBase
    {
        public SkaPaFileField OldPatientCodeSID { get; set; }
        /// <summary>
        /// Each TVA08/TVD08 pair below fills the same column. The TVD08 member is used in the first
        /// written row, and the TVA08 member replaces it in the second.
        /// </summary>
        public SkaPaFileField PatientCodeSIDTVA08 { get; set; } //För TVÅ08, övriga TVD08
        public SkaPaFileField PatientCodeSIDTVD08 { get; set; } //För TVÅ08, övriga TVD08
        public SkaPaFileField PatientContactSID { get; set; }
        public SkaPaFileField CareCommitmentSID { get; set; }
        public SkaPaFileField CareContributionSID { get; set; }
        public SkaPaFileField CareReasonSIDTVA08 { get; set; }
        public SkaPaFileField CareReasonSIDTVD08 { get; set; }
        public SkaPaFileField CodeApplicationCodeTVA08 { get; set; }
        public SkaPaFileField CodeApplicationCodeTVD08 { get; set; }
        public SkaPaFileField CodeSystemCodeTVA08 { get; set; }
        public SkaPaFileField CodeSystemCodeTVD08 { get; set; }
        public SkaPaFileField CodeTVA08 { get; set; }
        public SkaPaFileField CodeTVD08 { get; set; }
        public SkaPaFileField CodeStatusCode { get; set; }
        public SkaPaFileField CodeValue { get; set; }
        public SkaPaFileField StatusSetDate { get; set; }
        public SkaPaFileField StatusSetTime { get; set; }
        public SkaPaFileField OrderOfExecution { get; set; }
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
        public SkaPaFileField PatientPaymentMethod { get; set; }
        public SkaPaFileField PatientPaymentDate { get; set; }
        public SkaPaFileField CurrencyCode { get; set; }
        public SkaPaFileField PatientPrice { get; set; }
        public SkaPaFileField Grant { get; set; }
        public SkaPaFileField TotalPrice { get; set; }
        public SkaPaFileField TypeOfBusiness { get; set; }
        public SkaPaFileField PatientTypeDirectPrescriptionCode { get; set; }
        public SkaPaFileField PatientTypeAcuteRevCode { get; set; }
        public SkaPaFileField DebitCategoryCode { get; set; }
        /// <summary>
        /// The same instance is added twice in WriteRowToFile, so both reserve columns always carry
        /// identical text.
        /// </summary>
        public SkaPaFileField Reserve { get; set; }

        /// <summary>
        /// Titel: SVÅRT 3.12
        /// Version: 2013-11-13
        /// Patientkod som registreras i samband med kontakt eller debitering av patienten, exempelvis behandling av tand, kostnader (röntgen,
        /// material med mera) samt patientavgifter. Rad 3 innehåller information om den åtgärdskod som används i aktuell rad 2. Förklaring till
        /// förkortningar som används: TV: tandvårdsåtgärd (ska användas i kombination med KSV-koden), TA: tandvårdsartikel
        /// </summary>
        public SkaPaFileRowPatientkoder3(string orgCode, string patientActorID, string employeeLicenseID, string date, string patientSocialSecurityNumber, 
            string opusPatientSexCode, string opusPatientBirthDate, string clinicPlaceID, string codeTVA08, string codeTVD08, string toothCode, string opusJawCode, 
            string opusBodypartSurfaceCode, string opusOCode, string opusCodeX, string employeeSocialSecurityNumber, string paymentDistribution, string journalID)
        {
            SkaPaFilesHelper skaPaFilesHelpers = new SkaPaFilesHelper();
            // The formatted date is used only for StatusSetDate. The SID strings and the age codes
            // below use the raw date argument.
            string dateFormatted = skaPaFilesHelpers.FormatStringToDateStringyyyyMMddHHmmss(date);                       
            // Computed once so that the SID strings and BodypartCode use the same value. The last
            // two arguments are passed empty.
            string bodypartCode = skaPaFilesHelpers.GetBodyPartCode(toothCode, opusJawCode, "", "");

            // Must run before any Text assignment, because every field property is null until
            // InitializeRow creates it.
            InitializeRow();
            OldPatientCodeSID.Text = "-1";
            // Concatenates organisation, raw date, bodypart, surface, the literal "TVA", the TVA08
            // code, "T", patient actor and licence, then passes the result through
            // CreateAlphaNumericalString. Only the literal and the code differ from the TVD08 line
            // below, so the two input strings always differ.
            PatientCodeSIDTVA08.Text = skaPaFilesHelpers.CreateAlphaNumericalString(orgCode + date + bodypartCode + opusBodypartSurfaceCode + "TVA" + codeTVA08 + "T" + patientActorID + employeeLicenseID); //Saknas RAMANG17
            PatientCodeSIDTVD08.Text = skaPaFilesHelpers.CreateAlphaNumericalString(orgCode + date + bodypartCode + opusBodypartSurfaceCode + "TVD" + codeTVD08 + "T" + patientActorID + employeeLicenseID); //Saknas RAMANG17
            // Uses neither the tooth, surface nor the codes, so every record with the same date,
            // journal, organisation, licence and patient gets the same input string for its
            // contact SID.
            PatientContactSID.Text = skaPaFilesHelpers.CreateAlphaNumericalString(date + journalID + orgCode + employeeLicenseID + patientActorID);
            CareCommitmentSID.Text = "-2";
            CareContributionSID.Text = "-2";
            // The TVA08 row points back to the TVD08 row by copying its patient code SID, while
            // the TVD08 row itself gets "-2". This line must stay after the assignment of
            // PatientCodeSIDTVD08, or it would copy an empty value.
            CareReasonSIDTVA08.Text = PatientCodeSIDTVD08.Text;
            CareReasonSIDTVD08.Text = "-2";
            // The application codes "Å"/"D" and the system codes "TVÅ08"/"TVD08" end up in the
            // rows that carry the matching code.
            CodeApplicationCodeTVA08.Text = "Å";
            CodeApplicationCodeTVD08.Text = "D";
            CodeSystemCodeTVA08.Text = "TVÅ08";
            CodeSystemCodeTVD08.Text = "TVD08";
            CodeTVA08.Text = codeTVA08;
            CodeTVD08.Text = codeTVD08;
            CodeStatusCode.Text = "GF";
            CodeValue.Text = "-2";
            StatusSetDate.Text = dateFormatted;
            StatusSetTime.Text = "-2";
            OrderOfExecution.Text = "-2";
            BodypartTypeCode.Text = "T";
            BodypartCode.Text = bodypartCode;
            // Maps the source O-code into a LifeCycleCodeType value, with opusCodeX as an extra
            // input to the mapping. TreatmentComponent below maps the same O-code without it.
            LifeCycleCode.Text = opusOCode.GetSkaPaValueFromOpusValue<LifeCycleCodeType>(opusCodeX);
            BodypartLocationCode.Text = "-2";
            BodypartSituationCode.Text = "-2";
            BodypartComponentCode.Text = "-2";
            // The second argument is passed empty, as with GetBodyPartCode above.
            BodypartSurfaceCode.Text = skaPaFilesHelpers.GetSkaPaBodypartSurfaceCode(opusBodypartSurfaceCode, "");
            TreatmentComponent.Text = opusOCode.GetSkaPaValueFromOpusValue<TreatmentComponentType>();
            // Strips hyphens only, so "19121212-1212" becomes "191212121212". A null argument
            // throws here.
            PatientSocialSecurityNumber.Text = patientSocialSecurityNumber.Replace("-", "");
            PatientSexCode.Text = opusPatientSexCode.GetSkaPaValueFromOpusValue<PatientSexCodeType>();
            // Both age codes compare the raw contact date with the source birth date.
            PatientAgeCode.Text = skaPaFilesHelpers.GetPatientAgeCode(date, opusPatientBirthDate);
            PatientYearAgeCode.Text = skaPaFilesHelpers.GetPatientYearAgeCode(date, opusPatientBirthDate);
            // The "KP" prefix is added only to a non-empty value, and trimming happens after
            // prefixing. So "123" gives "KP123", "" stays "", and a whitespace-only " " becomes
            // "KP". ClinicianID below uses the unprefixed clinicPlaceID.
            ClinicianClinicPlaceID.Text = skaPaFilesHelpers.CreateAlphaNumericalString(((clinicPlaceID != "") ? ("KP" + clinicPlaceID) : clinicPlaceID).Trim());
            ClinicianTeamCode.Text = "-2";
            // Concatenates licence, employee social security number and clinic place before
            // passing the result through CreateAlphaNumericalString.
            ClinicianID.Text = skaPaFilesHelpers.CreateAlphaNumericalString(employeeLicenseID + employeeSocialSecurityNumber + clinicPlaceID);
            StatusModificationDate.Text = "-2";
            StatusModificationTime.Text = "-2";
            StatusModificationID.Text = "-2";
            PatientPaymentMethod.Text = "-2";
            PatientPaymentDate.Text = "-2";
            CurrencyCode.Text = "-2";
            PatientPrice.Text = "-2";
            Grant.Text = "-2";
            TotalPrice.Text = "-2";
            // The fixed business type "TV" matches the tandvårdsåtgärd abbreviation in the class
            // summary.
            TypeOfBusiness.Text = "TV";
            // The comparison is case-insensitive through ToUpper, so "a" or "A" gives "A" and
            // anything else, including "", gives "S". A null paymentDistribution throws here.
            PatientTypeDirectPrescriptionCode.Text = ((paymentDistribution.ToUpper() == "A") ? "A" : "S");
            PatientTypeAcuteRevCode.Text = "-2";
            // The same upper-cased payment distribution is mapped again, this time into a
            // DebitCategoryCodeType value.
            DebitCategoryCode.Text = paymentDistribution.ToUpper().GetSkaPaValueFromOpusValue<DebitCategoryCodeType>();
            Reserve.Text = "-2";
        }

        /// <summary>
        /// Creates a fresh SkaPaFileField for every property, tagged with the field type that
        /// decides how it is written. Each TVA08/TVD08 pair shares one field type, which is what
        /// lets WriteRowToFile swap one for the other in the same column. Several properties carry
        /// a type with a different name, for example StatusSetDate as ContactStartDate and
        /// ClinicianID as EmployeeID.
        /// </summary>
        private void InitializeRow()
        {
            OldPatientCodeSID = new SkaPaFileField(SkaPaFileFieldType.OldPatientCodeSID);
            PatientCodeSIDTVA08 = new SkaPaFileField(SkaPaFileFieldType.PatientCodeSID);
            PatientCodeSIDTVD08 = new SkaPaFileField(SkaPaFileFieldType.PatientCodeSID);
            PatientContactSID = new SkaPaFileField(SkaPaFileFieldType.PatientContactSID);
            CareCommitmentSID = new SkaPaFileField(SkaPaFileFieldType.CareCommitmentSID);
            CareContributionSID = new SkaPaFileField(SkaPaFileFieldType.CareContributionSID);
            CareReasonSIDTVA08 = new SkaPaFileField(SkaPaFileFieldType.CareReasonSID);
            CareReasonSIDTVD08 = new SkaPaFileField(SkaPaFileFieldType.CareReasonSID);
            CodeApplicationCodeTVA08 = new SkaPaFileField(SkaPaFileFieldType.CodeApplicationCode);
            CodeApplicationCodeTVD08 = new SkaPaFileField(SkaPaFileFieldType.CodeApplicationCode);
            CodeSystemCodeTVA08 = new SkaPaFileField(SkaPaFileFieldType.CodeSystemCode);
            CodeSystemCodeTVD08 = new SkaPaFileField(SkaPaFileFieldType.CodeSystemCode);
            CodeTVA08 = new SkaPaFileField(SkaPaFileFieldType.Code);
            CodeTVD08 = new SkaPaFileField(SkaPaFileFieldType.Code);
            CodeStatusCode = new SkaPaFileField(SkaPaFileFieldType.CodeStatusCode);
            CodeValue = new SkaPaFileField(SkaPaFileFieldType.CodeValue);
            StatusSetDate = new SkaPaFileField(SkaPaFileFieldType.ContactStartDate);
            StatusSetTime = new SkaPaFileField(SkaPaFileFieldType.ContactStartTime);
            OrderOfExecution = new SkaPaFileField(SkaPaFileFieldType.OrderOfExecution);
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
            PatientPaymentMethod = new SkaPaFileField(SkaPaFileFieldType.PatientPaymentMethod);
            PatientPaymentDate = new SkaPaFileField(SkaPaFileFieldType.PatientPaymentDate);
            CurrencyCode = new SkaPaFileField(SkaPaFileFieldType.CurrencyCode);
            PatientPrice = new SkaPaFileField(SkaPaFileFieldType.PatientPrice);
            Grant = new SkaPaFileField(SkaPaFileFieldType.Grant);
            TotalPrice = new SkaPaFileField(SkaPaFileFieldType.TotalPrice);
            TypeOfBusiness = new SkaPaFileField(SkaPaFileFieldType.TypeOfBusiness);
            PatientTypeDirectPrescriptionCode = new SkaPaFileField(SkaPaFileFieldType.PatientTypeDirectPrescriptionCode);
            PatientTypeAcuteRevCode = new SkaPaFileField(SkaPaFileFieldType.PatientTypeAcuteRevCode);
            DebitCategoryCode = new SkaPaFileField(SkaPaFileFieldType.DebitCategoryCode);
            Reserve = new SkaPaFileField(SkaPaFileFieldType.Reserve);
            
        }

        /// <summary>
        /// Returns true only when the TVD08 row was written and, if a TVA08 code is present, the
        /// TVA08 row was written too. When the TVD08 code is null or whitespace nothing is written
        /// and the result is false, even if a TVA08 code exists.
        /// </summary>
        public bool WriteRowToFile(string filePath)
        {
            //skriv först TVD08 line sen skrivs en TVA08 line efter, innehåller samma text i fälten förutom delar i sammansatta koder
            bool result = false;

            // SkaPaFileFields is inherited and keeps its content between calls, since the swap
            // below leaves the TVA08 fields in it. Clearing first makes every call start from the
            // TVD08 layout.
            SkaPaFileFields.Clear();
            // List order is column order. Positions 1, 5, 6, 7 and 8 hold the TVD08-specific
            // fields that are swapped later, so inserting or removing a field before position 8
            // would make that swap replace the wrong columns.
            SkaPaFileFields.Add(OldPatientCodeSID);
            SkaPaFileFields.Add(PatientCodeSIDTVD08);
            SkaPaFileFields.Add(PatientContactSID);
            SkaPaFileFields.Add(CareCommitmentSID);
            SkaPaFileFields.Add(CareContributionSID);
            SkaPaFileFields.Add(CareReasonSIDTVD08);
            SkaPaFileFields.Add(CodeApplicationCodeTVD08);
            SkaPaFileFields.Add(CodeSystemCodeTVD08);
            SkaPaFileFields.Add(CodeTVD08);
            SkaPaFileFields.Add(CodeStatusCode);
            SkaPaFileFields.Add(CodeValue);
            SkaPaFileFields.Add(StatusSetDate);
            SkaPaFileFields.Add(StatusSetTime);
            SkaPaFileFields.Add(OrderOfExecution);
            SkaPaFileFields.Add(BodypartTypeCode);
            SkaPaFileFields.Add(BodypartCode);
            SkaPaFileFields.Add(LifeCycleCode);
            SkaPaFileFields.Add(BodypartLocationCode);
            SkaPaFileFields.Add(BodypartSituationCode);
            SkaPaFileFields.Add(BodypartComponentCode);
            SkaPaFileFields.Add(BodypartSurfaceCode);
            SkaPaFileFields.Add(TreatmentComponent);
            SkaPaFileFields.Add(PatientSocialSecurityNumber);
            SkaPaFileFields.Add(PatientSexCode);
            SkaPaFileFields.Add(PatientAgeCode);
            SkaPaFileFields.Add(PatientYearAgeCode);
            SkaPaFileFields.Add(ClinicianClinicPlaceID);
            SkaPaFileFields.Add(ClinicianTeamCode);
            SkaPaFileFields.Add(ClinicianID);
            SkaPaFileFields.Add(StatusModificationDate);
            SkaPaFileFields.Add(StatusModificationTime);
            SkaPaFileFields.Add(StatusModificationID);
            SkaPaFileFields.Add(PatientPaymentMethod);
            SkaPaFileFields.Add(PatientPaymentDate);
            SkaPaFileFields.Add(CurrencyCode);
            SkaPaFileFields.Add(PatientPrice);
            SkaPaFileFields.Add(Grant);
            SkaPaFileFields.Add(TotalPrice);
            SkaPaFileFields.Add(TypeOfBusiness);
            SkaPaFileFields.Add(PatientTypeDirectPrescriptionCode);
            SkaPaFileFields.Add(PatientTypeAcuteRevCode);
            SkaPaFileFields.Add(DebitCategoryCode);
            // Two reserve columns close the row, making 44 entries in total.
            for (int c = 0; c < 2; c++) //Lägg till fyllnad, dvs reserverade fält, enligt kravspecifikation 
            {
                SkaPaFileFields.Add(Reserve);
            }

            // The TVD08 code decides whether anything is written at all.
            if (!string.IsNullOrWhiteSpace(CodeTVD08.Text))
            {
                result = BaseWriteRowToFile(filePath, true);
                // The TVA08 row is attempted only after a successful TVD08 write. A failed first
                // write returns false without trying the second.
                if (!string.IsNullOrWhiteSpace(CodeTVA08.Text) && result)
                {
                    // Each RemoveAt/Insert pair at the same index replaces one entry and keeps the
                    // count unchanged, so the later indexes still point at the intended columns.
                    // The replacements are: 1 is the patient code SID, 5 the care reason SID, 6
                    // the application code, 7 the code system and 8 the code.
                    SkaPaFileFields.RemoveAt(1);
                    SkaPaFileFields.Insert(1, PatientCodeSIDTVA08);
                    SkaPaFileFields.RemoveAt(5);
                    SkaPaFileFields.Insert(5, CareReasonSIDTVA08);
                    SkaPaFileFields.RemoveAt(6);
                    SkaPaFileFields.Insert(6, CodeApplicationCodeTVA08);
                    SkaPaFileFields.RemoveAt(7);
                    SkaPaFileFields.Insert(7, CodeSystemCodeTVA08);
                    SkaPaFileFields.RemoveAt(8);
                    SkaPaFileFields.Insert(8, CodeTVA08);
                    // Overwrites the result of the first write, so the return value reflects the
                    // TVA08 write whenever one was attempted.
                    result = BaseWriteRowToFile(filePath, true);
                }
            }

            return result;
        }
    }
}
