/*
 * Builds the CREATE PROCEDURE text for stored procedures that insert or update a patient's
 * Norwegian, Swedish or Finnish data and one that records a previous last name. Each public method
 * is tagged with an OpusDB attribute and builds an SP with the same name, version and number. It
 * writes the SQL into CommandLine and returns the SP without running anything. The Norwegian and
 * Swedish procedures write their country table, then set flags on MainActor, then run
 * SelectPatientByID so the caller gets the patient back. UpdatePatientSe calls InsertPatientSe, so
 * that procedure must exist in the database when the update runs.
 */
using OPUS.Main;
namespace OPUS.DataAccess
{
	internal partial class OpusSP
	{
		#region Definitions for stored procedure InsertPatientNo 486
		/// <summary>
		/// The attribute repeats the procedure name, version and 3082 value given to the SP on the
		/// next lines. The name also appears inside the CREATE PROCEDURE text, so a rename touches
		/// all three places.
		/// </summary>
		[OpusDB("InsertPatientNo", 486, OpusAppVer.Opus71, 3082, OpusBuild.Norway)]
		public SP InsertPatientNo()
		{
			// Only InsertPatientNo gives the SP a description; every other constructor in this
			// class passes an empty string.
			SP sp = new SP( "InsertPatientNo", OpusAppVer.Opus71, 3082, "Stored procedure to insert Norwegian patient data");
			// The verbatim string keeps its line breaks, so the SQL is stored with this layout.
			// Parameters with "= NULL" or "= 0" may be omitted by the caller; the others, such as
			// @HasDNumber or @FHNumber, must be passed. @SpecialDecease is written into the
			// SpecialDisease column. @ReservedFromDataExport becomes 0 when passed as NULL. The
			// seven MainActor values go to a separate UPDATE keyed by the same @PatientID after
			// the NoPatientActor insert; that UPDATE changes zero rows without error if MainActor
			// has no such actor.
			string commandLine = @"
CREATE PROCEDURE dbo.InsertPatientNo(
    @PatientID int,
    @NSBStatus tinyint,
    @NSBRullenr varchar(6),
    @MarriedTo varchar(30),
    @MarriedDate DateTime,
    @NTH bit,
    @SpecialDecease bit,
    @FreePrescriptionCardDate DateTime,
    @FreeCardCheckDate DateTime = NULL,
    @HandleInsurance bit,
    @MunicipalityName varchar(50),
    @HealthGroup varchar(2),
    @NoThanksToTreatment bit,
    @Fylke varchar(50),
    @OrthoRefund tinyint,
    @CountryCode varchar(3) = NULL,
    @School_ID int,
    @Class varchar(3),
    @ClassDate DateTime,
    @AcceptsSMSSalesOffers bit = NULL,
    @HasDNumber bit,
    @HasHNumber bit,
    @HasFHNumber bit,
    @FHNumber varchar(11),
    @PRIVILIXImport bit = 0,
    @ImportedFromPRIVILIX bit = 0,
    @SchoolDistrictArea varchar(20) = NULL,
    @SchoolDistrictDescription varchar(50) = NULL,
    @HasTestNumber bit = 0,
    @HasTestNumber65 bit = 0,
    @AddressProtection tinyint = NULL,
    @HasCitizenship bit = 0,
    @CitizenshipFrom DateTime = NULL,
    @CitizenshipTo DateTime = NULL,
    @HasResidencePermit bit = 0,
    @ResidencePermitType int = 0,
    @ResidencePermitFrom DateTime = NULL,
    @ResidencePermitTo DateTime = NULL,
    @ParentalResponsibilityType int = 0,
    @ReservedFromDataExport bit = 0
)  AS  /* SET NOCOUNT ON */

IF(@ReservedFromDataExport IS NULL)
    SET @ReservedFromDataExport = 0

INSERT INTO NoPatientActor([ActorID], [NSBStatus], [NSBRullenr], [MarriedTo], [MarriedDate], [NTH], [SpecialDisease],
    [FreePrescriptionCardDate], FreeCardCheckDate, [HandleInsurance], [MunicipalityName], [HealthGroup],
    [NoThanksToTreatment], [Fylke], OrthoRefund, CountryCode, School_ID, Class, ClassDate, AcceptsSMSSalesOffers, PRIVILIXImport,
    ImportedFromPRIVILIX, SchoolDistrictArea, SchoolDistrictDescription,
    HasCitizenship, CitizenshipFrom, CitizenshipTo, HasResidencePermit, ResidencePermitType, ResidencePermitFrom, ResidencePermitTo, ParentalResponsibilityType, ReservedFromDataExport)

VALUES(@PatientID, @NSBStatus, @NSBRullenr, @MarriedTo, @MarriedDate, @NTH, @SpecialDecease,
    @FreePrescriptionCardDate, @FreeCardCheckDate, @HandleInsurance, @MunicipalityName,
    @HealthGroup, @NoThanksToTreatment, @Fylke, @OrthoRefund, @CountryCode, @School_ID, @Class, @ClassDate, @AcceptsSMSSalesOffers, @PRIVILIXImport,
    @ImportedFromPRIVILIX, @SchoolDistrictArea, @SchoolDistrictDescription,
    @HasCitizenship, @CitizenshipFrom, @CitizenshipTo, @HasResidencePermit, @ResidencePermitType, @ResidencePermitFrom, @ResidencePermitTo, @ParentalResponsibilityType, @ReservedFromDataExport)
UPDATE MainActor SET HasDNumber = @HasDNumber, HasHNumber = @HasHNumber, HasFHNumber = @HasFHNumber, FHNumber = @FHNumber, HasTestNumber = @HasTestNumber, HasTestNumber65 = @HasTestNumber65, AddressProtection = @AddressProtection WHERE ActorId = @PatientID

Exec SelectPatientByID @PatientID
";
			// The text is only stored on the SP; creating or executing the procedure is left to
			// the caller.
			sp.CommandLine = commandLine;
			return sp;
		}
		#endregion
		#region Definitions for stored procedure InsertPatientSe 486
		/// <summary>
		/// Swedish insert procedure; the 2240 value and the Sweden build are shared with
		/// UpdatePatientSe.
		/// </summary>
		[OpusDB("InsertPatientSe", 486, OpusAppVer.Opus71, 2240, OPUS.Main.OpusBuild.Sweden)]
		public SP InsertPatientSe()
		{
			SP sp = new SP( "InsertPatientSe", OpusAppVer.Opus71, 2240, "");	
			// The SQL is assembled piece by piece with explicit "\n" endings, so every piece must
			// end in whitespace or a newline or the next keyword would run into it.
			System.Text.StringBuilder cmdBuilder = new System.Text.StringBuilder();
			// The procedure is created as Insertpatientse, the name that UpdatePatientSe executes
			// in its fallback branch.
			cmdBuilder.Append( "CREATE PROCEDURE [dbo].[Insertpatientse](@ActorID                     INT, \n" );
			cmdBuilder.Append( "                                         @SpecialDisease              BIT, \n" );
			cmdBuilder.Append( "                                         @SubscriptionID              INT, \n" );
			cmdBuilder.Append( "                                         @FreePrescriptionCardNo      VARCHAR(16), \n" );
			cmdBuilder.Append( "                                         @FreePrescriptionCardDate    DATETIME, \n" );
			cmdBuilder.Append( "                                         @PatientClass                TINYINT, \n" );
			cmdBuilder.Append( "                                         @CountryCode                 VARCHAR(2), \n" );
			cmdBuilder.Append( "                                         @HealthGroup                 VARCHAR(2), \n" );
			cmdBuilder.Append( "                                         @School_ID                   INT, \n" );
			cmdBuilder.Append( "                                         @Class                       VARCHAR(3), \n" );
			cmdBuilder.Append( "                                         @FreePrescriptionCardDateEnd DATETIME, \n" );
			cmdBuilder.Append( "                                         @GreenCard                   VARCHAR(200), \n" );
			cmdBuilder.Append( "                                         @CertificateNr               VARCHAR(200), \n" );
			cmdBuilder.Append( "                                         @PreliminaryAssessmentNr     VARCHAR(200), \n" );
			cmdBuilder.Append( "                                         @SpecialCondition            VARCHAR(50), \n" );
			cmdBuilder.Append( "                                         @LastSubscriptionRisk        SMALLINT, \n" );
			cmdBuilder.Append( "                                         @PostalCode                  VARCHAR(10), \n" );
			cmdBuilder.Append( "                                         @BirthDate                   SMALLDATETIME, \n" );
			// A parameter default applies only when the caller omits the argument. An explicit
			// NULL stays NULL, so @HasSamordNumber and @NotSendToSkaPa are reset to 0 in the body
			// before use.
			cmdBuilder.Append( "\t                                     @HasSamordNumber             BIT = 0, \n" );
			cmdBuilder.Append( "\t                                     @CareModel                   VARCHAR(100) = NULL, \n" );
			// @STBPatientGroup_ID has no default even though it follows parameters that have one,
			// so every caller must pass it. Positional callers such as UpdatePatientSe must keep
			// this exact order.
			cmdBuilder.Append( "\t                                     @STBPatientGroup_ID             INT, \n" );
			cmdBuilder.Append( "\t                                     @NotSendToSkaPa              BIT = 0) \n" );
			cmdBuilder.Append( "AS /* SET NOCOUNT ON */ \n" );
			// Turns an explicit NULL into 0 before the insert, so the NotSendToSkaPa column
			// receives 0 rather than NULL.
			cmdBuilder.Append( "    IF( @NotSendToSkaPa IS NULL ) \n" );
			cmdBuilder.Append( "      BEGIN \n" );
			cmdBuilder.Append( "          SET @NotSendToSkaPa = 0 \n" );
			cmdBuilder.Append( "      END \n" );
			cmdBuilder.Append( " \n" );
			// @PostalCode, @BirthDate and @HasSamordNumber are not stored in SePatientActor; they
			// only drive the pediatric-responsibility step and the MainActor update below.
			cmdBuilder.Append( "  INSERT INTO SePatientActor \n" );
			cmdBuilder.Append( "              (ActorID, \n" );
			cmdBuilder.Append( "               SpecialDisease, \n" );
			cmdBuilder.Append( "               SubscriptionID, \n" );
			cmdBuilder.Append( "               FreePrescriptionCardNo, \n" );
			cmdBuilder.Append( "               FreePrescriptionCardDate, \n" );
			cmdBuilder.Append( "               PatientClass, \n" );
			cmdBuilder.Append( "               CountryCode, \n" );
			cmdBuilder.Append( "               HealthGroup, \n" );
			cmdBuilder.Append( "               School_ID, \n" );
			cmdBuilder.Append( "               Class, \n" );
			cmdBuilder.Append( "               FreePrescriptionCardDateEnd, \n" );
			cmdBuilder.Append( "               GreenCard, \n" );
			cmdBuilder.Append( "               CertificateNr, \n" );
			cmdBuilder.Append( "               PreliminaryAssessmentNr, \n" );
			cmdBuilder.Append( "               SpecialCondition, \n" );
			cmdBuilder.Append( "               LastSubscriptionRisk, \n" );
			cmdBuilder.Append( "               CareModel, \n" );
			cmdBuilder.Append( "               STBPatientGroup_ID, \n" );
			cmdBuilder.Append( "               NotSendToSkaPa) \n" );
			cmdBuilder.Append( "  VALUES     (@ActorID, \n" );
			cmdBuilder.Append( "              @SpecialDisease, \n" );
			cmdBuilder.Append( "              @SubscriptionID, \n" );
			cmdBuilder.Append( "              @FreePrescriptionCardNo, \n" );
			cmdBuilder.Append( "              @FreePrescriptionCardDate, \n" );
			cmdBuilder.Append( "              @PatientClass, \n" );
			cmdBuilder.Append( "              @CountryCode, \n" );
			cmdBuilder.Append( "              @HealthGroup, \n" );
			cmdBuilder.Append( "              @School_ID, \n" );
			cmdBuilder.Append( "              @Class, \n" );
			cmdBuilder.Append( "              @FreePrescriptionCardDateEnd, \n" );
			cmdBuilder.Append( "              @GreenCard, \n" );
			cmdBuilder.Append( "              @CertificateNr, \n" );
			cmdBuilder.Append( "              @PreliminaryAssessmentNr, \n" );
			cmdBuilder.Append( "              @SpecialCondition, \n" );
			cmdBuilder.Append( "              @LastSubscriptionRisk, \n" );
			cmdBuilder.Append( "              @CareModel, \n" );
			cmdBuilder.Append( "              @STBPatientGroup_ID, \n" );
			cmdBuilder.Append( "              @NotSendToSkaPa) \n" );
			cmdBuilder.Append( " \n" );
			// A patient born fewer than 20 calendar years before the current year gets one new
			// SePediatricResponsibility row. IsInCatchmentarea is 1 when the postal code is listed
			// in AnnouncementArea.Area. Example: in year Y, birth year Y-19 passes (Y-19 > Y-20)
			// but Y-20 fails, whatever the month.
			cmdBuilder.Append( "  IF ( @PostalCode IN (SELECT Area \n" );
			cmdBuilder.Append( "                       FROM   AnnouncementArea) \n" );
			// If @BirthDate is NULL the year test is unknown, so neither branch inserts. A NULL
			// @PostalCode makes the IN test unknown, so the ELSE branch runs and IsInCatchmentarea
			// is 0.
			cmdBuilder.Append( "       AND ( Datepart(YEAR, @BirthDate) > ( Datepart(YEAR, Getdate()) - 20 ) ) ) \n" );
			cmdBuilder.Append( "    BEGIN \n" );
			cmdBuilder.Append( "        INSERT INTO SePediatricResponsibility \n" );
			cmdBuilder.Append( "                    ([PatientActor_ID], \n" );
			cmdBuilder.Append( "                     [Active], \n" );
			cmdBuilder.Append( "                     [RegDate], \n" );
			cmdBuilder.Append( "                     [ChangedCode], \n" );
			cmdBuilder.Append( "                     [IsInCatchmentarea]) \n" );
			cmdBuilder.Append( "        VALUES      (@ActorID, \n" );
			cmdBuilder.Append( "                     1, \n" );
			cmdBuilder.Append( "                     Getdate(), \n" );
			cmdBuilder.Append( "                     4, \n" );
			cmdBuilder.Append( "                     1) \n" );
			cmdBuilder.Append( "    END \n" );
			cmdBuilder.Append( "  ELSE \n" );
			// Same age test as above; reached when the postal code is not in AnnouncementArea or
			// is NULL, so the row is marked outside the catchment area.
			cmdBuilder.Append( "    IF ( Datepart(YEAR, @BirthDate) > ( Datepart(YEAR, Getdate()) - 20 ) ) \n" );
			cmdBuilder.Append( "      BEGIN \n" );
			cmdBuilder.Append( "          INSERT INTO SePediatricResponsibility \n" );
			cmdBuilder.Append( "                      ([PatientActor_ID], \n" );
			cmdBuilder.Append( "                       [Active], \n" );
			cmdBuilder.Append( "                       [RegDate], \n" );
			cmdBuilder.Append( "                       [ChangedCode], \n" );
			cmdBuilder.Append( "                       [IsInCatchmentarea]) \n" );
			cmdBuilder.Append( "          VALUES      (@ActorID, \n" );
			cmdBuilder.Append( "                       1, \n" );
			cmdBuilder.Append( "                       Getdate(), \n" );
			cmdBuilder.Append( "                       4, \n" );
			cmdBuilder.Append( "                       0) \n" );
			cmdBuilder.Append( "      END \n" );
			cmdBuilder.Append( " \n" );
			// An explicit NULL from the caller is stored as 0; this check only has to precede the
			// MainActor update, the one statement that reads the flag.
			cmdBuilder.AppendLine("IF(@HasSamordNumber IS NULL) BEGIN");
			cmdBuilder.AppendLine("    SET @HasSamordNumber = 0");
			cmdBuilder.AppendLine("END");
			// This piece has no line ending; the " \n" appended after it keeps the EXEC from being
			// read as part of the UPDATE's WHERE clause.
			cmdBuilder.Append( "  UPDATE MainActor SET HasSamordNumber = @HasSamordNumber WHERE ActorId = @ActorID");
			cmdBuilder.Append( " \n" );
			// Returns the stored patient through SelectPatientByID, so callers read a result set
			// rather than a row count.
			cmdBuilder.Append( "  EXEC Selectpatientbyid @ActorID \n" );
			cmdBuilder.Append( " \n" );
			// RETURN without a value ends the procedure with status 0.
			cmdBuilder.Append( "  RETURN ");
			sp.CommandLine = cmdBuilder.ToString();
			return sp;
		}
		#endregion
		#region Definitions for stored procedure InsertPatientFi
		/// <summary>
		/// Finnish insert: writes one FiPatientActor row and then does the same read-back, with no
		/// MainActor update. None of its five parameters has a default, so all must be passed.
		/// </summary>
		[OpusDB("InsertPatientFi", 486, OpusAppVer.Opus71, 2683, OPUS.Main.OpusBuild.Finland)]
		public SP InsertPatientFi()
		{
			SP sp = new SP( "InsertPatientFi", OpusAppVer.Opus71, 2683, "");	
			// _commandLine is a field shared with other builder methods. It is cleared first so
			// text from an earlier call is not prefixed to this procedure.
			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.InsertPatientFi(   \n";
			_commandLine += "\t@ActorID int,   \n";
			_commandLine += "\t@SpecialDisease bit,\n";
			_commandLine += "\t@HandleInsurance bit,\n";
			_commandLine += "\t@PatientClass tinyint,\n";
			_commandLine += "\t@DataReleaseToGuardian INT \n";
			_commandLine += "\n";
			_commandLine += "\n";
			_commandLine += ")  AS  /* SET NOCOUNT ON */    \n";
			_commandLine += "\tINSERT INTO FiPatientActor (ActorID, SpecialDisease, HandleInsurance, PatientClass, DataReleaseToGuardian) \n";
			_commandLine += "\tVALUES(@ActorID, @SpecialDisease, @HandleInsurance, @PatientClass, @DataReleaseToGuardian) \n";
			// The new Finnish patient is returned through the shared SelectPatientByID procedure.
			_commandLine += "Exec SelectPatientByID @ActorID  \n";
			_commandLine += "RETURN\n";
			sp.CommandLine = _commandLine;
			return sp;
		}
		#endregion
		#region Definitions for stored procedure InsertPreLastName
		/// <summary>
		/// Tagged with the General build rather than one country, and with 488 instead of the 486
		/// on the patient inserts.
		/// </summary>
		[OpusDB("InsertPreLastName", 488, OpusAppVer.Opus71, 2569, OPUS.Main.OpusBuild.General)]
		public SP InsertPreLastName()
		{
			SP sp = new SP( "InsertPreLastName", OpusAppVer.Opus71, 2569, "");	
			// Clears the shared _commandLine field, as in InsertPatientFi, before appending.
			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.InsertPreLastName\n";
			_commandLine += "(\t\n";
			_commandLine += "\t@Actor_ID int,\n";
			_commandLine += "\t@RegDate smalldatetime,\n";
			_commandLine += "\t@LastName varchar(50),\n";
			_commandLine += "\t@ChangeType SMALLINT \n";
			_commandLine += ")\n";
			// SET NOCOUNT OFF keeps the rows-affected messages. In the patient procedures here the
			// NOCOUNT statement is commented out and left at the connection setting.
			_commandLine += "AS SET NOCOUNT OFF;\n";
			_commandLine += "\n";
			// A NULL @RegDate becomes the server's current time; because the parameter is
			// smalldatetime, the stored value is rounded to the minute.
			_commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
			_commandLine += "\n";
			_commandLine += "\n";
			_commandLine += "\tINSERT INTO PreLastName (Actor_ID, RegDate, LastName, ChangeType)\n";
			_commandLine += "\tVALUES  (@Actor_ID, @RegDate, @LastName, @ChangeType)\n";
			_commandLine += "\n";
			// Reads back the inserted row by matching PreLastNameID against @@IDENTITY, the last
			// identity value generated in this session.
			_commandLine += "\tSELECT * FROM PreLastName WHERE PreLastNameID = @@Identity\n";
			sp.CommandLine = _commandLine;
			return sp;
		}
		#endregion
		#region Definitions for stored procedure UpdatePatientNo 489
		/// <summary>
		/// Norwegian update procedure; it shares the 3082 value and Norway build with
		/// InsertPatientNo.
		/// </summary>
		[OpusDB("UpdatePatientNo", 489, OpusAppVer.Opus71, 3082, OpusBuild.Norway)]
		public SP UpdatePatientNo()
		{
			SP sp = new SP( "UpdatePatientNo", OpusAppVer.Opus71, 3082, "");
			// Works as an upsert: an existing NOPatientActor row for @PatientID is overwritten
			// column by column, otherwise a row is inserted with the same columns as
			// InsertPatientNo. Here most parameters have no default (for example
			// @FreeCardCheckDate, @AcceptsSMSSalesOffers, @PRIVILIXImport, @AddressProtection), so
			// callers must pass them. Only @CountryCode and the citizenship, residence-permit,
			// parental-responsibility and data-export parameters may be omitted. The NULL-to-0
			// step for @ReservedFromDataExport, the MainActor update and the read-back run on both
			// paths.
			string commandLine = @"
CREATE PROCEDURE dbo.UpdatePatientNo(
	@PatientID int,
	@NSBStatus tinyint,
	@NSBRullenr varchar(6),
	@MarriedTo varchar(30),
	@MarriedDate DateTime,
	@NTH bit,
	@SpecialDecease bit,
	@FreePrescriptionCardDate DateTime,
	@FreeCardCheckDate DateTime,
	@HandleInsurance bit,
	@MunicipalityName varchar(50),
	@HealthGroup varchar(2),
	@NoThanksToTreatment bit,
	@Fylke varchar(50),
	@OrthoRefund tinyint, 
	@CountryCode varchar(3) = NULL, 
	@School_ID int,
	@Class varchar(3),
	@ClassDate DateTime, 
	@AcceptsSMSSalesOffers bit, 
	@HasDNumber bit,
	@HasHNumber bit,
	@HasFHNumber bit,
	@FHNumber varchar(11),
	@PRIVILIXImport bit,
	@ImportedFromPRIVILIX bit,
	@SchoolDistrictArea varchar(20),
	@SchoolDistrictDescription varchar(50),
	@HasTestNumber bit, 
	@HasTestNumber65 bit,
	@AddressProtection tinyint, 
	@HasCitizenship bit = 0, 
	@CitizenshipFrom DateTime = NULL, 
	@CitizenshipTo DateTime = NULL, 
	@HasResidencePermit bit = 0, 
	@ResidencePermitType int = 0, 
	@ResidencePermitFrom DateTime = NULL, 
	@ResidencePermitTo DateTime = NULL, 
	@ParentalResponsibilityType int = 0, 
	@ReservedFromDataExport bit = 0 
) AS /* SET NOCOUNT ON */
	
	IF(@ReservedFromDataExport IS NULL) 
		SET @ReservedFromDataExport = 0 
	
	if exists (select ActorID from NOPatientActor where ActorID = @PatientID)
    begin
	    UPDATE NoPatientActor
	    SET
	        NSBStatus = @NSBStatus,
	        NSBRullenr = @NSBRullenr,
	        MarriedTo = @MarriedTo,
	        MarriedDate = @MarriedDate,
	        NTH = @NTH,
	        SpecialDisease = @SpecialDecease,
 	        FreePrescriptionCardDate = @FreePrescriptionCardDate,
 	        FreeCardCheckDate = @FreeCardCheckDate,
            HandleInsurance = @HandleInsurance,
	        MunicipalityName = @MunicipalityName,
	        HealthGroup = @HealthGroup,
	        NoThanksToTreatment = @NoThanksToTreatment,
	        Fylke = @Fylke,
	        OrthoRefund = @OrthoRefund,
	        CountryCode = @CountryCode,
	        School_ID = @School_ID,
	        Class = @Class,
	        ClassDate = @ClassDate,
	        AcceptsSMSSalesOffers = @AcceptsSMSSalesOffers,
	        PRIVILIXImport = @PRIVILIXImport,
	        ImportedFromPRIVILIX = @ImportedFromPRIVILIX,
	        SchoolDistrictArea = @SchoolDistrictArea,
	        SchoolDistrictDescription = @SchoolDistrictDescription, 
	        HasCitizenship = @HasCitizenship,
            CitizenshipFrom = @CitizenshipFrom,
            CitizenshipTo = @CitizenshipTo,
            HasResidencePermit = @HasResidencePermit,
            ResidencePermitType = @ResidencePermitType,
            ResidencePermitFrom = @ResidencePermitFrom,
            ResidencePermitTo = @ResidencePermitTo,
            ParentalResponsibilityType = @ParentalResponsibilityType,
            ReservedFromDataExport = @ReservedFromDataExport 
	    WHERE ActorID = @PatientID
	end
	
	else
    begin
	    INSERT INTO NoPatientActor ([ActorID], [NSBStatus], [NSBRullenr], [MarriedTo], [MarriedDate], [NTH], [SpecialDisease],  
			     [FreePrescriptionCardDate], FreeCardCheckDate, [HandleInsurance], [MunicipalityName], [HealthGroup],
			     [NoThanksTotreatment], [Fylke], OrthoRefund, CountryCode, School_ID, Class,ClassDate,AcceptsSMSSalesOffers,PRIVILIXImport, 
			     ImportedFromPRIVILIX, SchoolDistrictArea, SchoolDistrictDescription, 
			     HasCitizenship, CitizenshipFrom, CitizenshipTo, HasResidencePermit, ResidencePermitType, ResidencePermitFrom, ResidencePermitTo, ParentalResponsibilityType, ReservedFromDataExport ) 
	    VALUES (@PatientID,
		    @NSBStatus,
		    @NSBRullenr,
		    @MarriedTo,
		    @MarriedDate,
		    @NTH,
		    @SpecialDecease,		
		    @FreePrescriptionCardDate,
		    @FreeCardCheckDate,
		    @HandleInsurance,
		    @MunicipalityName,
		    @HealthGroup,
		    @NoThanksToTreatment,
		    @Fylke,
		    @OrthoRefund, @CountryCode, @School_ID, @Class, @ClassDate,@AcceptsSMSSalesOffers,@PRIVILIXImport, 
		    @ImportedFromPRIVILIX, @SchoolDistrictArea, @SchoolDistrictDescription, 
		    @HasCitizenship, @CitizenshipFrom, @CitizenshipTo, @HasResidencePermit, @ResidencePermitType, @ResidencePermitFrom, @ResidencePermitTo, @ParentalResponsibilityType, @ReservedFromDataExport)
	end

    UPDATE MainActor
    SET HasDNumber = @HasDNumber, HasHNumber = @HasHNumber, HasFHNumber = @HasFHNumber, FHNumber = @FHNumber, HasTestNumber = @HasTestNumber, HasTestNumber65 = @HasTestNumber65, AddressProtection = @AddressProtection
    WHERE ActorId = @PatientID
	Exec SelectPatientByID @PatientID 
	RETURN
";
			// As in the other methods, only the text is stored; nothing is executed here.
			sp.CommandLine = commandLine;
			return sp;
		}
		#endregion
		#region Definitions for stored procedure UpdatePatientSe 489
		/// <summary>
		/// Swedish update procedure; it shares the 2240 value and Sweden build with
		/// InsertPatientSe.
		/// </summary>
		[OpusDB("UpdatePatientSe", 489, OpusAppVer.Opus71, 2240, OPUS.Main.OpusBuild.Sweden)]
		public SP UpdatePatientSe()
		{
			SP sp = new SP( "UpdatePatientSe", OpusAppVer.Opus71, 2240, "");
			System.Text.StringBuilder cmdBuilder = new System.Text.StringBuilder();
			// Unlike InsertPatientSe, @HasSamordNumber and @NotSendToSkaPa have no defaults here,
			// so only @CareModel may be omitted by the caller.
			cmdBuilder.Append( "CREATE PROCEDURE [dbo].[Updatepatientse] (@ActorID                     INT, \n" );
			cmdBuilder.Append( "                                          @SpecialDisease              BIT, \n" );
			cmdBuilder.Append( "                                          @SubscriptionID              INT, \n" );
			cmdBuilder.Append( "                                          @FreePrescriptionCardNo      VARCHAR(16), \n" );
			cmdBuilder.Append( "                                          @FreePrescriptionCardDate    DATETIME, \n" );
			cmdBuilder.Append( "                                          @PatientClass                TINYINT, \n" );
			cmdBuilder.Append( "                                          @CountryCode                 VARCHAR(2), \n" );
			cmdBuilder.Append( "                                          @HealthGroup                 VARCHAR(2), \n" );
			cmdBuilder.Append( "                                          @School_ID                   INT, \n" );
			cmdBuilder.Append( "                                          @Class                       VARCHAR(3), \n" );
			cmdBuilder.Append( "                                          @FreePrescriptionCardDateEnd DATETIME, \n" );
			cmdBuilder.Append( "                                          @GreenCard                   VARCHAR(200), \n" );
			cmdBuilder.Append( "                                          @CertificateNr               VARCHAR(200), \n" );
			cmdBuilder.Append( "                                          @PreliminaryAssessmentNr     VARCHAR(200), \n" );
			cmdBuilder.Append( "                                          @SpecialCondition            VARCHAR(50), \n" );
			cmdBuilder.Append( "                                          @LastSubscriptionRisk        SMALLINT, \n" );
			cmdBuilder.Append( "                                          @PostalCode                  VARCHAR(10), \n" );
			cmdBuilder.Append( "                                          @BirthDate                   SMALLDATETIME, \n" );
			cmdBuilder.Append( "\t                                      @HasSamordNumber             BIT, \n" );
			cmdBuilder.Append( "\t                                      @CareModel                   VARCHAR(100) = NULL, \n" );
			cmdBuilder.Append( "\t                                      @STBPatientGroup_ID          INT, \n" );
			cmdBuilder.Append( "\t                                      @NotSendToSkaPa             BIT) \n" );
			cmdBuilder.Append( "AS \n" );
			// When the patient already has a SePatientActor row, every stored column is
			// overwritten. Otherwise the work is handed to InsertPatientSe.
			cmdBuilder.Append( "  IF EXISTS (SELECT ActorID \n" );
			cmdBuilder.Append( "             FROM   SePatientActor \n" );
			cmdBuilder.Append( "             WHERE  ActorID = @ActorID) \n" );
			cmdBuilder.Append( "    BEGIN \n" );
			cmdBuilder.Append( "        UPDATE SePatientActor \n" );
			cmdBuilder.Append( "        SET    SpecialDisease = @SpecialDisease, \n" );
			cmdBuilder.Append( "               SubscriptionID = @SubscriptionID, \n" );
			cmdBuilder.Append( "               FreePrescriptionCardNo = @FreePrescriptionCardNo, \n" );
			cmdBuilder.Append( "               FreePrescriptionCardDate = @FreePrescriptionCardDate, \n" );
			cmdBuilder.Append( "               PatientClass = @PatientClass, \n" );
			cmdBuilder.Append( "               CountryCode = @CountryCode, \n" );
			cmdBuilder.Append( "               HealthGroup = @HealthGroup, \n" );
			cmdBuilder.Append( "               School_ID = @School_ID, \n" );
			cmdBuilder.Append( "               Class = @Class, \n" );
			cmdBuilder.Append( "               FreePrescriptionCardDateEnd = @FreePrescriptionCardDateEnd, \n" );
			cmdBuilder.Append( "               GreenCard = @GreenCard, \n" );
			cmdBuilder.Append( "               CertificateNr = @CertificateNr, \n" );
			cmdBuilder.Append( "               PreliminaryAssessmentNr = @PreliminaryAssessmentNr, \n" );
			cmdBuilder.Append( "               SpecialCondition = @SpecialCondition, \n" );
			cmdBuilder.Append( "               LastSubscriptionRisk = @LastSubscriptionRisk, \n" );
			cmdBuilder.Append( "               CareModel = @CareModel, \n" );
			cmdBuilder.Append( "               STBPatientGroup_ID = @STBPatientGroup_ID, \n" );
			cmdBuilder.Append( "               NotSendToSkaPa = @NotSendToSkaPa \n" );
			cmdBuilder.Append( "        WHERE  ActorID = @ActorID \n" );
			cmdBuilder.Append( "    END \n" );
			cmdBuilder.Append( "  ELSE \n" );
			cmdBuilder.Append( "    BEGIN \n" );
			// The arguments are positional, so their order must match InsertPatientSe's parameter
			// list exactly. That procedure also updates MainActor, may add a pediatric row and
			// runs SelectPatientByID itself before control returns here.
			cmdBuilder.Append( "        EXEC Insertpatientse \n" );
			cmdBuilder.Append( "          @ActorID, \n" );
			cmdBuilder.Append( "          @SpecialDisease, \n" );
			cmdBuilder.Append( "          @SubscriptionID, \n" );
			cmdBuilder.Append( "          @FreePrescriptionCardNo, \n" );
			cmdBuilder.Append( "          @FreePrescriptionCardDate, \n" );
			cmdBuilder.Append( "          @PatientClass, \n" );
			cmdBuilder.Append( "          @CountryCode, \n" );
			cmdBuilder.Append( "          @HealthGroup, \n" );
			cmdBuilder.Append( "          @School_ID, \n" );
			cmdBuilder.Append( "          @Class, \n" );
			cmdBuilder.Append( "          @FreePrescriptionCardDateEnd, \n" );
			cmdBuilder.Append( "          @GreenCard, \n" );
			cmdBuilder.Append( "          @CertificateNr, \n" );
			cmdBuilder.Append( "          @PreliminaryAssessmentNr, \n" );
			cmdBuilder.Append( "          @SpecialCondition, \n" );
			cmdBuilder.Append( "          @LastSubscriptionRisk, \n" );
			// @PostalCode and @BirthDate are passed on so the insert procedure can make its own
			// pediatric check.
			cmdBuilder.Append( "          @PostalCode, \n" );
			cmdBuilder.Append( "          @BirthDate, \n" );
			cmdBuilder.Append( "          @HasSamordNumber, \n" );
			cmdBuilder.Append( "          @CareModel, \n" );
			cmdBuilder.Append( "          @STBPatientGroup_ID, \n" );
			cmdBuilder.Append( "          @NotSendToSkaPa \n" );
			cmdBuilder.Append( "    END \n" );
			cmdBuilder.Append( " \n" );
			// Same age and postal-code test as in InsertPatientSe: the birth year must be greater
			// than the current year minus 20. Each call that passes adds a new
			// SePediatricResponsibility row rather than changing an existing one.
			cmdBuilder.Append( "  IF ( @PostalCode IN (SELECT Area \n" );
			cmdBuilder.Append( "                       FROM   AnnouncementArea) \n" );
			cmdBuilder.Append( "       AND ( Datepart(YEAR, @BirthDate) > ( Datepart(YEAR, Getdate()) - 20 ) ) ) \n" );
			cmdBuilder.Append( "    BEGIN \n" );
			cmdBuilder.Append( "        INSERT INTO SePediatricResponsibility \n" );
			cmdBuilder.Append( "                    ([PatientActor_ID], \n" );
			cmdBuilder.Append( "                     [User_ID], \n" );
			cmdBuilder.Append( "                     [Business_ID], \n" );
			cmdBuilder.Append( "                     [Active], \n" );
			cmdBuilder.Append( "                     [RegDate], \n" );
			cmdBuilder.Append( "                     [ChangedCode], \n" );
			cmdBuilder.Append( "                     [IsInCatchmentarea], \n" );
			cmdBuilder.Append( "                     [ListedStartDate], \n" );
			cmdBuilder.Append( "                     [ListedEndDate], \n" );
			cmdBuilder.Append( "                     [NotListedCode]) \n" );
			// Unlike the insert procedure, this copies User_ID, Business_ID and the listing dates
			// and code from the patient's existing responsibility row. The new row carries the
			// earlier assignment forward with fresh Active, RegDate, ChangedCode and catchment
			// values.
			cmdBuilder.Append( "        SELECT Patient.ActorID, \n" );
			cmdBuilder.Append( "               [User_ID], \n" );
			cmdBuilder.Append( "               Business_ID, \n" );
			cmdBuilder.Append( "               1         AS Active, \n" );
			cmdBuilder.Append( "               Getdate() AS RegDate, \n" );
			cmdBuilder.Append( "               4         AS ChangedCode, \n" );
			cmdBuilder.Append( "               1         AS IsInCatchmentArea, \n" );
			cmdBuilder.Append( "               ListedStartDate, \n" );
			cmdBuilder.Append( "               ListedEndDate, \n" );
			cmdBuilder.Append( "               NotListedCode \n" );
			cmdBuilder.Append( "        FROM   Patient \n" );
			// The LEFT JOIN keeps the Patient row when no responsibility exists yet.
			// PediatricResponsibilityID IS NULL then lets it through and the copied columns are
			// NULL. Nothing is inserted if Patient has no row for @ActorID.
			cmdBuilder.Append( "               LEFT JOIN [SePediatricResponsibility] \n" );
			cmdBuilder.Append( "                 ON Patient.ActorID = [SePediatricResponsibility].PatientActor_ID \n" );
			cmdBuilder.Append( "        WHERE  Patient.ActorID = @ActorID \n" );
			// The subquery lists the highest ID per patient; joined to this patient only, it
			// leaves the row holding this patient's newest ID, so older history rows are not
			// copied.
			cmdBuilder.Append( "               AND ( PediatricResponsibilityID IN (SELECT Max(PediatricResponsibilityID) \n" );
			cmdBuilder.Append( "                                                   FROM   SePediatricResponsibility \n" );
			cmdBuilder.Append( "                                                   GROUP  BY PatientActor_ID) \n" );
			cmdBuilder.Append( "                      OR PediatricResponsibilityID IS NULL ) \n" );
			cmdBuilder.Append( "    END \n" );
			cmdBuilder.Append( "  ELSE \n" );
			// Reached when the postal code is not in AnnouncementArea or is NULL; the copy is the
			// same except that IsInCatchmentArea is 0.
			cmdBuilder.Append( "    IF ( Datepart(YEAR, @BirthDate) > ( Datepart(YEAR, Getdate()) - 20 ) ) \n" );
			cmdBuilder.Append( "      BEGIN \n" );
			cmdBuilder.Append( "          INSERT INTO SePediatricResponsibility \n" );
			cmdBuilder.Append( "                      ([PatientActor_ID], \n" );
			cmdBuilder.Append( "                       [User_ID], \n" );
			cmdBuilder.Append( "                       [Business_ID], \n" );
			cmdBuilder.Append( "                       [Active], \n" );
			cmdBuilder.Append( "                       [RegDate], \n" );
			cmdBuilder.Append( "                       [ChangedCode], \n" );
			cmdBuilder.Append( "                       [IsInCatchmentarea], \n" );
			cmdBuilder.Append( "                       [ListedStartDate], \n" );
			cmdBuilder.Append( "                       [ListedEndDate], \n" );
			cmdBuilder.Append( "                       [NotListedCode]) \n" );
			cmdBuilder.Append( "          SELECT Patient.ActorID, \n" );
			cmdBuilder.Append( "                 [User_ID], \n" );
			cmdBuilder.Append( "                 Business_ID, \n" );
			cmdBuilder.Append( "                 1         AS Active, \n" );
			cmdBuilder.Append( "                 Getdate() AS RegDate, \n" );
			cmdBuilder.Append( "                 4         AS ChangedCode, \n" );
			cmdBuilder.Append( "                 0         AS IsInCatchmentArea, \n" );
			cmdBuilder.Append( "                 ListedStartDate, \n" );
			cmdBuilder.Append( "                 ListedEndDate, \n" );
			cmdBuilder.Append( "                 NotListedCode \n" );
			cmdBuilder.Append( "          FROM   Patient \n" );
			cmdBuilder.Append( "                 LEFT JOIN [SePediatricResponsibility] \n" );
			cmdBuilder.Append( "                   ON Patient.ActorID = [SePediatricResponsibility].PatientActor_ID \n" );
			cmdBuilder.Append( "          WHERE  Patient.ActorID = @ActorID \n" );
			cmdBuilder.Append( "                 AND ( PediatricResponsibilityID IN (SELECT Max(PediatricResponsibilityID) \n" );
			cmdBuilder.Append( "                                                     FROM   SePediatricResponsibility \n" );
			cmdBuilder.Append( "                                                     GROUP  BY PatientActor_ID) \n" );
			cmdBuilder.Append( "                        OR PediatricResponsibilityID IS NULL ) \n" );
			cmdBuilder.Append( "      END \n" );
			cmdBuilder.Append( " \n" );
			// An explicit NULL @HasSamordNumber is stored in MainActor as 0.
			cmdBuilder.AppendLine("IF(@HasSamordNumber IS NULL) BEGIN");
			cmdBuilder.AppendLine("    SET @HasSamordNumber = 0");
			cmdBuilder.AppendLine("END");
			cmdBuilder.Append( "  UPDATE MainActor SET HasSamordNumber = @HasSamordNumber WHERE ActorId = @ActorID  \n" );
			// Returns the patient through SelectPatientByID; the " \n" appended next keeps RETURN
			// on its own line.
			cmdBuilder.Append( "  EXEC Selectpatientbyid @ActorID");
			cmdBuilder.Append( " \n" );
			cmdBuilder.Append( "  RETURN ");
			sp.CommandLine = cmdBuilder.ToString();
			return sp;
		}
		#endregion
	}
}
