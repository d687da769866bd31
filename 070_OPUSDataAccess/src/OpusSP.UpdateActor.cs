/*
 * Builds the T-SQL text of stored procedures that update or delete patient, dental, employee,
 * health-form, medication, phone and organisation rows. Each public method writes a CREATE
 * PROCEDURE script and wraps it in an SP. The SP carries a name, app version and number that match
 * the method's OpusDB attribute, and the method returns it. Most builders write the script into
 * the shared _commandLine field and then copy it into sp.CommandLine, so that field holds only the
 * script of the last builder that ran. UpdateEmployee builds into a local string instead. Most
 * procedures guard their writes with a timestamp column, and most update procedures end by
 * selecting the row back, so a caller with a stale timestamp gets the current row rather than an
 * error.
 */
using System;
using OPUS.Main;

namespace OPUS.DataAccess
{
	internal partial class OpusSP
	{

		[OpusDB("UpdatePatient", 670, OpusAppVer.Opus71, 3061, OpusBuild.General)]
		public SP UpdatePatient()
		{
			// Every write sits inside IF EXISTS on the MainActor row carrying @ts_Patient, so a
			// stale timestamp commits an empty transaction. XACT_ABORT ON rolls the whole
			// transaction back on a runtime error, so MainActor, CustomerActor, PatientActor and
			// Address change together. RevDate is always set to getdate(). An existing Address row
			// is overwritten. Otherwise a row with Priority 1 and an empty Name is inserted only
			// if Address1, Address2, PostalCode or City is non-null, so a MunicipalityCode alone
			// adds nothing. SelectPatientByID runs after the commit in every case.
			_commandLine = "CREATE PROCEDURE [dbo].[UpdatePatient]\r\n(\r\n    @PatientID int,\r\n    @ts_Patient timestamp,\r\n    @RespEmployee_ID int,\r\n    @RespBusiness_ID int,\r\n    @Country varchar(50) = null,\r\n    @CustomerNo int,\r\n    @CompanyName varchar(50) = null,\r\n    @OrgNo varchar(50),\r\n    @Title varchar(20),\r\n    @FirstName varchar(50),\r\n    @LastName varchar(50),\r\n    @Initials varchar(6),\r\n    @PersonalNo varchar(40),\r\n    @Sex tinyint,\r\n    @Active bit,\r\n    @Quitted smalldatetime,\r\n    @Moved smalldatetime,\r\n    @Deceased smalldatetime,\r\n    @Notes varchar(2000),\r\n    @CreationType tinyint,\r\n    @Profession varchar(50) = null,\r\n    @HaveNBActor bit,\r\n    @UpdateRegDate bit = 1,\r\n    @UpdateRevDate bit = 1 ,\r\n    @Protected bit,\r\n    @Email varchar(300),\r\n    @Anestesia bit,\r\n    @BirthDate datetime,\r\n    @SMS bit,\r\n    @Address1 varchar(50),\r\n    @Address2 varchar(50),\r\n    @PostalCode varchar(10),\r\n    @City varchar(50),\r\n    @MunicipalityCode varchar(4),\r\n    @AddressDiffer bit,\r\n    @Home varchar(30),\r\n    @Work varchar(30),\r\n    @Fax varchar(30),\r\n    @Mobile varchar(30),\r\n    @NBHealth bit,\r\n    @BoxNo varchar(10),\r\n    @OrthoRecord bit,\r\n    @OrthoRetention bit,\r\n    @OrthoRetDate smalldatetime,\r\n    @OrthoActive bit,\r\n    @OrthoActiveDate smalldatetime,\r\n    @EconomicResp_ID int,\r\n    @ShowPhone_ID int,\r\n    @AccountNumber VarChar(20),\r\n    @SocialSecurityOfficeNo VarChar(16),\r\n    @PassportNo VarChar(50),\r\n    @EUCertificateNo VarChar(50),\r\n    @InvoicingRefNo VarChar(50),\r\n    @User_ID int,\r\n    @Locked bit,\r\n    @County_ID int = null,\r\n    @Home_ID int = null,\r\n    @Section_ID int = null,\r\n    @ConsentToMarketing bit = 0,\r\n    @EHFReference VarChar(50) = NULL,\r\n    @Merged smalldatetime = NULL\r\n)\r\nAS\r\n    SET NOCOUNT OFF;\r\n    DECLARE @DisplayedPersonalNumber as varchar(40)\r\n    SET XACT_ABORT ON;\r\n    BEGIN TRAN\r\n    if EXISTS (Select  TS_MainActor from MainActor where ActorID =  @PatientID AND TS_MainActor = @ts_Patient)\r\n    begin\r\n\r\n        UPDATE MainActor\r\n        SET Active = @Active, Notes = @Notes,  CreationType = @CreationType,  Country = @Country, HaveNBActor = @HaveNBActor, Email = @Email, RevDate = getdate(),\r\n            Title = @Title, FirstName = @FirstName, LastName = @LastName, Initials = @Initials, PersonalNo = @PersonalNo,Sex = @Sex, CompanyName = @CompanyName,\r\n            OrgNo = @OrgNo, Profession = @Profession, BirthDate =  @BirthDate,   AccountNumber = @AccountNumber, Home = @Home, Work = @Work, Fax = @Fax, Mobile = @Mobile\r\n        WHERE ActorID = @PatientID;\r\n        SET @DisplayedPersonalNumber = (SELECT DisplayedPersonalNo FROM MainActor WHERE ActorID = @PatientID)\r\n\r\n/*ALTER TABLE CustomerActor NOCHECK CONSTRAINT\r\nCHK_CustomerActor_Protected;*/\r\n        UPDATE  CustomerActor\r\n            SET RespEmployee_ID = @RespEmployee_ID, RespBusiness_ID = @RespBusiness_ID, CustomerNo = @CustomerNo, Protected = @Protected, SocialSecurityOfficeNo = @SocialSecurityOfficeNo, InvoicingRefNo = @InvoicingRefNo, Locked = @Locked, EHFReference = @EHFReference\r\n        WHERE ActorID = @PatientID;\r\n/*ALTER TABLE CustomerActor CHECK CONSTRAINT CHK_CustomerActor_Protected*/\r\n\r\n        UPDATE  PatientActor\r\n            SET RegQuitted = @Quitted, RegMoved = @Moved, NBHealth = @NBHealth, RegDeceased = @Deceased, AnaesthesiaWanted = @Anestesia, SMS = @SMS, BoxNo = @BoxNo, OrthoRecord = @OrthoRecord,\r\n                OrthoRetention = @OrthoRetention, OrthoRetDate = @OrthoRetDate, OrthoActive = @OrthoActive, OrthoActiveDate = @OrthoActiveDate, EconomicResp_ID = @EconomicResp_ID,\r\n                ShowPhone_ID = @ShowPhone_ID, PassportNo = @PassportNo, EUCertificateNo = @EUCertificateNo, County_ID = @County_ID, Home_ID = @Home_ID, Section_ID = @Section_ID,\r\n                ConsentToMarketing = @ConsentToMarketing, RegMerged = @Merged\r\n        WHERE ActorID = @PatientID;\r\n\r\n        if exists (select Actor_ID from Address where Actor_ID =  @PatientID) begin\r\n            UPDATE Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City,  MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @PatientID\r\n        end\r\n        else if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\r\n            INSERT INTO Address(Priority, Name, Address1, Address2, PostalCode, City ,MunicipalityCode, AddressDiffer, Actor_ID) values (1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @PatientID)\r\n        end\r\n    end\r\n\r\n    Commit tran\r\n\r\n    Exec SelectPatientByID @PatientID\r\n";			
			// The name, app version and number here match the OpusDB attribute above; CommandLine
			// then receives the script just built in the shared field.
			SP sp = new SP("UpdatePatient", OpusAppVer.Opus71, 3061, "");
			sp.CommandLine = _commandLine;
			return sp;
		}

		[OpusDB("UpdateDentalPatient", 680, OpusAppVer.Opus60, 0, OpusBuild.General)]
		public SP UpdateDentalPatient()
		{
			// Starts from an empty string because _commandLine is shared and still holds the
			// script of whichever builder ran before.
			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.UpdateDentalPatient \n";
			_commandLine += "( \n";
			_commandLine += "	@DentalActorID int, \n";
			_commandLine += "	@TS_DentalPatient timestamp, \n";
			_commandLine += "	@PatientID int,  \n";
			_commandLine += "	@RegQuitted smalldatetime,  \n";
			_commandLine += "	@RegMoved smalldatetime,  \n";
			_commandLine += "	@RegDeceased smalldatetime,  \n";
			_commandLine += "	@Protected bit = 0,  \n";
			_commandLine += "	@NBHealth bit = 0,  \n";
			_commandLine += "	@ExaminationDate smalldatetime,  \n";
			_commandLine += "	@OPGDate smalldatetime,  \n";
			_commandLine += "	@BWDate smalldatetime,  \n";
			_commandLine += "	@NORRADORDate smalldatetime	 \n";
			_commandLine += ") \n";
			_commandLine += "AS \n";
			_commandLine += "SET NOCOUNT OFF; \n";
			_commandLine += "UPDATE    DentalPatient \n";
			// Actor_ID is rewritten from @PatientID, so the same call can also point the dental
			// record at another actor.
			_commandLine += "SET              Actor_ID = @PatientID, RegQuitted = @RegQuitted, RegMoved = @RegMoved, RegDeceased = @RegDeceased, Protected = @Protected,  \n";
			_commandLine += "                      NBHealth = @NBHealth, ExaminationDate = @ExaminationDate, OPGDate = @OPGDate, BWDate = @BWDate, NORRADORDate = @NORRADORDate \n";
			// Both the key and TS_DentalPatient must match; with a stale timestamp no row changes
			// and no error is raised, and these statements run without an explicit transaction.
			_commandLine += "WHERE     (DentalActorID = @DentalActorID) AND (TS_DentalPatient = @TS_DentalPatient) \n";
			// Runs whether or not the UPDATE hit a row, so the caller receives the values now
			// stored and can compare them with what it sent.
			_commandLine += "Exec SelectDentalPatientByID @DentalActorID  \n";

			SP sp = new SP("UpdateDentalPatient", OpusAppVer.Opus60, 0, "");
			sp.CommandLine = _commandLine;
			return sp;
		}

		[OpusDB("UpdateDentalPatientSwe", 690, OpusAppVer.Opus60, 0, OpusBuild.None)]
		public SP UpdateDentalPatientSwe()
		{
			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.UpdateDentalPatientSwe \n";
			_commandLine += "( \n";
			_commandLine += "	@DentalPatientSweID int, \n";
			_commandLine += "	@TS_DentalPatientSwe timestamp, \n";
			_commandLine += "	@PatientID int,  \n";
			_commandLine += "	@InsurenceNumber nchar(10),  \n";
			_commandLine += "	@FreePassNumber nchar(10),  \n";
			_commandLine += "	@InsurenceType tinyint,  \n";
			_commandLine += "	@InsurenceType2 tinyint \n";
			_commandLine += ") \n";
			_commandLine += "AS \n";
			_commandLine += "SET NOCOUNT OFF; \n";
			_commandLine += "UPDATE    DentalPatientSwe \n";
			// As in UpdateDentalPatient, Actor_ID is reassigned from @PatientID and the row is
			// found by its ID plus TS_DentalPatientSwe.
			_commandLine += "SET              Actor_ID = @PatientID, InsurenceNumber = @InsurenceNumber, FreePassNumber = @FreePassNumber, InsurenceType = @InsurenceType,  \n";
			_commandLine += "                      InsurenceType2 = @InsurenceType2 \n";
			_commandLine += "WHERE     (DentalPatientSweID = @DentalPatientSweID) AND (TS_DentalPatientSwe = @TS_DentalPatientSwe) \n";
			// Selects by @DentalPatientSweID after the update, whatever its outcome.
			_commandLine += "Exec SelectDentalPatientSweByID @DentalPatientSweID  \n";

			SP sp = new SP("UpdateDentalPatientSwe", OpusAppVer.Opus60, 0, "");
			sp.CommandLine = _commandLine;
			return sp;
		}

		[OpusDB("UpdateEmployee", 700, OpusAppVer.Opus71, 3085, OpusBuild.General)]
		public SP UpdateEmployee()
		{
			// These fragments are spliced into the script below; each non-empty one starts with a
			// comma so that it continues the list it is inserted into.
			string strHasDNbr = "";
			string strParams = "";
			string strStatement = "";
			string strStatementSfmAdmin = "";

			// Continues the parameter list after @ConcurrentWebBookingsResource, which is written
			// without a trailing comma. @SfmAdmin has no default, so every caller must pass it,
			// while the two test-number flags default to 0.
			strHasDNbr = "    , @HasDNumber bit,\r\n    @HasTestNumber bit = 0,\r\n    @HasTestNumber65 bit = 0,\r\n    @SfmAdmin bit\r\n";
			// Appended to the MainActor SET list after EmailExtranet, ahead of that statement's
			// WHERE clause.
			strStatement = "       , HasDNumber = @HasDNumber, HasTestNumber = @HasTestNumber, HasTestNumber65 = @HasTestNumber65 ";
			// Appended to the EmployeeActor SET list after ConcurrentWebBookingsResource.
			strStatementSfmAdmin = "       , SfmAdmin = @SfmAdmin ";

			string strCreate = "";

			// @RevDate defaults to null and is then replaced by getDate(). A caller that omits it
			// stamps the row with the server's current time, while a caller that passes a value
			// keeps that value. strParams is empty, so nothing is inserted after BEGIN TRAN.
			strCreate = "\r\nCREATE PROCEDURE dbo.UpdateEmployee \r\n( \r\n" +
				"	@EmployeeID int,\r\n" +
				"	@EmployeeLicenseID int,\r\n" +
				"	@TS_Employee timestamp, \r\n" +
				"	@EmployeeNo int, \r\n" +
				"	@OptionalEmployeeNo VarChar(20), \r\n" +
				"	@PrescriptionID VarChar(20),\r\n" +
				"	@EmployeeType tinyint,\r\n" +
				"	@RegQuitted smalldatetime,\r\n" +
				"	@BirthDate smalldatetime, \r\n" +
				"	@Active bit, \r\n" +
				"	@Notes varchar(2000), \r\n" +
				"	@FirstName varchar(50), \r\n" +
				"	@LastName varchar(50), \r\n" +
				"	@Title varchar(20), \r\n" +
				"	@Initials varchar(6), \r\n" +
				"	@ActiveLicense bit,\r\n" +
				"	@RevDate smalldatetime = null,\r\n" +
				"	@Colour int,\r\n" +
				"	@Pride1Emp_ID int,\r\n" +
				"	@Pride2Emp_ID int,\r\n" +
				"	@RecallMinutes int,\r\n" +
				"	@Home varchar(30), \r\n" +
				"	@Work varchar(30), \r\n" +
				"	@Fax varchar(30), \r\n" +
				"	@Mobile varchar(30), \r\n" +
				"	@Address1 varchar(50),\r\n" +
				"	@Address2 varchar(50),\r\n" +
				"	@PostalCode varchar(10),\r\n" +
				"	@City varchar(50),\r\n" +
				"	@MunicipalityCode varchar(4),\r\n" +
				"	@AddressDiffer bit,\r\n" +
				"	@AccountNumber VarChar(20),\r\n" +
				"	@AccountType smallint,\r\n" +
				"	@PersonalNo varchar(40),\r\n" +
				"	@Sex tinyint,\r\n" +
				"	@Profession varchar(50),\r\n" +
				"	@Email varchar(50),\r\n" +
				"	@CompanyName varchar(50),\r\n" +
				"	@OrgNo varchar(50),\r\n" +
				"	@ProviderID VarChar(20),\r\n" +
				"	@MaxRecEachDay tinyint,\r\n" +
				"	@AppDisplProvider bit,\r\n" +
				"	@AppDisplDuration bit,\r\n" +
				"	@Specialist int,\r\n" +
				"	@ServicePermission bit,\r\n" +
				"	@Country VarChar(2),\r\n" +
				"	@EmailExtranet VarChar(300),\r\n" +
				"	@EPrescriptionUsername NVarChar(50),\r\n" +
				"	@EPrescriptionPassword NVarChar(50),\r\n" +
				"	@BudgetedHourlyRevenue Decimal(9,2),\r\n" +
				"	@IndependentPractitioner BIT,\r\n" +
				"	@WorkPeriodNoBusiness bit,\r\n" +
				"	@NationalRegistryId varchar(31) = null, \r\n" +
				"	@ConcurrentWebBookingsProvider INT = 1,\r\n" +
				"	@ConcurrentWebBookingsResource INT = 1\r\n" +
				strHasDNbr +
				"\r\n)\r\n" +
				"AS \r\n" +
				"	SET NOCOUNT OFF; \r\n" +
				"	if (@RevDate is null)  set @RevDate = getDate()\r\n" +
				"\r\n	BEGIN TRAN\r\n" + strParams;
			// All writes sit under this timestamp check on MainActor; a stale @TS_Employee skips
			// them all and the transaction commits with no change.
			strCreate +=
				"\r\n    if EXISTS (Select  TS_MainActor from MainActor where ActorID = @EmployeeID AND TS_MainActor = @TS_Employee)\r\n    begin\r\n";
			// MainActor is updated, then EmployeeActor, then Address. Address is updated when a
			// row exists, or inserted with Priority 1 and an empty Name only when one of Address1,
			// Address2, PostalCode or City is non-null. SelectEmployeeByID runs after the commit,
			// changed or not.
			strCreate +=
				"		UPDATE    MainActor \r\n" +
				"		SET  Notes = @Notes,Active = @Active,RevDate = @RevDate, FirstName = @FirstName, LastName = @LastName " +
				",BirthDate = @BirthDate, AccountNumber = @AccountNumber, AccountType = @AccountType, Title = @Title, Initials = @Initials, " +
				"PersonalNo = @PersonalNo, Sex = @Sex, Profession = @Profession, Email = @Email, CompanyName = @CompanyName, OrgNo = @OrgNo, " +
				"Specialist = @Specialist, Country = @Country, Home = @Home, Work = @Work, Fax = @Fax, Mobile = @Mobile, EmailExtranet=@EmailExtranet \r\n" +
				strStatement +
				"		WHERE     ActorID = @EmployeeID\r\n" +
				"\r\n" +
				"		UPDATE    EmployeeActor\r\n" +
				"		SET   EmployeeLicenseID = @EmployeeLicenseID, EmployeeNo = @EmployeeNo, OptionalEmployeeNo= @OptionalEmployeeNo, EmployeeType = @EmployeeType, RegQuitted = @RegQuitted, ActiveLicense = @ActiveLicense, Colour = @Colour, " +
				"Pride1Emp_ID = @Pride1Emp_ID, Pride2Emp_ID = @Pride2Emp_ID, RecallMinutes = @RecallMinutes, MaxRecEachDay = @MaxRecEachDay, AppDisplProvider = @AppDisplProvider, " +
				"AppDisplDuration = @AppDisplDuration, PrescriptionID = @PrescriptionID, ProviderID = @ProviderID, \r\n" +
				"		      ServicePermission = @ServicePermission, WorkPeriodNoBusiness = @WorkPeriodNoBusiness, " +
				"EPrescriptionUsername = @EPrescriptionUsername, EPrescriptionPassword = @EPrescriptionPassword, " +
				"BudgetedHourlyRevenue = @BudgetedHourlyRevenue, IndependentPractitioner = @IndependentPractitioner, NationalRegistryId = @NationalRegistryId, " +
				"ConcurrentWebBookingsProvider = @ConcurrentWebBookingsProvider, ConcurrentWebBookingsResource = @ConcurrentWebBookingsResource \r\n" +
				strStatementSfmAdmin +
				"		WHERE   ActorID = @EmployeeID\r\n" +
				"\r\n" +
				"if exists (select Actor_ID from Address where Actor_ID =  @EmployeeID) begin\r\n" +
				"		update Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, " +
				"MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @EmployeeID\r\n" +
				"		end\r\n" +
				"	else if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\r\n" +
				"	insert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @EmployeeID)\r\n" +
				"	end\r\n" +
				"	end\r\n" +
				"\r\n	Commit tran\r\n	Exec SelectEmployeeByID @EmployeeID\r\n";

			// strCreate goes straight into CommandLine, so this builder leaves the shared
			// _commandLine field as it was.
			SP sp = new SP("UpdateEmployee", OpusAppVer.Opus71, 3085, "");
			sp.CommandLine = strCreate;
			return sp;
		}

		[OpusDB("UpdateHealth", 710, OpusAppVer.Opus71, 2426, OpusBuild.General)]
		public SP UpdateHealth()
		{
			_commandLine = "";
			_commandLine += "    CREATE PROCEDURE [dbo].[UpdateHealth]\n";
			_commandLine += "(\n";
			_commandLine += "@HealthID int,\n";
			_commandLine += "@TS_Health timestamp,\n";
			_commandLine += "@Patient_ID int,\n";
			_commandLine += "@Employee_ID int,\n";
			_commandLine += "@User_ID int,\n";
			_commandLine += "@RegDate smalldatetime,\n";
			_commandLine += "@SignEmployee_ID int,\n";
			_commandLine += "@SignDate smalldatetime = null,\n";
			_commandLine += "@MedicalTreatment bit,\n";
			_commandLine += "@MTNotes varchar(400),\n";
			_commandLine += "@StateOfHealth tinyint,\n";
			_commandLine += "@Cave bit,\n";
			_commandLine += "@UseOfMedication varchar(500),\n";
			_commandLine += "@Pregnant varchar(10),\n";
			_commandLine += "@LastTreatment varchar(15),\n";
			_commandLine += "@VisitCause varchar(200),\n";
			_commandLine += "@Notes varchar(2000),\n";
			_commandLine += "@GeneralPractitionerName varchar(25),\n";
			_commandLine += "@GeneralPractitionerHPR int,\n";
			_commandLine += "@ExternalCaveDate DATETIME,\n";
			_commandLine += "@Invalid bit,\n";
			_commandLine += "@InvalidationReason varchar(200),\n";
			_commandLine += "@Locked bit\n";
			_commandLine += ")\n";
			_commandLine += "AS\n";
			_commandLine += "SET NOCOUNT OFF;\n";
			_commandLine += "--if (@SignDate is null)  set @SignDate = getDate()\n";
			// A null @RegDate becomes the server's current time before the update is written.
			_commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
			_commandLine += "UPDATE    Health\n";
			_commandLine += "SET              Patient_ID = @Patient_ID, Employee_ID = @Employee_ID,  \n";
			_commandLine += "[User_ID] = @User_ID, RegDate = @RegDate,  \n";
			_commandLine += "SignEmployee_ID = @SignEmployee_ID, SignDate = @SignDate,\n";
			_commandLine += "MedicalTreatment = @MedicalTreatment, MTNotes = @MTNotes, \n";
			_commandLine += "StateOfHealth = @StateOfHealth, Cave = @Cave, UseOfMedication = @UseOfMedication, \n";
			_commandLine += "Pregnant = @Pregnant, LastTreatment = @LastTreatment,  \n";
			_commandLine += "VisitCause = @VisitCause, Notes = @Notes, GeneralPractitionerName = @GeneralPractitionerName, GeneralPractitionerHPR = @GeneralPractitionerHPR, Invalid = @Invalid, \n";
			_commandLine += "ExternalCaveDate = @ExternalCaveDate, InvalidationReason = @InvalidationReason, Locked = @Locked\n";
			// Only unsigned forms, those with a null SignDate, can change. SignDate is also in the
			// SET list, so a call that passes a date signs the form and every later call matches
			// no row. For example, the first call with a SignDate updates one row and a second
			// call updates zero.
			_commandLine += "Where HealthID = @HealthID AND SignDate is null\n";
			_commandLine += "\n";
			// Returns the form through SelectHealth whether or not it changed, so a signed form
			// comes back with its stored values.
			_commandLine += "EXEC SelectHealth @HealthID\n";


			SP sp = new SP("UpdateHealth", OpusAppVer.Opus71, 2426, "");
			sp.CommandLine = _commandLine;
			return sp;
		}

		[OpusDB("UpdateHealthField", 720, OpusAppVer.Opus71, 2783, OpusBuild.General)]
		public SP UpdateHealthField()
		{
			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.UpdateHealthField\n";
			_commandLine += "(\n";
			_commandLine += "@HealthFieldID int,\n";
			_commandLine += "@TS_HealthField timestamp,\n";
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
			_commandLine += "\n";
			// @CreationDate defaults to null and null is replaced here, so omitting it overwrites
			// the stored CreationDate with the current time rather than keeping it.
			_commandLine += "if (@CreationDate is null)  set @CreationDate = getDate()\n";
			_commandLine += "UPDATE HealthField\n";
			_commandLine += "SET Priority = @Priority, FieldName = @FieldName, FieldNameEnglish = @FieldNameEnglish, GenCave = @GenCave, \n";
			_commandLine += "  Code = @Code, IsStandard = @IsStandard, HealthFieldType =  \n";
			_commandLine += "  @HealthFieldType, InUse = @InUse, CreationDate = @CreationDate\n";
			// A stale TS_HealthField matches no row and raises no error.
			_commandLine += "WHERE HealthFieldID = @HealthFieldID AND TS_HealthField =@TS_HealthField\n";
			_commandLine += "\n";
			// Selects the row by ID alone, so the caller sees the stored values whether or not the
			// update applied.
			_commandLine += "SELECT * FROM HealthField WHERE HealthFieldID = @HealthFieldID\n";


			SP sp = new SP("UpdateHealthField", OpusAppVer.Opus71, 2783, "");
			sp.CommandLine = _commandLine;
			return sp;
		}

		[OpusDB("UpdateHealthProp", 730, OpusAppVer.Opus71, 2664, OpusBuild.General)]
		public SP UpdateHealthProp()
		{
			_commandLine = "";
			_commandLine += "  CREATE PROCEDURE dbo.UpdateHealthProp\n";
			_commandLine += "(\n";
			_commandLine += "@HealthPropID int,\n";
			_commandLine += "@TS_HealthProp timestamp,\n";
			_commandLine += "@Health_ID int, \n";
			_commandLine += "@PropValue bit,\n";
			_commandLine += "@PropCode smallint,\n";
			_commandLine += "@PropNB varchar(max),\n";
			_commandLine += "@HealthField_ID int \n";
			_commandLine += "\n";
			_commandLine += "\n";
			_commandLine += ")\n";
			_commandLine += "AS\n";
			_commandLine += "SET NOCOUNT OFF;\n";
			_commandLine += "\n";
			// The join goes through the property's current Health_ID. A property can change only
			// while the form it belongs to before the update is unsigned and its own timestamp
			// matches.
			_commandLine += "Update HealthProp Set  HealthProp.Health_ID =  @Health_ID, HealthProp.HealthField_ID = @HealthField_ID, HealthProp.PropValue =  @PropValue, HealthProp.PropNB = @PropNB, HealthProp.PropCode = @PropCode\n";
			_commandLine += "FROM HealthProp, Health\n";
			_commandLine += "WHERE Health.HealthID = HealthProp.Health_ID AND Health.SignDate is null AND HealthPropID = @HealthPropID AND TS_HealthProp = @TS_HealthProp\n";
			_commandLine += " \n";
			// Selects the property back in every case, updated or not.
			_commandLine += "Select * from HealthProp where HealthPropID = @HealthPropID\n";


			SP sp = new SP("UpdateHealthProp", OpusAppVer.Opus71, 2664, "");
			sp.CommandLine = _commandLine;
			return sp;
		}

		[OpusDB("UpdateMedicament", 733, OpusAppVer.Opus60, 0, OpusBuild.General)]
		public SP UpdateMedicament()
		{
			_commandLine = "";
			_commandLine += "Create PROCEDURE dbo.UpdateMedicament\n";
			_commandLine += "(\n";
			_commandLine += "@MedicamentID int,\n";
			_commandLine += "@MedicamentName varchar(50),\n";
			_commandLine += "@Active bit \n";
			_commandLine += ")\n";
			_commandLine += "AS\n";
			_commandLine += "SET NOCOUNT OFF;\n";
			_commandLine += "\n";
			// Updates by MedicamentID alone, with no timestamp check, and returns no result set.
			_commandLine += "UPDATE\tMedicament\n";
			_commandLine += "SET     MedicamentName = @MedicamentName, Active = @Active \n";
			_commandLine += "WHERE \tMedicamentID = @MedicamentID   \n";

			SP sp = new SP("UpdateMedicament", OpusAppVer.Opus60, 0, "");
			sp.CommandLine = _commandLine;
			return sp;

		}

		[OpusDB("UpdateUseOfMedicament", 734, OpusAppVer.Opus60, 1239, OpusBuild.General)]
		public SP UpdateUseOfMedicament()
		{
			_commandLine = "";
			_commandLine += " CREATE PROCEDURE dbo.UpdateUseOfMedicament\n";
			_commandLine += "(\n";
			_commandLine += "@UseOfMedicamentID int,\n";
			// Notes is the only column this procedure changes; the row is found by
			// UseOfMedicamentID alone, with no timestamp check.
			_commandLine += "@Notes VarChar(20)\n";
			_commandLine += "\n";
			_commandLine += "  \n";
			_commandLine += ")\n";
			_commandLine += "AS\n";
			_commandLine += "SET NOCOUNT OFF;\n";
			_commandLine += "\n";
			_commandLine += "UPDATE\tUseOfMedicament\n";
			_commandLine += "SET     Notes = @Notes\n";
			_commandLine += "WHERE  UseOfMedicamentID = @UseOfMedicamentID              \n";
			_commandLine += "\n";
			// Returns the row after the update.
			_commandLine += "SELECT * FROM UseOfMedicament WHERE UseOfMedicamentID = @UseOfMedicamentID\n";

			SP sp = new SP("UpdateUseOfMedicament", OpusAppVer.Opus60, 1239, "");
			sp.CommandLine = _commandLine;
			return sp;

		}

		[OpusDB("UpdatePhone", 740, OpusAppVer.Opus60, 0, OpusBuild.None, OpusAppVer.Opus62, 1500)]
		public SP UpdatePhone()
		{
			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.UpdatePhone \n";
			_commandLine += "( \n";
			_commandLine += "	@PhoneID int, \n";
			_commandLine += "	@TS_Phone timestamp, \n";
			_commandLine += "	@MainActor_ID int, \n";
			_commandLine += "	@Country_ID int, \n";
			_commandLine += "	@PhoneType_ID int, \n";
			_commandLine += "	@Priority tinyint, \n";
			_commandLine += "	@DisplayedNumber varchar(30), \n";
			_commandLine += "	@LocalNumber varchar(10), \n";
			_commandLine += "	@AreaCode varchar(10) \n";
			_commandLine += ") \n";
			_commandLine += "AS \n";
			_commandLine += "SET NOCOUNT OFF; \n";
			// An empty @DisplayedNumber deletes the phone instead of updating it. SQL Server
			// ignores trailing spaces in this comparison, so a value of only spaces deletes too. A
			// null compares as unknown and falls through to the UPDATE, which stores the null.
			_commandLine += "IF (@DisplayedNumber = '') \n";
			_commandLine += "	Delete Phone where PhoneID = @PhoneID AND (TS_Phone = @TS_Phone); \n";
			_commandLine += "ELSE \n";
			_commandLine += "BEGIN \n";
			_commandLine += "	UPDATE Phone \n";
			_commandLine += "	SET  [Actor_ID]=@MainActor_ID, [PhoneType_ID]=@PhoneType_ID, [Country_ID]=@Country_ID, [Priority]=@Priority, [DisplayedNumber]=@DisplayedNumber, [LocalNumber]=@LocalNumber, [AreaCode]=@AreaCode \n";
			// Both branches require the caller's TS_Phone to match, so a stale timestamp neither
			// deletes nor updates.
			_commandLine += "	WHERE     (PhoneID = @PhoneID) AND (TS_Phone = @TS_Phone); \n";
			_commandLine += "END  \n";
			// Runs after either branch; after a delete it looks up a PhoneID that is no longer in
			// the table.
			_commandLine += "Exec SelectPhoneByID @PhoneID = @PhoneID \n";

			// Passes the same two trailing arguments as the OpusDB attribute on this method.
			SP sp = new SP("UpdatePhone", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus62, 1500);
			sp.CommandLine = _commandLine;
			return sp;
		}

		[OpusDB("DeleteComputer", 750, OpusAppVer.Opus60, 0, OpusBuild.General)]
		public SP DeleteComputer()
		{
			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.DeleteComputer \n";
			_commandLine += "( \n";
			_commandLine += "@ComputerID int, \n";
			_commandLine += "@TS_Computer timestamp \n";
			_commandLine += ") \n";
			_commandLine += "AS \n";
			_commandLine += "SET NOCOUNT OFF; \n";
			// Removes the row only when the key and TS_Computer both match. A stale timestamp
			// deletes nothing and raises no error, and no row is selected back, so the caller gets
			// only the row count that NOCOUNT OFF reports.
			_commandLine += "DELETE FROM Computer WHERE (ComputerID = @ComputerID)  AND (TS_Computer = @TS_Computer) \n";

			SP sp = new SP("DeleteComputer", OpusAppVer.Opus60, 0, "");
			sp.CommandLine = _commandLine;

			return sp;
		}

		[OpusDB("DeleteOffice", 760, OpusAppVer.Opus60, 0, OpusBuild.General)]
		public SP DeleteOffice()
		{
			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.DeleteOffice \n";
			_commandLine += "( \n";
			_commandLine += "@OfficeID int, \n";
			_commandLine += "@TS_Office timestamp \n";
			_commandLine += ") \n";
			_commandLine += "AS \n";
			_commandLine += "SET NOCOUNT OFF; \n";
			// Same pattern as DeleteComputer, keyed on OfficeID and TS_Office.
			_commandLine += "DELETE FROM Office WHERE (OfficeID = @OfficeID)  AND (TS_Office = @TS_Office) \n";

			SP sp = new SP("DeleteOffice", OpusAppVer.Opus60, 0, "");
			sp.CommandLine = _commandLine;

			return sp;
		}

		[OpusDB("DeleteBusiness", 770, OpusAppVer.Opus60, 0, OpusBuild.General)]
		public SP DeleteBusiness()
		{
			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.DeleteBusiness \n";
			_commandLine += "( \n";
			_commandLine += "@BusinessID int, \n";
			_commandLine += "@TS_Business timestamp \n";
			_commandLine += ") \n";
			_commandLine += "AS \n";
			_commandLine += "SET NOCOUNT OFF; \n";
			// The Business row is keyed by ActorID and its timestamp column is TS_MainActor, so
			// @BusinessID must be an actor ID and @TS_Business must hold that TS_MainActor value.
			// Only the Business row is deleted here.
			_commandLine += "DELETE FROM Business WHERE (ActorID = @BusinessID)  AND (TS_MainActor = @TS_Business) \n";

			SP sp = new SP("DeleteBusiness", OpusAppVer.Opus60, 0, "");
			sp.CommandLine = _commandLine;
			return sp;

		}

		[OpusDB("DeleteEnterprise", 1550, OpusAppVer.Opus62, 1500, OpusBuild.General)]
		public SP DeleteEnterprise()
		{
			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.DeleteEnterprise\n";
			_commandLine += "( \n";
			_commandLine += "@EnterpriseID int, \n";
			_commandLine += "@TS_Enterprise timestamp \n";
			_commandLine += ") \n";
			_commandLine += "AS \n";
			_commandLine += "SET NOCOUNT OFF; \n";
			_commandLine += "\n";
			// The address and EnterpriseActor rows are removed before the MainActor row, in that
			// order. All three deletes run only when the MainActor row still carries @TS_Enterprise.
			_commandLine += "IF EXISTS (SELECT ActorID FROM MainActor WHERE ActorID = @EnterpriseID AND TS_MainActor = @TS_Enterprise)\n";
			_commandLine += "BEGIN\n";
			_commandLine += "DELETE FROM Address WHERE Actor_ID = @EnterpriseID\n";
			_commandLine += "	\n";
			_commandLine += "DELETE FROM EnterpriseActor WHERE ActorID = @EnterpriseID\n";
			_commandLine += "\n";
			// A stale @TS_Enterprise leaves the MainActor row and the rows above in place.
			_commandLine += "DELETE FROM MainActor WHERE ActorID = @EnterpriseID  AND TS_MainActor = @TS_Enterprise\n";
			_commandLine += "END\n";

			// The app version and number match this method's OpusDB attribute.
			SP sp = new SP("DeleteEnterprise", OpusAppVer.Opus62, 1500, "");
			sp.CommandLine = _commandLine;
			return sp;
		}
	}
}
