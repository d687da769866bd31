/*
 * Builds the text of T-SQL CREATE PROCEDURE statements as SP objects, one method per procedure,
 * without running any SQL itself. Each method passes a name, app version and number to the SP
 * constructor (the OpusDB attribute above it repeats them), assembles the script and stores it in
 * CommandLine before returning. Most methods build the text in the shared _commandLine field,
 * which they reset first; InsertEmployee uses a local string with spliced fragments instead.
 * Several procedures call other procedures (InsertPatientFi, SelectPatientByID, SelectEmployeeByID
 * and others), so those must exist in the database when these are run.
 */
using System;
using OPUS.Main;

namespace OPUS.DataAccess
{
	internal partial class OpusSP	
	{
        /// <summary>
        /// Upsert for the FiPatientActor row of one actor: it updates the row if it exists,
        /// otherwise it delegates to InsertPatientFi, and then returns the patient through
        /// SelectPatientByID. The attribute and the constructor carry the same name, version and
        /// number and must stay in step.
        /// </summary>
        [OpusDB("UpdatePatientFi", 489, OpusAppVer.Opus71, 2683, OpusBuild.Finland)]			
		public SP UpdatePatientFi()
		{
			SP sp = new SP ("UpdatePatientFi", OpusAppVer.Opus71, 2683, "");
			// _commandLine is a field shared by the methods of this partial class, so it has to be
			// cleared here; otherwise the script from the previous call would come first in the
			// text.
			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.UpdatePatientFi\n";
			_commandLine += "(\n";
			_commandLine += "	@ActorID int,   \n";
			_commandLine += "	@SpecialDisease bit,\n";
			_commandLine += "	@HandleInsurance bit,\n";
			_commandLine += "	@PatientClass tinyint,\n";
			_commandLine += "	@DataReleaseToGuardian INT \n";
			_commandLine += "\n";
			_commandLine += ")\n";
			_commandLine += "\n";
			_commandLine += "AS\n";
			// The existence check picks the branch. For example, ActorID 42 with no FiPatientActor
			// row skips the UPDATE and takes the else branch, which inserts the row.
			_commandLine += "	if exists (select ActorID from FiPatientActor where  ActorID = @ActorID) begin\n";
			_commandLine += "	\n";
			_commandLine += "	UPDATE FiPatientActor\n";
			_commandLine += "	SET\n";
			_commandLine += "		SpecialDisease = @SpecialDisease,\n";
			_commandLine += "		HandleInsurance = @HandleInsurance,\n";
			_commandLine += "		PatientClass = @PatientClass,\n";
			_commandLine += "		DataReleaseToGuardian = @DataReleaseToGuardian \n";
			_commandLine += "\n";
			_commandLine += "	WHERE ActorID = @ActorID\n";
			_commandLine += "	end\n";
			_commandLine += "	\n";
			_commandLine += "	else begin\n";
			// The arguments are positional, so their order must match the parameter order of
			// InsertPatientFi, not the column names.
			_commandLine += "		Exec InsertPatientFi @ActorID, @SpecialDisease, @HandleInsurance, @PatientClass, @DataReleaseToGuardian \n";
			_commandLine += "\n";
			_commandLine += "	end\n";
			// This comes after the if/else, so the caller receives the patient result set from
			// either branch.
			_commandLine += "	Exec SelectPatientByID @ActorID\n";
			_commandLine += "	RETURN\n";

			sp.CommandLine = _commandLine;
			return sp;
		}
		/// <summary>
		/// Same upsert pattern as UpdatePatientFi, but for PatientActorIs with ten parameters,
		/// ending with the same SelectPatientByID call.
		/// </summary>
		[OpusDB("UpdatePatientIs", 489, OpusAppVer.Opus62, 1668, OpusBuild.Iceland)]			
		public SP UpdatePatientIs()
		{
			SP sp = new SP ("UpdatePatientIs", OpusAppVer.Opus62, 1668, "");
			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.UpdatePatientIs\n";
			_commandLine += "(\n";
			_commandLine += "	@ActorID int,   \n";
			_commandLine += "	@SpecialDisease bit,\n";
			_commandLine += "	@HandleInsurance bit,\n";
			_commandLine += "	@HealthGroup varchar(2),  \n";
			_commandLine += "	@PatientClass tinyint,\n";
			_commandLine += "	@OrthoRefund tinyint, \n";
			_commandLine += "	@FamilySSN varchar(11),\n";
			_commandLine += "	@CountryCode varchar(2),\n";
			_commandLine += "	@School_ID int,\n";
			_commandLine += "	@MunicipalityName varchar(50)\n";
			_commandLine += ")\n";
			_commandLine += "\n";
			_commandLine += "AS\n";
			_commandLine += "	if exists (select ActorID from PatientActorIs where  ActorID = @ActorID) begin\n";
			_commandLine += "	\n";
			_commandLine += "	UPDATE PatientActorIs\n";
			_commandLine += "	SET\n";
			_commandLine += "		SpecialDisease = @SpecialDisease,\n";
			_commandLine += "   	HandleInsurance = @HandleInsurance,\n";
			_commandLine += "		HealthGroup = @HealthGroup,\n";
			_commandLine += "		PatientClass = @PatientClass,\n";
			_commandLine += "	    OrthoRefund = @OrthoRefund,\n";
			_commandLine += "		FamilySSN = @FamilySSN,\n";
			_commandLine += "		CountryCode = @CountryCode,\n";
			_commandLine += "		School_ID = @School_ID,\n";
			_commandLine += "	    MunicipalityName = @MunicipalityName \n";
			_commandLine += "\n";
			_commandLine += "	WHERE ActorID = @ActorID\n";
			_commandLine += "	end\n";
			_commandLine += "	\n";
			_commandLine += "	else begin\n";
			// The ten positional arguments span two text lines and follow the declared parameter
			// order; adding a parameter means changing InsertPatientIs and this call together.
			_commandLine += "		Exec InsertPatientIs @ActorID, @SpecialDisease, @HandleInsurance, @HealthGroup,\n";
			_commandLine += "			@PatientClass, @OrthoRefund, @FamilySSN, @CountryCode, @School_ID, @MunicipalityName\n";
			_commandLine += "	end\n";
			_commandLine += "	Exec SelectPatientByID @ActorID\n";
			_commandLine += "	RETURN\n";

			sp.CommandLine = _commandLine;
			return sp;
		}
		[OpusDB("InsertDentalPatient", 150, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
		public SP InsertDentalPatient()
		{
			SP sp = new SP ("InsertDentalPatient", OpusAppVer.Opus60, 0, "");
			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.InsertDentalPatient\n";
			_commandLine += "(	@PatientID int,\n";
			_commandLine += "@RegQuitted smalldatetime,\n";
			_commandLine += "@RegMoved smalldatetime,\n";
			_commandLine += "@RegDeceased smalldatetime,\n";
			_commandLine += "@Protected bit = 0,\n";
			_commandLine += "@NBHealth bit = 0,\n";
			_commandLine += "@ExaminationDate smalldatetime,\n";
			_commandLine += "@OPGDate smalldatetime,\n";
			_commandLine += "@BWDate smalldatetime,\n";
			_commandLine += "@NORRADORDate smalldatetime)\n";
			// With NOCOUNT OFF, the rows-affected counts are sent back to the client along with
			// the result set.
			_commandLine += "AS SET NOCOUNT OFF;\n";
			_commandLine += "INSERT INTO DentalPatient (Actor_ID, RegQuitted, RegMoved, RegDeceased, Protected, NBHealth, ExaminationDate, OPGDate, BWDate, NORRADORDate)\n";
			_commandLine += "VALUES (@PatientID, @RegQuitted, @RegMoved, @RegDeceased, @Protected, @NBHealth, @ExaminationDate, @OPGDate, @BWDate, @NORRADORDate)\n";
			// @@IDENTITY is the last identity value generated in the session, including by
			// triggers; the procedure passes it to SelectDentalPatientByID to return the new row.
			_commandLine += "Exec SelectDentalPatientByID @@IDENTITY\n";

			sp.CommandLine = _commandLine;
			return sp;
		}
		[OpusDB("InsertDentalPatientSwe", 160, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
		public SP InsertDentalPatientSwe()
		{
			SP sp = new SP ("InsertDentalPatientSwe", OpusAppVer.Opus60, 0, "");
			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.InsertDentalPatientSwe\n";
			_commandLine += "(	@PatientID int,\n";
			_commandLine += "@InsurenceNumber nchar(10),\n";
			_commandLine += "@FreePassNumber nchar(10),\n";
			_commandLine += "@InsurenceType tinyint,\n";
			_commandLine += "@InsurenceType2 tinyint)\n";
			_commandLine += "AS SET NOCOUNT OFF;\n";
			_commandLine += "INSERT INTO DentalPatientSwe (Actor_ID, InsurenceNumber, FreePassNumber, InsurenceType, InsurenceType2)\n";
			_commandLine += "VALUES     (@PatientID, @InsurenceNumber, @FreePassNumber, @InsurenceType, @InsurenceType2)\n";
			_commandLine += "Exec SelectDentalPatientSweByID @@IDENTITY\n";

			sp.CommandLine = _commandLine;
			return sp;
		}
		/// <summary>
		/// Creates an employee in one transaction: a MainActor row, then an EmployeeActor row, an
		/// optional Address row and the MainActor flag update, and finally returns the employee
		/// through SelectEmployeeByID.
		/// </summary>
		[OpusDB("InsertEmployee", 170, OpusAppVer.Opus71, 3087, OPUS.Main.OpusBuild.General)]
		public SP InsertEmployee()
		{
			SP sp = new SP ("InsertEmployee", OpusAppVer.Opus71, 3087, "");

			// These four fragments are spliced into the template: extra parameters, an extra
			// insert column, its matching value, and a trailing UPDATE statement.
			string hasDNumber = "";
			string insColHasDNumber = "";
			string parColSfmAdmin = "";
            string updColAjourneraDNummer = "";

            // The fragment starts with a comma because it follows @ConcurrentWebBookingsResource,
            // the last fixed parameter. @HasTestNumber and @HasTestNumber65 default to 0;
            // @HasDNumber and @SfmAdmin have no default.
            hasDNumber = ", @HasDNumber bit\r\n    , @HasTestNumber bit = 0\r\n    , @HasTestNumber65 bit = 0\r\n    , @SfmAdmin bit\r\n";
            // The column and its value are appended at the end of the EmployeeActor column list
            // and VALUES list, after ConcurrentWebBookingsResource. The two must stay in the same
            // position or the values shift onto the wrong columns.
            insColHasDNumber = ", SfmAdmin";
            parColSfmAdmin = ", @SfmAdmin";
            // ISNULL stores 0 for any flag passed as NULL; for example, @HasDNumber NULL with
            // @HasTestNumber 1 stores 0 and 1. The statement runs inside the transaction against
            // the MainActor row that was just created.
            updColAjourneraDNummer = "UPDATE MainActor SET HasDNumber = ISNULL(@HasDNumber, 0), HasTestNumber = ISNULL(@HasTestNumber, 0), HasTestNumber65 = ISNULL(@HasTestNumber65, 0) WHERE ActorId = @ActorID";

			// Inside the script, NULL dates default to getDate(). XACT_ABORT ON makes a runtime
			// error roll back the whole transaction, so no orphan MainActor row is left behind.
			// @@Identity is saved into @ActorID right after the MainActor insert, before any later
			// insert can change it. An Address row (priority 1, empty name) is written only when
			// at least one of Address1, Address2, PostalCode or City is non-null. The select runs
			// before COMMIT, so it sees the new rows.
			string tempCommandLine = @"
CREATE PROCEDURE dbo.InsertEmployee
(	
	@EmployeeLicenseID int,
	@EmployeeNo int,
	@OptionalEmployeeNo VarChar(20),
	@PrescriptionID VarChar(20),
	@EmployeeType tinyint,
	@RegQuitted smalldatetime,
	@BirthDate smalldatetime,
	@Active bit,
	@Notes varchar(2000),
	@FirstName varchar(50),
	@LastName varchar(50),
	@Title varchar(20),
	@Initials varchar(6),
	@RegDate smalldatetime = null,
	@RevDate smalldatetime = null,
	@ActiveLicense bit,
	@Colour int,
	@Pride1Emp_ID int,
	@Pride2Emp_ID int,
	@RecallMinutes int,
	@Home varchar(30), 
	@Work varchar(30), 
	@Fax varchar(30), 
	@Mobile varchar(30), 
	@Address1 varchar(50),
	@Address2 varchar(50),
	@PostalCode varchar(10),
	@City varchar(50),
	@MunicipalityCode varchar(4),
	@AddressDiffer bit,
	@AccountNumber VarChar(20),
	@AccountType smallint,
	@PersonalNo varchar(40),
	@Sex tinyint,
	@Profession varchar(50),
	@Email varchar(50),
	@CompanyName varchar(50),
	@OrgNo varchar(50),
	@ProviderID VarChar(20),
	@MaxRecEachDay tinyint,
	@AppDisplProvider bit,
	@AppDisplDuration bit,
	@Specialist int,
	@ServicePermission bit,
	@Country varchar(2),
	@EmailExtranet VarChar(300),
	@EPrescriptionUsername NVarChar(50),
	@EPrescriptionPassword NVarChar(50),
	@BudgetedHourlyRevenue Decimal(9,2),
	@IndependentPractitioner BIT,
	@WorkPeriodNoBusiness bit,
	@ConcurrentWebBookingsProvider INT =1,
	@ConcurrentWebBookingsResource INT = 1
" + hasDNumber + @"
)
AS SET NOCOUNT OFF;

if (@RegDate is null)  set @RegDate = getDate()
if (@RevDate is null)  set @RevDate = getDate()
if (@WorkPeriodNoBusiness is null)  set @WorkPeriodNoBusiness = 0


SET XACT_ABORT ON
BEGIN TRAN
	INSERT INTO MainActor (ActorType, RegDate, RevDate,Active,Notes,CreationType, FirstName, LastName, BirthDate, AccountNumber, AccountType, Title, Initials, PersonalNo, Sex, Profession, Email, CompanyName, OrgNo, Specialist, Country, Home, Work, Fax, Mobile,EmailExtranet)
	VALUES  (-10,@RegDate, @RevDate,@Active,@Notes,1, @FirstName, @LastName, @BirthDate, @AccountNumber, @AccountType, @Title, @Initials, @PersonalNo, @Sex, @Profession, @Email, @CompanyName, @OrgNo, @Specialist, @Country, @Home, @Work, @Fax, @Mobile,@EmailExtranet);
	DECLARE @ActorID int = @@Identity

    INSERT INTO EmployeeActor (ActorID,EmployeeLicenseID,EmployeeNo, OptionalEmployeeNo, EmployeeType, RegQuitted, ActiveLicense, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, MaxRecEachDay, AppDisplProvider, AppDisplDuration, PrescriptionID, ProviderID, ServicePermission, WorkPeriodNoBusiness, EPrescriptionUsername, EPrescriptionPassword, BudgetedHourlyRevenue, IndependentPractitioner, ConcurrentWebBookingsProvider, ConcurrentWebBookingsResource" + insColHasDNumber + @")
	VALUES (@ActorID, @EmployeeLicenseID,@EmployeeNo, @OptionalEmployeeNo,@EmployeeType,@RegQuitted,  @ActiveLicense, @Colour, @Pride1Emp_ID, @Pride2Emp_ID, @RecallMinutes, @MaxRecEachDay, @AppDisplProvider, @AppDisplDuration, @PrescriptionID, @ProviderID, @ServicePermission, @WorkPeriodNoBusiness, @EPrescriptionUsername, @EPrescriptionPassword, @BudgetedHourlyRevenue, @IndependentPractitioner, @ConcurrentWebBookingsProvider, @ConcurrentWebBookingsResource" + parColSfmAdmin + @")
	if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin
	    insert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)
	end

" + updColAjourneraDNummer + @"
	Exec SelectEmployeeByID @ActorID
COMMIT TRAN
";

			// This method stores its local string directly and leaves the shared _commandLine
			// field untouched.
			sp.CommandLine = tempCommandLine;
			return sp;
		}
		/// <summary>
		/// Adds a single employee-to-business link row. The script has no select, so the caller
		/// gets only the rows-affected count.
		/// </summary>
		[OpusDB("InsertEmployeeBusiness", 180, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
		public SP InsertEmployeeBusiness()
		{
			SP sp = new SP ("InsertEmployeeBusiness", OpusAppVer.Opus60, 0, "");
			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.InsertEmployeeBusiness\n";
			_commandLine += "(	@Employee_ID int,\n";
			_commandLine += "@Business_ID int)\n";
			_commandLine += "AS SET NOCOUNT OFF;\n";
			_commandLine += "INSERT INTO lnkEmployeeBusiness (Employee_ID, Business_ID)\n";
			_commandLine += "VALUES(@Employee_ID, @Business_ID)\n";

			sp.CommandLine = _commandLine;
			return sp;
		}
		/// <summary>
		/// Adds a single employee-to-team link row in lnkTeamEmployee, with no result set, just
		/// like InsertEmployeeBusiness.
		/// </summary>
		[OpusDB("InsertEmployeeTeam", 190, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
		public SP InsertEmployeeTeam()
		{
			SP sp = new SP ("InsertEmployeeTeam", OpusAppVer.Opus60, 0, "");
			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.InsertEmployeeTeam\n";
			_commandLine += "(	@Employee_ID int,\n";
			_commandLine += "@Team_ID int)\n";
			_commandLine += "AS SET NOCOUNT OFF;\n";
			_commandLine += "INSERT INTO lnkTeamEmployee	(Employee_ID, Team_ID)\n";
			_commandLine += "VALUES(@Employee_ID, @Team_ID)\n";

			sp.CommandLine = _commandLine;
			return sp;
		}
		[OpusDB("InsertHealth", 200, OpusAppVer.Opus71, 2426, OPUS.Main.OpusBuild.General)]
		public SP InsertHealth()
		{
			SP sp = new SP ("InsertHealth", OpusAppVer.Opus71, 2426, "");
			_commandLine = "";
			_commandLine += "CREATE PROCEDURE [dbo].[InsertHealth]\n";
			_commandLine += "(\n";
			_commandLine += "@Patient_ID int,\n";
			_commandLine += "@Employee_ID int,\n";
			_commandLine += "@User_ID int,\n";
			_commandLine += "@RegDate smalldatetime,\n";
			_commandLine += "@SignEmployee_ID int,\n";
			_commandLine += "@SignDate smalldatetime,\n";
			_commandLine += "@MedicalTreatment bit          = null,\n";
			_commandLine += "@MTNotes varchar(400)         = null,\n";
			_commandLine += "@StateOfHealth tinyint         = null,\n";
			_commandLine += "@Cave bit,\n";
			_commandLine += "@UseOfMedication varchar(500) = null,\n";
			_commandLine += "@Pregnant varchar(10)         = null,\n";
			_commandLine += "@LastTreatment varchar(15)    = null,\n";
			_commandLine += "@VisitCause varchar(200)      = null,\n";
			_commandLine += "@Notes varchar(2000)          = null,\n";
			_commandLine += "@GeneralPractitionerName varchar(25)   =null,\n";
			_commandLine += "@GeneralPractitionerHPR int   = null,\n";
			_commandLine += "@ExternalCaveDate DATETIME    = NULL,\n";
			_commandLine += "@Locked bit\n";
			_commandLine += ")\n";
			_commandLine += "AS\n";
			_commandLine += "SET NOCOUNT OFF;\n";
			// Only @RegDate gets the current date. The SignDate line below begins with "--", a
			// T-SQL comment, so @SignDate is stored exactly as it was passed, NULL included.
			_commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
			_commandLine += "--if (@SignDate is null)  set @SignDate = getDate()\n";
			_commandLine += "\n";
			_commandLine += "INSERT INTO Health\n";
			_commandLine += "                       (Patient_ID, Employee_ID, User_ID,  \n";
			_commandLine += "RegDate, SignEmployee_ID, SignDate, MedicalTreatment, MTNotes,  \n";
			_commandLine += "StateOfHealth, Cave,\n";
			_commandLine += "                       UseOfMedication, Pregnant, LastTreatment,  \n";
			_commandLine += "VisitCause, Notes, GeneralPractitionerName, GeneralPractitionerHPR, ExternalCaveDate, Locked)\n";
			_commandLine += "VALUES     (@Patient_ID, @Employee_ID, @User_ID, @RegDate,  \n";
			_commandLine += "@SignEmployee_ID, @SignDate, @MedicalTreatment, @MTNotes,\n";
			_commandLine += "                       @StateOfHealth, @Cave, @UseOfMedication, @Pregnant,  \n";
			_commandLine += "@LastTreatment, @VisitCause, @Notes, @GeneralPractitionerName, @GeneralPractitionerHPR, @ExternalCaveDate, @Locked)\n";
			_commandLine += "\n";
			// SelectHealth receives the identity of the new Health row and returns the record just
			// created.
			_commandLine += "EXEC SelectHealth @@Identity\n";

			sp.CommandLine = _commandLine;
			return sp;
		}
		[OpusDB("InsertHealthField", 210, OpusAppVer.Opus71, 2783, OPUS.Main.OpusBuild.General)]
		public SP InsertHealthField()
		{
			SP sp = new SP ("InsertHealthField", OpusAppVer.Opus71, 2783, "");
			_commandLine = "";
			_commandLine += "CREATE PROCEDURE [dbo].[InsertHealthField]\n";
			_commandLine += "(\n";
			_commandLine += "@Priority tinyint,\n";
			_commandLine += "@FieldName varchar(300),\n";
			_commandLine += "@FieldNameEnglish varchar(300),\n";
			_commandLine += "@GenCave bit,\n";
			_commandLine += "@Code int,\n";
			_commandLine += "@IsStandard bit,\n";
			_commandLine += "@HealthFieldType tinyint,\n";
			_commandLine += "@InUse bit,\n";
			_commandLine += "@CreationDate smalldatetime = null\n";
			_commandLine += ")\n";
			_commandLine += "AS\n";
			_commandLine += "SET NOCOUNT OFF;\n";
			_commandLine += "if (@CreationDate is null)  begin\n";
			_commandLine += "	set @CreationDate = getDate()\n";
			_commandLine += "end\n";
			_commandLine += "\n";
			// A generated code is the current maximum plus 10; for example, if MAX(Code) is 130
			// the new code is 140. On an empty HealthField table MAX returns NULL and NULL + 10
			// stays NULL, so @Code is inserted as NULL.
			_commandLine += "if(@Code is null) begin\n";
			_commandLine += "	declare @currentCode int\n";
			_commandLine += "	set @currentCode = (Select MAX(Code) from HealthField)\n";
			_commandLine += "	set @Code = @CurrentCode + 10\n";
			_commandLine += "\n";
			_commandLine += "end\n";
			_commandLine += "\n";
			_commandLine += "\n";
			_commandLine += "INSERT HealthField (Priority, FieldName, FieldNameEnglish, GenCave, Code, IsStandard, \n";
			_commandLine += "  HealthFieldType, InUse, CreationDate) \n";
			_commandLine += "VALUES (@Priority, @FieldName, @FieldNameEnglish, @GenCave, @Code, @IsStandard, \n";
			_commandLine += "  @HealthFieldType, @InUse, @CreationDate) \n";
			_commandLine += "\n";
			// The new row is read back by its identity, so the caller gets the row as stored, with
			// the defaulted CreationDate and the generated Code.
			_commandLine += "SELECT * FROM HealthField WHERE HealthFieldID = @@IDENTITY\n";

			sp.CommandLine = _commandLine;
			return sp;
		}
		/// <summary>
		/// Stores one property value for a Health record and a HealthField, then returns the
		/// inserted HealthProp row by its identity.
		/// </summary>
		[OpusDB("InsertHealthProp", 220, OpusAppVer.Opus71, 2664, OPUS.Main.OpusBuild.General)]
		public SP InsertHealthProp()
		{
			SP sp = new SP ("InsertHealthProp", OpusAppVer.Opus71, 2664, "");
			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.InsertHealthProp\n";
			_commandLine += "(\n";
			_commandLine += "@Health_ID int,\n";
			_commandLine += "@PropValue bit,\n";
			_commandLine += "@PropCode smallint, \n";
			_commandLine += "@PropNB varchar(max),\n";
			_commandLine += "@HealthField_ID int\n";
			_commandLine += " \n";
			_commandLine += "\n";
			_commandLine += ")\n";
			_commandLine += "AS\n";
			_commandLine += "SET NOCOUNT OFF;\n";
			_commandLine += "INSERT INTO HealthProp (Health_ID, PropValue, PropCode, PropNB, HealthField_ID )\n";
			_commandLine += "VALUES				   (@Health_ID, @PropValue, @PropCode, @PropNB, @HealthField_ID)\n";
			_commandLine += "\n";
			_commandLine += "Select * from HealthProp where HealthPropID = @@IDENTITY\n";

			sp.CommandLine = _commandLine;
			return sp;
		}
		[OpusDB("DeleteHealthProp", 971, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
		public SP DeleteHealthProp()
		{
			SP sp = new SP ("DeleteHealthProp", OpusAppVer.Opus60, 0, "");
			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.DeleteHealthProp \n";
			_commandLine += "@HealthPropID int,\n";
			_commandLine += "@TS_HealthProp timestamp\n";
			_commandLine += "\n";
			_commandLine += "AS SET NOCOUNT OFF;\n";
			_commandLine += "\n";
			_commandLine += "DELETE FROM HealthProp \n";
			_commandLine += "WHERE \n";
			_commandLine += "HealthPropID = @HealthPropID AND\n";
			_commandLine += "TS_HealthProp = @TS_HealthProp\n";

			sp.CommandLine = _commandLine;
			return sp;
		}
		/// <summary>
		/// Adds a Medicament with a name and an active flag and returns the new row through SELECT
		/// * by its identity.
		/// </summary>
		[OpusDB("InsertMedicament", 223, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
		public SP InsertMedicament()
		{
			SP sp = new SP ("InsertMedicament", OpusAppVer.Opus60, 0, "");
			_commandLine = "";
			_commandLine += "Create PROCEDURE dbo.InsertMedicament\n";
			_commandLine += "(\n";
			_commandLine += "	@MedicamentName varchar(50),\n";
			_commandLine += "	@Active bit\n";
			_commandLine += "	      \n";
			_commandLine += ")\n";
			_commandLine += "AS\n";
			_commandLine += "SET NOCOUNT OFF;\n";
			_commandLine += "INSERT INTO Medicament(MedicamentName, Active) VALUES(@MedicamentName, @Active)\n";
			_commandLine += "\n";
			_commandLine += "SELECT * FROM Medicament WHERE MedicamentID = @@IDENTITY\n";

			sp.CommandLine = _commandLine;
			return sp;
		}
		/// <summary>
		/// Records that a Health record uses a medicament, with a short note (20 characters at
		/// most), and returns the new link joined to its Medicament row.
		/// </summary>
		[OpusDB("InsertUseOfMedicament", 224, OpusAppVer.Opus60, 1239, OPUS.Main.OpusBuild.General)]
		public SP InsertUseOfMedicament()
		{
			SP sp = new SP ("InsertUseOfMedicament", OpusAppVer.Opus60, 1239, "");
			_commandLine = "";
			_commandLine += " CREATE PROCEDURE dbo.InsertUseOfMedicament \n";
			_commandLine += "(\n";
			_commandLine += "@Health_ID int,\n";
			_commandLine += "@Medicament_ID int,\n";
			_commandLine += "@Notes VarChar(20)\n";
			_commandLine += ")\n";
			_commandLine += "AS\n";
			_commandLine += "SET NOCOUNT OFF;\n";
			_commandLine += "\n";
			_commandLine += "INSERT INTO UseOfMedicament  (Health_ID,Medicament_ID, Notes) VALUES(@Health_ID,@Medicament_ID, @Notes)\n";
			_commandLine += "\n";
			// The join yields the Medicament columns together with the UseOfMedicament columns.
			// Filtering on both @Health_ID and the new identity narrows the result to the row just
			// inserted.
			_commandLine += "SELECT * FROM Medicament, UseOfMedicament \n";
			_commandLine += "WHERE UseOfMedicament.Medicament_ID = Medicament.MedicamentID \n";
			_commandLine += "AND UseOfMedicament.Health_ID = @Health_ID\n";
			_commandLine += "AND UseOfMedicament.UseOfMedicamentID = @@IDENTITY\n";

			sp.CommandLine = _commandLine;
			return sp;
		}
		/// <summary>
		/// The attribute and the constructor take two more values than the other methods here; they
		/// are repeated identically in both places.
		/// </summary>
		[OpusDB("InsertPhone", 230, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1500)]
		public SP InsertPhone()
		{
			SP sp = new SP ("InsertPhone", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus62, 1500);
			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.InsertPhone\n";
			_commandLine += "(	@MainActor_ID int,\n";
			_commandLine += "@Country_ID int,\n";
			_commandLine += "@PhoneType_ID int,\n";
			_commandLine += "@Priority tinyint,\n";
			_commandLine += "@DisplayedNumber varchar(30),\n";
			_commandLine += "@LocalNumber varchar(10),\n";
			// @Country_ID is declared before @PhoneType_ID while the column list has the reverse
			// order; the VALUES list maps each parameter by name, so the declared order does not
			// matter for the insert.
			_commandLine += "@AreaCode varchar(10))\n";
			_commandLine += "AS SET NOCOUNT OFF;\n";
			_commandLine += "INSERT INTO Phone\n";
			_commandLine += "(Actor_ID,PhoneType_ID, Country_ID, Priority, DisplayedNumber, LocalNumber, AreaCode)\n";
			_commandLine += "VALUES(@MainActor_ID,@PhoneType_ID,@Country_ID,@Priority, @DisplayedNumber,@LocalNumber, @AreaCode)\n";
			// The identity is passed as a named argument, @PhoneID, so the call does not depend on
			// the parameter position in SelectPhoneByID.
			_commandLine += "Exec SelectPhoneByID @PhoneID = @@IDENTITY\n";

			sp.CommandLine = _commandLine;
			return sp;
		}


    }
}
