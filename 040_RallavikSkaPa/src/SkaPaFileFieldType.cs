/*
 * Defines the field layout of a record file and three code tables that go with it. Each
 * SkaPaFileFieldType member carries a SkaPaFileFieldAttributes value with three arguments: a data
 * type (A or N), a length, and an optionality (OBL, VAL or NA). The members are grouped under the
 * Swedish section comments. The other three enums pair each member with a SkaPaOpusValue of three
 * strings. Attributes can only be read back through reflection on the enum fields, so renaming,
 * removing or reordering a member changes what such code finds.
 */
#region Imports
#endregion

namespace Rallavik.SkaPa
{
	/// <summary>
	/// Members get implicit integer values from 0 in declaration order, so
	/// EmployeeSocialSecurityNumber is 0, EmployeeCode 1 and UserID 2. Inserting a member anywhere
	/// shifts every later value, which matters wherever these values are stored or compared as
	/// numbers.
	/// </summary>
	public enum SkaPaFileFieldType
	{
		// Skaparauppgifter

		//each field = (SkaPaFileFieldDataType {A or N}, Length, Optionality{OBL,VAL,NA})
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 12, SkaPaFileFieldOptionalityType.OBL)]
		EmployeeSocialSecurityNumber,
		/// <summary>
		/// A section mixes optionalities, with VAL here after an OBL member, so each member's
		/// attribute must be read on its own rather than inferred from its group.
		/// </summary>
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 10, SkaPaFileFieldOptionalityType.VAL)]
		EmployeeCode,
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 10, SkaPaFileFieldOptionalityType.VAL)]
		UserID,
		/// <summary>
		/// EmployeeID is A with length 30, the same shape as ClinicUnitID and DivisionID below, so
		/// only the member name tells them apart.
		/// </summary>
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 30, SkaPaFileFieldOptionalityType.OBL)]
		EmployeeID,

		/// <summary>
		/// NA members still declare a data type and length, here A and 10, so any code that walks
		/// or totals the attributes meets them too.
		/// </summary>
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 10, SkaPaFileFieldOptionalityType.NA)]
		PrescriberCode,

		/// <summary>
		/// A status field of length 1 holds a single character. ClinicUnitStatus below is declared
		/// the same way.
		/// </summary>
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 1, SkaPaFileFieldOptionalityType.OBL)]
		EmploymentStatus,

		/// <summary>
		/// The category code and its name come as a pair, 10 and 30 long. Both are OBL.
		/// </summary>
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 10, SkaPaFileFieldOptionalityType.OBL)]
		PersonnelCategoryCode,
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 30, SkaPaFileFieldOptionalityType.OBL)]
		PersonnelCategoryName,

		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 30, SkaPaFileFieldOptionalityType.OBL)]
		ClinicUnitID,
		/// <summary>
		/// Enum member names must be unique, so this clinic unit name carries a suffix to tell it
		/// from the one in the next group. The two also differ in length, 30 here against 50 there,
		/// so they cannot share one attribute.
		/// </summary>
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 30, SkaPaFileFieldOptionalityType.OBL)]
		ClinicUnitName_Anstallda2,

		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 50, SkaPaFileFieldOptionalityType.NA)]
		LastName,
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 70, SkaPaFileFieldOptionalityType.NA)]
		FirstName,
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 50, SkaPaFileFieldOptionalityType.NA)]
		CallingName,

		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 300, SkaPaFileFieldOptionalityType.NA)]
		Comment,

		// Enhetsuppgifter

		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 10, SkaPaFileFieldOptionalityType.VAL)]
		ClinicUnitNumber,
		/// <summary>
		/// This is the first member typed N. The data type does not follow from the name: the
		/// employee and patient social security numbers are A, while BossSocialSecurityNumber is N,
		/// all with length 12.
		/// </summary>
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.N, 10, SkaPaFileFieldOptionalityType.VAL)]
		ClinicUnitEPCCode,
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.N, 10, SkaPaFileFieldOptionalityType.NA)]
		CostCenter,
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 4, SkaPaFileFieldOptionalityType.VAL)]
		ClinicUnitCode,
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 50, SkaPaFileFieldOptionalityType.OBL)]
		ClinicUnitName_Klinikenheter2,
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 1, SkaPaFileFieldOptionalityType.OBL)]
		ClinicUnitStatus,
		/// <summary>
		/// Two-character codes such as this one are A, not N, even where the values may be digits.
		/// Only the attribute decides how a field is typed.
		/// </summary>
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 2, SkaPaFileFieldOptionalityType.OBL)]
		CompetenseTypeCode,
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 10, SkaPaFileFieldOptionalityType.OBL)]
		BusinessCategoryCode,
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 10, SkaPaFileFieldOptionalityType.VAL)]
		BusinessAreaCode,
		/// <summary>
		/// This is the only social security number declared N. The other four,
		/// EmployeeSocialSecurityNumber, PatientSocialSecurityNumber, MAPersonSSN and
		/// ModificationSSN, are A, all with length 12.
		/// </summary>
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.N, 12, SkaPaFileFieldOptionalityType.NA)]
		BossSocialSecurityNumber,
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 30, SkaPaFileFieldOptionalityType.OBL)]
		DivisionID,
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 4, SkaPaFileFieldOptionalityType.OBL)]
		OrganisationCode,
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 20, SkaPaFileFieldOptionalityType.VAL)]
		ClinicUnitTelephoneNumber,
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 300, SkaPaFileFieldOptionalityType.NA)]
		ClinicUnitDescription,
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 5, SkaPaFileFieldOptionalityType.VAL)]
		ClinicPlaceCode,
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 2, SkaPaFileFieldOptionalityType.OBL)]
		ClinicPlaceTypeCode,
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 30, SkaPaFileFieldOptionalityType.NA)]
		InstitutionID,

		// Verksamhetsstället

		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.N, 10, SkaPaFileFieldOptionalityType.VAL)]
		InstitutionEPCCode,
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 50, SkaPaFileFieldOptionalityType.OBL)]
		PostalCity,
		/// <summary>
		/// Postal codes are not declared alike: this one is N with length 10, while
		/// PatientPostalCode is N with length 5.
		/// </summary>
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.N, 10, SkaPaFileFieldOptionalityType.OBL)]
		ClinicPlacePostalCode,
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 50, SkaPaFileFieldOptionalityType.NA)]
		ClinicPlaceVisitingAddress,

		// Kontakt

		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 30, SkaPaFileFieldOptionalityType.OBL)]
		OldPatientContactSID,
		/// <summary>
		/// This carries the same attribute as OldPatientContactSID. OldPatientCodeSID and
		/// PatientCodeSID further down follow the same pairing at length 50.
		/// </summary>
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 30, SkaPaFileFieldOptionalityType.OBL)]
		PatientContactSID,
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 2, SkaPaFileFieldOptionalityType.NA)]
		ContactTypePlanOpla,
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 2, SkaPaFileFieldOptionalityType.OBL)]
		ContactStatusCode,
		/// <summary>
		/// Dates are A with length 8 and times A with length 4, the same as ModificationDate,
		/// ModificationTime and PatientPaymentDate. The contact start and end dates are OBL while
		/// their times are VAL.
		/// </summary>
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 8, SkaPaFileFieldOptionalityType.OBL)]
		ContactStartDate,
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 4, SkaPaFileFieldOptionalityType.VAL)]
		ContactStartTime,
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 8, SkaPaFileFieldOptionalityType.OBL)]
		ContactEndDate,
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 4, SkaPaFileFieldOptionalityType.VAL)]
		ContactEndTime,
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.N, 10, SkaPaFileFieldOptionalityType.VAL)]
		ContactTime,

		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 12, SkaPaFileFieldOptionalityType.OBL)]
		PatientSocialSecurityNumber,
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 2, SkaPaFileFieldOptionalityType.OBL)]
		PatientSexCode,
		/// <summary>
		/// There are two age fields with different lengths: this one N 5, PatientYearAgeCode N 3.
		/// </summary>
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.N, 5, SkaPaFileFieldOptionalityType.OBL)]
		PatientAgeCode,
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.N, 3, SkaPaFileFieldOptionalityType.OBL)]
		PatientYearAgeCode,
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 2, SkaPaFileFieldOptionalityType.VAL)]
		PatientCountryCode,
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.N, 6, SkaPaFileFieldOptionalityType.VAL)]
		PatientParishCode,
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.N, 5, SkaPaFileFieldOptionalityType.OBL)]
		PatientPostalCode,
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 50, SkaPaFileFieldOptionalityType.NA)]
		PatientPostAddress,

		/// <summary>
		/// The MA fields mix optionalities: MAUnitID is VAL, while the person ID, SSN and category
		/// code are NA.
		/// </summary>
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 30, SkaPaFileFieldOptionalityType.VAL)]
		MAUnitID,
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 30, SkaPaFileFieldOptionalityType.NA)]
		MAPersonID,
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 12, SkaPaFileFieldOptionalityType.NA)]
		MAPersonSSN,
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 6, SkaPaFileFieldOptionalityType.NA)]
		MAPersonCategoryCode,
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 2, SkaPaFileFieldOptionalityType.OBL)]
		TreatmentModeCode,
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 2, SkaPaFileFieldOptionalityType.OBL)]
		ContactMethodCode,
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 2, SkaPaFileFieldOptionalityType.OBL)]
		ClinicianTeamCode,

		// Utförare

		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 10, SkaPaFileFieldOptionalityType.NA)]
		ClinicianActivityTypeCode,
		/// <summary>
		/// The activity type code is A 10 but its time is N 10, like ContactTime above.
		/// </summary>
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.N, 10, SkaPaFileFieldOptionalityType.NA)]
		ClinicianActivityTypeTime,

		// Ansvarig för uppgifterna

		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 8, SkaPaFileFieldOptionalityType.NA)]
		ModificationDate,
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 4, SkaPaFileFieldOptionalityType.NA)]
		ModificationTime,
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 30, SkaPaFileFieldOptionalityType.NA)]
		ModificationID,
		/// <summary>
		/// Every field in the modification group is NA.
		/// </summary>
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 12, SkaPaFileFieldOptionalityType.NA)]
		ModificationSSN,

		// Betalningsansvarig

		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 2, SkaPaFileFieldOptionalityType.NA)]
		PatientPaymentMethod,
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 8, SkaPaFileFieldOptionalityType.NA)]
		PatientPaymentDate,
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 5, SkaPaFileFieldOptionalityType.NA)]
		CurrencyCode,
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.N, 10, SkaPaFileFieldOptionalityType.NA)]
		PatientPrice,
		/// <summary>
		/// PatientPrice, Grant and TotalPrice share N, length 10 and NA. Nothing in the enum ties
		/// TotalPrice to the other two.
		/// </summary>
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.N, 10, SkaPaFileFieldOptionalityType.NA)]
		Grant,
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.N, 10, SkaPaFileFieldOptionalityType.NA)]
		TotalPrice,
		/// <summary>
		/// TypeOfBusiness is the one OBL member in a group that is otherwise NA.
		/// </summary>
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 10, SkaPaFileFieldOptionalityType.OBL)]
		TypeOfBusiness,

		// Inleverans av patientuppgifter

		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 50, SkaPaFileFieldOptionalityType.OBL)]
		OldPatientCodeSID,
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 50, SkaPaFileFieldOptionalityType.OBL)]
		PatientCodeSID,

		// Vårdbehov

		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 30, SkaPaFileFieldOptionalityType.NA)]
		CareCommitmentSID,
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 50, SkaPaFileFieldOptionalityType.NA)]
		CareContributionSID,
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 50, SkaPaFileFieldOptionalityType.NA)]
		CareReasonSID,

		// Tilldelad kod

		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 2, SkaPaFileFieldOptionalityType.OBL)]
		CodeApplicationCode,
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 10, SkaPaFileFieldOptionalityType.OBL)]
		CodeSystemCode,
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 10, SkaPaFileFieldOptionalityType.OBL)]
		Code,
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 2, SkaPaFileFieldOptionalityType.OBL)]
		CodeStatusCode,
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.N, 10, SkaPaFileFieldOptionalityType.VAL)]
		CodeValue,
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.N, 5, SkaPaFileFieldOptionalityType.NA)]
		OrderOfExecution,
		/// <summary>
		/// Body part codes are A with length 4, except BodypartSurfaceCode, which is 6.
		/// </summary>
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 4, SkaPaFileFieldOptionalityType.OBL)]
		BodypartTypeCode,
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 4, SkaPaFileFieldOptionalityType.OBL)]
		BodypartCode,
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 2, SkaPaFileFieldOptionalityType.OBL)]
		LifeCycleCode,
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 4, SkaPaFileFieldOptionalityType.VAL)]
		BodypartLocationCode,
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 4, SkaPaFileFieldOptionalityType.VAL)]
		BodypartSituationCode,
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 4, SkaPaFileFieldOptionalityType.VAL)]
		BodypartComponentCode,
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 6, SkaPaFileFieldOptionalityType.OBL)]
		BodypartSurfaceCode,
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 30, SkaPaFileFieldOptionalityType.OBL)]
		TreatmentComponent,
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 2, SkaPaFileFieldOptionalityType.OBL)]
		PatientTypeDirectPrescriptionCode,
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 2, SkaPaFileFieldOptionalityType.VAL)]
		PatientTypeAcuteRevCode,
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 30, SkaPaFileFieldOptionalityType.OBL)]
		DebitCategoryCode,
		/// <summary>
		/// As the last member, Reserve has the highest value. A field added after it leaves every
		/// earlier value unchanged, whereas one added before it shifts Reserve.
		/// </summary>
		[SkaPaFileFieldAttributes(SkaPaFileFieldDataType.A, 4, SkaPaFileFieldOptionalityType.NA)]
		Reserve
	}

	// supernumerary quadrant
	public enum SkaPaSupernumeraryPositionCode
	{
		/// <summary>
		/// Each attribute holds three strings: a digit, a letter and a Swedish label. Quadrant1 has
		/// enum value 0 but attribute digit "1", so code must read the attribute rather than cast
		/// the enum to get the first string.
		/// </summary>
		[SkaPaOpusValue("1", "A", "Kvadrant 1")]
		Quadrant1,
		[SkaPaOpusValue("2", "B", "Kvadrant 2")]
		Quadrant2,
		[SkaPaOpusValue("3", "C", "Kvadrant 3")]
		Quadrant3,
		[SkaPaOpusValue("4", "D", "Kvadrant 4")]
		Quadrant4
	}

	// käke
	public enum SkaPaJawCodeType
	{
		/// <summary>
		/// The second string here is two letters, not one as in the quadrant table, so its width
		/// differs between enums. JawUpper is enum value 0 with first string "1".
		/// </summary>
		[SkaPaOpusValue("1", "ÖK", "Överkäke")]
		JawUpper,
		[SkaPaOpusValue("2", "UK", "Underkäke")]
		JawLower
	}

	// Behandling
	public enum  TreatmentComponentType
	{
		/// <summary>
		/// The first strings are five digits and do not rise with the member order (AMALGAM 29600,
		/// then GOLD 26000), so sorting by enum value and by attribute code gives different orders.
		/// The second strings contain spaces, as in "M A". The third strings are uppercase Swedish
		/// names, while the member names are English.
		/// </summary>
		[SkaPaOpusValue("29600", "M A", "AMALGAM")]
        AMALGAM,

        [SkaPaOpusValue("26000", "M AU", "GULD")]
        GOLD,

        [SkaPaOpusValue("29700", "M C", "KOMPOSIT")]
        COMPOSITE,

        [SkaPaOpusValue("25100", "M FISSF", "FISSURFÖRSEGLING")]
        FISSURSEAL,

        [SkaPaOpusValue("29800", "M GLAS", "GLASJONOMER")]
        GLASSIONOMER,

        [SkaPaOpusValue("26100", "M PORS", "PORSLIN")]
        PORCELAIN,

        [SkaPaOpusValue("26200", "M PROTH", "AKRYL")]
        ACRYLIC,

        [SkaPaOpusValue("29850", "M TFB", "TÄCKFÖRBAND")]
        COVERDRESSING

    }
}
