/*
 * Builds, as plain strings, the SQL Server CREATE PROCEDURE text for procedures that store
 * Norwegian patient data in NoPatientActor and MainActor. Every method clears the shared
 * _commandLine field, appends the procedure text piece by piece, copies the finished string into
 * result.CommandLine and returns result; nothing here runs the SQL. The four UpdatePatientNo
 * methods hold successive definitions of one procedure: each attribute's second number pair starts
 * where the previous method's pair ends (2475 to 2478, 2478 to 2546, 2546 to 2742, 2742 to 2795).
 * Each of these definitions takes every parameter and column of the one before and adds more.
 * Every procedure built here writes NoPatientActor first, then the MainActor identity-number
 * fields, then calls SelectPatientByID for the same patient.
 */
using System;
using OPUS.Main;
using OPUS.BusinessLogic;

namespace OPUS.DataAccess
{
    internal partial class OpusSP
    {
        /// <summary>
        /// The name and the 3049 and 3082 numbers in this attribute are repeated in the SP
        /// constructor call on the first line of the body, so an edit to one is made to the other
        /// as well.
        /// </summary>
        [OpusDB("InsertPatientNo", 486, OpusAppVer.Opus71, 3049, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 3082)]
        public SP InsertPatientNo3082()
        {
            // This is the only builder in the file that passes a non-empty description; the
            // UpdatePatientNo methods pass "".
            var result = new SP("InsertPatientNo", OpusAppVer.Opus71, 3049, "Stored procedure to insert Norwegian patient data", OpusAppVer.Opus71, 3082);        
            // _commandLine is a field of the partial class that every builder here fills with +=,
            // so it is reset first; without this, text left by an earlier builder would be placed
            // in front of this procedure.
            _commandLine = "";
            // Parameters declared without a default, such as @PatientID, @NSBStatus or
            // @HasDNumber, must be supplied on every call, while those ending in "= NULL" or "= 0"
            // may be omitted.
            _commandLine += " CREATE PROCEDURE dbo.InsertPatientNo   (   \n";
            _commandLine += "	@PatientID int,   \n";
            _commandLine += "	@NSBStatus tinyint,   \n";
            _commandLine += "	@NSBRullenr varchar(6),   \n";
            _commandLine += "	@MarriedTo varchar(30),   \n";
            _commandLine += "	@MarriedDate DateTime,   \n";
            _commandLine += "	@NTH bit,   \n";
            _commandLine += "	@SpecialDecease bit,   \n";
            _commandLine += "	@FreePrescriptionCardDate DateTime,  \n";
            // @FreeCardCheckDate defaults to NULL, so a caller that omits it stores NULL in
            // FreeCardCheckDate for the new row.
            _commandLine += "	@FreeCardCheckDate DateTime = NULL,  \n";
            _commandLine += "	@HandleInsurance bit,   \n";
            _commandLine += "	@MunicipalityName varchar(50),   \n";
            _commandLine += "	@HealthGroup varchar(2),    \n";
            _commandLine += "	@NoThanksToTreatment bit,  \n";
            _commandLine += "	@Fylke varchar(50),\n";
            _commandLine += "	@OrthoRefund tinyint, \n";
            _commandLine += "	@CountryCode varchar(3) = NULL,\n";
            _commandLine += "	@School_ID int,\n";
            _commandLine += "	@Class varchar(3),\n";
            _commandLine += "	@ClassDate DateTime,\n";
            _commandLine += "	@AcceptsSMSSalesOffers bit = NULL,\n";
            // @HasDNumber, @HasHNumber, @HasFHNumber and @FHNumber are not inserted into
            // NoPatientActor; they feed only the MainActor UPDATE further down.
            _commandLine += "	@HasDNumber bit,\n";
            _commandLine += "	@HasHNumber bit,\n";
            _commandLine += "	@HasFHNumber bit,\n";
            _commandLine += "	@FHNumber varchar(11),\n";
            // PRIVILIXImport and ImportedFromPRIVILIX default to 0 rather than NULL, so an omitted
            // value stores 0 in the new row.
            _commandLine += "	@PRIVILIXImport bit = 0, \n";
            _commandLine += "	@ImportedFromPRIVILIX bit = 0, \n";
            _commandLine += "	@SchoolDistrictArea varchar(20) = NULL,\n";
            _commandLine += "	@SchoolDistrictDescription varchar(50) = NULL, \n";
            // HasTestNumber and HasTestNumber65 go only to MainActor, and that UPDATE always sets
            // them, so an omitted value writes 0 there. For example, a call without @HasTestNumber
            // for an actor whose HasTestNumber was 1 leaves it at 0 afterwards.
            _commandLine += "	@HasTestNumber bit = 0, \n";
            _commandLine += "	@HasTestNumber65 bit = 0,\n";
            // @AddressProtection defaults to NULL and is also written unconditionally to
            // MainActor, so omitting it sets that column to NULL.
            _commandLine += "	@AddressProtection tinyint = NULL, \n";
            // The citizenship, residence-permit and parental-responsibility parameters appear only
            // in this procedure among those built here; none of the UpdatePatientNo definitions
            // accept or write them.
            _commandLine += "	@HasCitizenship bit = 0, \n";
            _commandLine += "	@CitizenshipFrom DateTime = NULL, \n";
            _commandLine += "	@CitizenshipTo DateTime = NULL, \n";
            _commandLine += "	@HasResidencePermit bit = 0, \n";
            _commandLine += "	@ResidencePermitType int = 0, \n";
            _commandLine += "	@ResidencePermitFrom DateTime = NULL, \n";
            _commandLine += "	@ResidencePermitTo DateTime = NULL, \n";
            // The last parameter has no trailing comma, so a parameter added after it needs a
            // comma added on this line.
            _commandLine += "	@ParentalResponsibilityType int = 0 \n";
            _commandLine += "\n";
            // SET NOCOUNT ON sits inside a SQL comment and has no effect, so the server reports
            // row counts for the INSERT and the UPDATE ahead of the output of SelectPatientByID.
            _commandLine += ")  AS  /* SET NOCOUNT ON */    \n";
            // The INSERT is positional: the 32 columns listed here pair one to one with the 32
            // values in VALUES, so a column added or moved must be added or moved at the same
            // place there. @PatientID fills ActorID and @SpecialDecease fills SpecialDisease.
            _commandLine += "	INSERT INTO NoPatientActor ([ActorID], [NSBStatus], [NSBRullenr], [MarriedTo], [MarriedDate], [NTH], [SpecialDisease], \n";
            _commandLine += "		[FreePrescriptionCardDate], FreeCardCheckDate, [HandleInsurance],  [MunicipalityName],  [HealthGroup], \n";
            _commandLine += "		[NoThanksToTreatment], [Fylke], OrthoRefund, CountryCode, School_ID, Class, ClassDate, AcceptsSMSSalesOffers,PRIVILIXImport, \n";
            _commandLine += "		ImportedFromPRIVILIX, SchoolDistrictArea, SchoolDistrictDescription, \n";
            _commandLine += "		HasCitizenship, CitizenshipFrom, CitizenshipTo, HasResidencePermit, ResidencePermitType, ResidencePermitFrom, ResidencePermitTo, ParentalResponsibilityType ) \n";
            // Unlike UpdatePatientNo, this procedure has no branch for an existing NoPatientActor
            // row; it always attempts the INSERT.
            _commandLine += "	VALUES(@PatientID,   @NSBStatus,   @NSBRullenr,   @MarriedTo,   @MarriedDate,   @NTH,   @SpecialDecease,  \n";
            _commandLine += "		@FreePrescriptionCardDate, @FreeCardCheckDate, @HandleInsurance, @MunicipalityName,   \n";
            _commandLine += "		@HealthGroup,   @NoThanksToTreatment,  @Fylke, @OrthoRefund, @CountryCode, @School_ID, @Class, @ClassDate, @AcceptsSMSSalesOffers,@PRIVILIXImport, \n";
            _commandLine += "		@ImportedFromPRIVILIX, @SchoolDistrictArea, @SchoolDistrictDescription, \n";
            _commandLine += "		@HasCitizenship, @CitizenshipFrom, @CitizenshipTo, @HasResidencePermit, @ResidencePermitType, @ResidencePermitFrom, @ResidencePermitTo, @ParentalResponsibilityType ) \n";
            // The MainActor update runs before SelectPatientByID on the next line, so the MainActor
            // values it returns are the ones stored by this call, as in UpdatePatientNo.
            _commandLine += "   UPDATE MainActor SET HasDNumber = @HasDNumber, HasHNumber = @HasHNumber, HasFHNumber = @HasFHNumber, FHNumber = @FHNumber, HasTestNumber = @HasTestNumber, HasTestNumber65 = @HasTestNumber65, AddressProtection = @AddressProtection WHERE ActorId = @PatientID \n";
            // SelectPatientByID gets the same @PatientID, so its output concerns the row just
            // inserted; this last piece has no trailing newline or RETURN, and the procedure body
            // ends with the text.
            _commandLine += "Exec SelectPatientByID @PatientID";
            // The finished text is handed over only through result.CommandLine.
            result.CommandLine = _commandLine;
            return result; 
        }

        /// <summary>
        /// First UpdatePatientNo definition here, spanning 2475 to 2478; the same numbers are
        /// passed to the SP constructor below.
        /// </summary>
        [OpusDB("UpdatePatientNo", 489, OpusAppVer.Opus71, 2475, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2478)]
        public SP UpdatePatientNo2478()
        {
            var result = new SP("UpdatePatientNo", OpusAppVer.Opus71, 2475, "", OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2478);
            // Reset for the same reason as in InsertPatientNo3082, since each builder appends to
            // the shared field.
            _commandLine = "";
            _commandLine += "  CREATE PROCEDURE dbo.UpdatePatientNo\n";
            _commandLine += "\n";
            _commandLine += "(\n";
            _commandLine += "	@PatientID int,\n";
            _commandLine += "	@NSBStatus tinyint,\n";
            _commandLine += "	@NSBRullenr varchar(6),\n";
            _commandLine += "	@MarriedTo varchar(30),\n";
            _commandLine += "	@MarriedDate DateTime,\n";
            _commandLine += "	@NTH bit,\n";
            _commandLine += "	@SpecialDecease bit,\n";
            _commandLine += "	@FreePrescriptionCardDate DateTime,\n";
            _commandLine += "	@HandleInsurance bit,\n";
            _commandLine += "	@MunicipalityName varchar(50),\n";
            _commandLine += "	@HealthGroup varchar(2),\n";
            _commandLine += "	@NoThanksToTreatment bit,\n";
            _commandLine += "	@Fylke varchar(50),\n";
            _commandLine += "	@OrthoRefund tinyint, \n";
            // @CountryCode is declared varchar(2) in each UpdatePatientNo definition and
            // varchar(3) in InsertPatientNo3082.
            _commandLine += "	@CountryCode varchar(2), \n";
            _commandLine += "	@School_ID int,\n";
            _commandLine += "	@Class varchar(3),\n";
            _commandLine += "	@ClassDate DateTime, \n";
            _commandLine += "	@AcceptsSMSSalesOffers bit, \n";
            // These four parameters are not stored in NoPatientActor; they go only to the
            // MainActor UPDATE after the if/else.
            _commandLine += "	@HasDNumber bit,\n";
            _commandLine += "	@HasHNumber bit,\n";
            _commandLine += "	@HasFHNumber bit,\n";
            // No parameter in this definition has a default, so every call must pass all 23 of
            // them.
            _commandLine += "	@FHNumber varchar(11)\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "	/* SET NOCOUNT ON */\n";
            _commandLine += "	\n";
            // The procedure updates or inserts: if a NoPatientActor row with ActorID = @PatientID
            // exists, its listed columns are overwritten, otherwise a row is inserted with the
            // same values. For example, a first call for patient 42 takes the else branch and
            // inserts; a second call for 42 takes the UPDATE branch.
            _commandLine += "	if exists (select ActorID from NOPatientActor where  ActorID = @PatientID) begin\n";
            _commandLine += "	\n";
            _commandLine += "	UPDATE NoPatientActor\n";
            _commandLine += "	SET\n";
            _commandLine += "	NSBStatus = @NSBStatus,\n";
            _commandLine += "	NSBRullenr = @NSBRullenr,\n";
            _commandLine += "	MarriedTo = @MarriedTo,\n";
            _commandLine += "	MarriedDate = @MarriedDate,\n";
            _commandLine += "	NTH = @NTH,\n";
            // As in the INSERT branch, @SpecialDecease is written to the SpecialDisease column.
            _commandLine += "	SpecialDisease = @SpecialDecease,\n";
            _commandLine += " 	FreePrescriptionCardDate = @FreePrescriptionCardDate,\n";
            _commandLine += "   	HandleInsurance = @HandleInsurance,\n";
            _commandLine += "	MunicipalityName = @MunicipalityName,\n";
            _commandLine += "	HealthGroup = @HealthGroup,\n";
            _commandLine += "	NoThanksToTreatment = @NoThanksToTreatment,\n";
            _commandLine += "	Fylke = @Fylke,\n";
            _commandLine += "	OrthoRefund = @OrthoRefund,\n";
            _commandLine += "	CountryCode = @CountryCode,\n";
            _commandLine += "	School_ID = @School_ID,\n";
            _commandLine += "	Class = @Class,\n";
            _commandLine += "	ClassDate = @ClassDate,\n";
            // Columns not named in this SET list keep their stored values on the update path.
            _commandLine += "	AcceptsSMSSalesOffers = @AcceptsSMSSalesOffers\n";
            _commandLine += "\n";
            _commandLine += "	WHERE ActorID = @PatientID\n";
            _commandLine += "	end\n";
            _commandLine += "	\n";
            // The INSERT below lists 19 columns and 19 values in matching order; an added column
            // needs a value at the same position.
            _commandLine += "	else begin\n";
            _commandLine += "	INSERT INTO NoPatientActor ([ActorID], [NSBStatus], [NSBRullenr], [MarriedTo], [MarriedDate], [NTH], [SpecialDisease],  \n";
            _commandLine += "			 [FreePrescriptionCardDate], [HandleInsurance], [MunicipalityName], [HealthGroup],\n";
            _commandLine += "			 [NoThanksTotreatment], [Fylke], OrthoRefund, CountryCode, School_ID, Class, ClassDate, AcceptsSMSSalesOffers) \n";
            _commandLine += "	VALUES(@PatientID,\n";
            _commandLine += "		@NSBStatus,\n";
            _commandLine += "		@NSBRullenr,\n";
            _commandLine += "		@MarriedTo,\n";
            _commandLine += "		@MarriedDate,\n";
            _commandLine += "		@NTH,\n";
            _commandLine += "		@SpecialDecease,		\n";
            _commandLine += "		@FreePrescriptionCardDate,\n";
            _commandLine += "		@HandleInsurance,\n";
            _commandLine += "		@MunicipalityName,\n";
            _commandLine += "		@HealthGroup,\n";
            _commandLine += "		@NoThanksToTreatment,\n";
            _commandLine += "		@Fylke,\n";
            _commandLine += "		@OrthoRefund, @CountryCode, @School_ID, @Class, @ClassDate, @AcceptsSMSSalesOffers)\n";
            _commandLine += "	end\n";
            // This UPDATE comes after the closing end, so it runs on both branches; if MainActor
            // has no row with this ActorId, it changes nothing and raises no error.
            _commandLine += "   UPDATE MainActor SET HasDNumber = @HasDNumber, HasHNumber = @HasHNumber, HasFHNumber = @HasFHNumber, FHNumber = @FHNumber WHERE ActorId = @PatientID \n";
            // RETURN without a value ends the procedure with status 0 after SelectPatientByID has
            // produced its output.
            _commandLine += "	Exec SelectPatientByID @PatientID \n";
            _commandLine += "	RETURN\n";

            result.CommandLine = _commandLine;

            return result;
        }

        /// <summary>
        /// Replaces the 2478 definition: it begins at 2478, the end number of UpdatePatientNo2478,
        /// and ends at 2546.
        /// </summary>
        [OpusDB("UpdatePatientNo", 489, OpusAppVer.Opus71, 2478, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2546)]
        public SP UpdatePatientNo2546()
        {
            var result = new SP("UpdatePatientNo", OpusAppVer.Opus71, 2478, "", OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2546);
            _commandLine = "";
            _commandLine += "  CREATE PROCEDURE dbo.UpdatePatientNo\n";
            _commandLine += "\n";
            _commandLine += "(\n";
            _commandLine += "	@PatientID int,\n";
            _commandLine += "	@NSBStatus tinyint,\n";
            _commandLine += "	@NSBRullenr varchar(6),\n";
            _commandLine += "	@MarriedTo varchar(30),\n";
            _commandLine += "	@MarriedDate DateTime,\n";
            _commandLine += "	@NTH bit,\n";
            _commandLine += "	@SpecialDecease bit,\n";
            _commandLine += "	@FreePrescriptionCardDate DateTime,\n";
            _commandLine += "	@HandleInsurance bit,\n";
            _commandLine += "	@MunicipalityName varchar(50),\n";
            _commandLine += "	@HealthGroup varchar(2),\n";
            _commandLine += "	@NoThanksToTreatment bit,\n";
            _commandLine += "	@Fylke varchar(50),\n";
            _commandLine += "	@OrthoRefund tinyint, \n";
            _commandLine += "	@CountryCode varchar(2), \n";
            _commandLine += "	@School_ID int,\n";
            _commandLine += "	@Class varchar(3),\n";
            _commandLine += "	@ClassDate DateTime, \n";
            _commandLine += "	@AcceptsSMSSalesOffers bit, \n";
            _commandLine += "	@HasDNumber bit,\n";
            _commandLine += "	@HasHNumber bit,\n";
            _commandLine += "	@HasFHNumber bit,\n";
            _commandLine += "	@FHNumber varchar(11),\n";
            // PRIVILIXImport has no default here, so every caller of this version must pass it.
            _commandLine += "	@PRIVILIXImport bit\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "	/* SET NOCOUNT ON */\n";
            _commandLine += "	\n";
            // The update-or-insert logic is the same as in UpdatePatientNo2478; only
            // PRIVILIXImport is added to the SET list and to the INSERT.
            _commandLine += "	if exists (select ActorID from NOPatientActor where  ActorID = @PatientID) begin\n";
            _commandLine += "	\n";
            _commandLine += "	UPDATE NoPatientActor\n";
            _commandLine += "	SET\n";
            _commandLine += "	NSBStatus = @NSBStatus,\n";
            _commandLine += "	NSBRullenr = @NSBRullenr,\n";
            _commandLine += "	MarriedTo = @MarriedTo,\n";
            _commandLine += "	MarriedDate = @MarriedDate,\n";
            _commandLine += "	NTH = @NTH,\n";
            _commandLine += "	SpecialDisease = @SpecialDecease,\n";
            _commandLine += " 	FreePrescriptionCardDate = @FreePrescriptionCardDate,\n";
            _commandLine += "   	HandleInsurance = @HandleInsurance,\n";
            _commandLine += "	MunicipalityName = @MunicipalityName,\n";
            _commandLine += "	HealthGroup = @HealthGroup,\n";
            _commandLine += "	NoThanksToTreatment = @NoThanksToTreatment,\n";
            _commandLine += "	Fylke = @Fylke,\n";
            _commandLine += "	OrthoRefund = @OrthoRefund,\n";
            _commandLine += "	CountryCode = @CountryCode,\n";
            _commandLine += "	School_ID = @School_ID,\n";
            _commandLine += "	Class = @Class,\n";
            _commandLine += "	ClassDate = @ClassDate,\n";
            _commandLine += "	AcceptsSMSSalesOffers = @AcceptsSMSSalesOffers,\n";
            // As the last SET item this line has no comma; appending another column needs one
            // added here, as UpdatePatientNo2742 shows.
            _commandLine += "	PRIVILIXImport = @PRIVILIXImport\n";
            _commandLine += "\n";
            _commandLine += "	WHERE ActorID = @PatientID\n";
            _commandLine += "	end\n";
            _commandLine += "	\n";
            _commandLine += "	else begin\n";
            _commandLine += "	INSERT INTO NoPatientActor ([ActorID], [NSBStatus], [NSBRullenr], [MarriedTo], [MarriedDate], [NTH], [SpecialDisease],  \n";
            _commandLine += "			 [FreePrescriptionCardDate], [HandleInsurance], [MunicipalityName], [HealthGroup],\n";
            // PRIVILIXImport is appended at the end of the column list and at the end of VALUES,
            // keeping the two in the same position.
            _commandLine += "			 [NoThanksTotreatment], [Fylke], OrthoRefund, CountryCode, School_ID, Class,ClassDate,AcceptsSMSSalesOffers,PRIVILIXImport) \n";
            _commandLine += "	VALUES(@PatientID,\n";
            _commandLine += "		@NSBStatus,\n";
            _commandLine += "		@NSBRullenr,\n";
            _commandLine += "		@MarriedTo,\n";
            _commandLine += "		@MarriedDate,\n";
            _commandLine += "		@NTH,\n";
            _commandLine += "		@SpecialDecease,		\n";
            _commandLine += "		@FreePrescriptionCardDate,\n";
            _commandLine += "		@HandleInsurance,\n";
            _commandLine += "		@MunicipalityName,\n";
            _commandLine += "		@HealthGroup,\n";
            _commandLine += "		@NoThanksToTreatment,\n";
            _commandLine += "		@Fylke,\n";
            _commandLine += "		@OrthoRefund, @CountryCode, @School_ID, @Class, @ClassDate,@AcceptsSMSSalesOffers,@PRIVILIXImport)\n";
            _commandLine += "	end\n";
            // The MainActor update is the same as in UpdatePatientNo2478; PRIVILIXImport is
            // written only to NoPatientActor.
            _commandLine += "   UPDATE MainActor SET HasDNumber = @HasDNumber, HasHNumber = @HasHNumber, HasFHNumber = @HasFHNumber, FHNumber = @FHNumber WHERE ActorId = @PatientID \n";
            _commandLine += "	Exec SelectPatientByID @PatientID \n";
            _commandLine += "	RETURN\n";

            result.CommandLine = _commandLine;

            return result;
        }

        /// <summary>
        /// This version adds ImportedFromPRIVILIX, SchoolDistrictArea and SchoolDistrictDescription, and
        /// continues the chain from 2546 to 2742.
        /// </summary>
        [OpusDB("UpdatePatientNo", 489, OpusAppVer.Opus71, 2546, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2742)]
        public SP UpdatePatientNo2742()
        {
            var result = new SP("UpdatePatientNo", OpusAppVer.Opus71, 2546, "", OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2742);
            _commandLine = "";
            _commandLine += "  CREATE PROCEDURE dbo.UpdatePatientNo\n";
            _commandLine += "\n";
            _commandLine += "(\n";
            _commandLine += "	@PatientID int,\n";
            _commandLine += "	@NSBStatus tinyint,\n";
            _commandLine += "	@NSBRullenr varchar(6),\n";
            _commandLine += "	@MarriedTo varchar(30),\n";
            _commandLine += "	@MarriedDate DateTime,\n";
            _commandLine += "	@NTH bit,\n";
            _commandLine += "	@SpecialDecease bit,\n";
            _commandLine += "	@FreePrescriptionCardDate DateTime,\n";
            _commandLine += "	@HandleInsurance bit,\n";
            _commandLine += "	@MunicipalityName varchar(50),\n";
            _commandLine += "	@HealthGroup varchar(2),\n";
            _commandLine += "	@NoThanksToTreatment bit,\n";
            _commandLine += "	@Fylke varchar(50),\n";
            _commandLine += "	@OrthoRefund tinyint, \n";
            _commandLine += "	@CountryCode varchar(2), \n";
            _commandLine += "	@School_ID int,\n";
            _commandLine += "	@Class varchar(3),\n";
            _commandLine += "	@ClassDate DateTime, \n";
            _commandLine += "	@AcceptsSMSSalesOffers bit, \n";
            _commandLine += "	@HasDNumber bit,\n";
            _commandLine += "	@HasHNumber bit,\n";
            _commandLine += "	@HasFHNumber bit,\n";
            _commandLine += "	@FHNumber varchar(11),\n";
            // None of the 27 parameters in this definition has a default, so all must be passed.
            _commandLine += "	@PRIVILIXImport bit,\n";
            _commandLine += "	@ImportedFromPRIVILIX bit,\n";
            _commandLine += "	@SchoolDistrictArea varchar(20),\n";
            _commandLine += "	@SchoolDistrictDescription varchar(50)\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "	/* SET NOCOUNT ON */\n";
            _commandLine += "	\n";
            // @PatientID is used three ways: in this existence check, in the UPDATE's WHERE clause
            // and as the first inserted value for ActorID.
            _commandLine += "	if exists (select ActorID from NOPatientActor where  ActorID = @PatientID) begin\n";
            _commandLine += "	\n";
            _commandLine += "	UPDATE NoPatientActor\n";
            _commandLine += "	SET\n";
            _commandLine += "	NSBStatus = @NSBStatus,\n";
            _commandLine += "	NSBRullenr = @NSBRullenr,\n";
            _commandLine += "	MarriedTo = @MarriedTo,\n";
            _commandLine += "	MarriedDate = @MarriedDate,\n";
            _commandLine += "	NTH = @NTH,\n";
            _commandLine += "	SpecialDisease = @SpecialDecease,\n";
            _commandLine += " 	FreePrescriptionCardDate = @FreePrescriptionCardDate,\n";
            _commandLine += "   	HandleInsurance = @HandleInsurance,\n";
            _commandLine += "	MunicipalityName = @MunicipalityName,\n";
            _commandLine += "	HealthGroup = @HealthGroup,\n";
            _commandLine += "	NoThanksToTreatment = @NoThanksToTreatment,\n";
            _commandLine += "	Fylke = @Fylke,\n";
            _commandLine += "	OrthoRefund = @OrthoRefund,\n";
            _commandLine += "	CountryCode = @CountryCode,\n";
            _commandLine += "	School_ID = @School_ID,\n";
            _commandLine += "	Class = @Class,\n";
            _commandLine += "	ClassDate = @ClassDate,\n";
            _commandLine += "	AcceptsSMSSalesOffers = @AcceptsSMSSalesOffers,\n";
            _commandLine += "	PRIVILIXImport = @PRIVILIXImport,\n";
            _commandLine += "	ImportedFromPRIVILIX = @ImportedFromPRIVILIX,\n";
            _commandLine += "	SchoolDistrictArea = @SchoolDistrictArea,\n";
            _commandLine += "	SchoolDistrictDescription = @SchoolDistrictDescription\n";
            _commandLine += "\n";
            _commandLine += "	WHERE ActorID = @PatientID\n";
            _commandLine += "	end\n";
            _commandLine += "	\n";
            _commandLine += "	else begin\n";
            _commandLine += "	INSERT INTO NoPatientActor ([ActorID], [NSBStatus], [NSBRullenr], [MarriedTo], [MarriedDate], [NTH], [SpecialDisease],  \n";
            _commandLine += "			 [FreePrescriptionCardDate], [HandleInsurance], [MunicipalityName], [HealthGroup],\n";
            // The INSERT grows to 23 columns and 23 values; the three new columns follow
            // PRIVILIXImport in both lists.
            _commandLine += "			 [NoThanksTotreatment], [Fylke], OrthoRefund, CountryCode, School_ID, Class,ClassDate,AcceptsSMSSalesOffers,PRIVILIXImport, \n";
            _commandLine += "			 ImportedFromPRIVILIX, SchoolDistrictArea, SchoolDistrictDescription) \n";
            _commandLine += "	VALUES(@PatientID,\n";
            _commandLine += "		@NSBStatus,\n";
            _commandLine += "		@NSBRullenr,\n";
            _commandLine += "		@MarriedTo,\n";
            _commandLine += "		@MarriedDate,\n";
            _commandLine += "		@NTH,\n";
            _commandLine += "		@SpecialDecease,		\n";
            _commandLine += "		@FreePrescriptionCardDate,\n";
            _commandLine += "		@HandleInsurance,\n";
            _commandLine += "		@MunicipalityName,\n";
            _commandLine += "		@HealthGroup,\n";
            _commandLine += "		@NoThanksToTreatment,\n";
            _commandLine += "		@Fylke,\n";
            _commandLine += "		@OrthoRefund, @CountryCode, @School_ID, @Class, @ClassDate,@AcceptsSMSSalesOffers,@PRIVILIXImport, \n";
            _commandLine += "		@ImportedFromPRIVILIX, @SchoolDistrictArea, @SchoolDistrictDescription)\n";
            _commandLine += "	end\n";
            // MainActor receives only the four identity-number parameters; the test-number and
            // address-protection fields are written only by InsertPatientNo3082.
            _commandLine += "   UPDATE MainActor SET HasDNumber = @HasDNumber, HasHNumber = @HasHNumber, HasFHNumber = @HasFHNumber, FHNumber = @FHNumber WHERE ActorId = @PatientID \n";
            _commandLine += "	Exec SelectPatientByID @PatientID \n";
            _commandLine += "	RETURN\n";

            result.CommandLine = _commandLine;

            return result;
        }

        /// <summary>
        /// Begins at 2742, the end number of UpdatePatientNo2742, and ends at 2795; this definition
        /// adds FreeCardCheckDate.
        /// </summary>
        [OpusDB("UpdatePatientNo", 489, OpusAppVer.Opus71, 2742, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2795)]
        public SP UpdatePatientNo2795()
        {
            var result = new SP("UpdatePatientNo", OpusAppVer.Opus71, 2742, "", OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2795);
            _commandLine = "";
            _commandLine += "  CREATE PROCEDURE dbo.UpdatePatientNo\n";
            _commandLine += "\n";
            _commandLine += "(\n";
            _commandLine += "	@PatientID int,\n";
            _commandLine += "	@NSBStatus tinyint,\n";
            _commandLine += "	@NSBRullenr varchar(6),\n";
            _commandLine += "	@MarriedTo varchar(30),\n";
            _commandLine += "	@MarriedDate DateTime,\n";
            _commandLine += "	@NTH bit,\n";
            _commandLine += "	@SpecialDecease bit,\n";
            _commandLine += "	@FreePrescriptionCardDate DateTime,\n";
            // Unlike InsertPatientNo3082, @FreeCardCheckDate has no default here, so every call
            // must pass it, even as NULL; the parameter count rises to 28.
            _commandLine += "	@FreeCardCheckDate DateTime,\n";
            _commandLine += "	@HandleInsurance bit,\n";
            _commandLine += "	@MunicipalityName varchar(50),\n";
            _commandLine += "	@HealthGroup varchar(2),\n";
            _commandLine += "	@NoThanksToTreatment bit,\n";
            _commandLine += "	@Fylke varchar(50),\n";
            _commandLine += "	@OrthoRefund tinyint, \n";
            _commandLine += "	@CountryCode varchar(2), \n";
            _commandLine += "	@School_ID int,\n";
            _commandLine += "	@Class varchar(3),\n";
            _commandLine += "	@ClassDate DateTime, \n";
            _commandLine += "	@AcceptsSMSSalesOffers bit, \n";
            _commandLine += "	@HasDNumber bit,\n";
            _commandLine += "	@HasHNumber bit,\n";
            _commandLine += "	@HasFHNumber bit,\n";
            _commandLine += "	@FHNumber varchar(11),\n";
            _commandLine += "	@PRIVILIXImport bit,\n";
            _commandLine += "	@ImportedFromPRIVILIX bit,\n";
            _commandLine += "	@SchoolDistrictArea varchar(20),\n";
            _commandLine += "	@SchoolDistrictDescription varchar(50)\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "	/* SET NOCOUNT ON */\n";
            _commandLine += "	\n";
            _commandLine += "	if exists (select ActorID from NOPatientActor where  ActorID = @PatientID) begin\n";
            _commandLine += "	\n";
            _commandLine += "	UPDATE NoPatientActor\n";
            _commandLine += "	SET\n";
            _commandLine += "	NSBStatus = @NSBStatus,\n";
            _commandLine += "	NSBRullenr = @NSBRullenr,\n";
            _commandLine += "	MarriedTo = @MarriedTo,\n";
            _commandLine += "	MarriedDate = @MarriedDate,\n";
            _commandLine += "	NTH = @NTH,\n";
            _commandLine += "	SpecialDisease = @SpecialDecease,\n";
            _commandLine += " 	FreePrescriptionCardDate = @FreePrescriptionCardDate,\n";
            // FreeCardCheckDate is overwritten on every update, so passing NULL clears a date
            // stored earlier.
            _commandLine += " 	FreeCardCheckDate = @FreeCardCheckDate,\n";
            _commandLine += "   HandleInsurance = @HandleInsurance,\n";
            _commandLine += "	MunicipalityName = @MunicipalityName,\n";
            _commandLine += "	HealthGroup = @HealthGroup,\n";
            _commandLine += "	NoThanksToTreatment = @NoThanksToTreatment,\n";
            _commandLine += "	Fylke = @Fylke,\n";
            _commandLine += "	OrthoRefund = @OrthoRefund,\n";
            _commandLine += "	CountryCode = @CountryCode,\n";
            _commandLine += "	School_ID = @School_ID,\n";
            _commandLine += "	Class = @Class,\n";
            _commandLine += "	ClassDate = @ClassDate,\n";
            _commandLine += "	AcceptsSMSSalesOffers = @AcceptsSMSSalesOffers,\n";
            _commandLine += "	PRIVILIXImport = @PRIVILIXImport,\n";
            _commandLine += "	ImportedFromPRIVILIX = @ImportedFromPRIVILIX,\n";
            _commandLine += "	SchoolDistrictArea = @SchoolDistrictArea,\n";
            _commandLine += "	SchoolDistrictDescription = @SchoolDistrictDescription\n";
            _commandLine += "\n";
            _commandLine += "	WHERE ActorID = @PatientID\n";
            _commandLine += "	end\n";
            _commandLine += "	\n";
            _commandLine += "	else begin\n";
            _commandLine += "	INSERT INTO NoPatientActor ([ActorID], [NSBStatus], [NSBRullenr], [MarriedTo], [MarriedDate], [NTH], [SpecialDisease],  \n";
            // FreeCardCheckDate sits right after FreePrescriptionCardDate here, and
            // @FreeCardCheckDate right after @FreePrescriptionCardDate in VALUES, giving 24
            // columns and 24 values in matching positions.
            _commandLine += "			 [FreePrescriptionCardDate], FreeCardCheckDate, [HandleInsurance], [MunicipalityName], [HealthGroup],\n";
            _commandLine += "			 [NoThanksTotreatment], [Fylke], OrthoRefund, CountryCode, School_ID, Class,ClassDate,AcceptsSMSSalesOffers,PRIVILIXImport, \n";
            _commandLine += "			 ImportedFromPRIVILIX, SchoolDistrictArea, SchoolDistrictDescription) \n";
            _commandLine += "	VALUES(@PatientID,\n";
            _commandLine += "		@NSBStatus,\n";
            _commandLine += "		@NSBRullenr,\n";
            _commandLine += "		@MarriedTo,\n";
            _commandLine += "		@MarriedDate,\n";
            _commandLine += "		@NTH,\n";
            _commandLine += "		@SpecialDecease,		\n";
            _commandLine += "		@FreePrescriptionCardDate,\n";
            _commandLine += "		@FreeCardCheckDate,\n";
            _commandLine += "		@HandleInsurance,\n";
            _commandLine += "		@MunicipalityName,\n";
            _commandLine += "		@HealthGroup,\n";
            _commandLine += "		@NoThanksToTreatment,\n";
            _commandLine += "		@Fylke,\n";
            _commandLine += "		@OrthoRefund, @CountryCode, @School_ID, @Class, @ClassDate,@AcceptsSMSSalesOffers,@PRIVILIXImport, \n";
            _commandLine += "		@ImportedFromPRIVILIX, @SchoolDistrictArea, @SchoolDistrictDescription)\n";
            _commandLine += "	end\n";
            // Because this runs after the if/else, the identity-number fields are written whether
            // the NoPatientActor row was updated or inserted.
            _commandLine += "   UPDATE MainActor SET HasDNumber = @HasDNumber, HasHNumber = @HasHNumber, HasFHNumber = @HasFHNumber, FHNumber = @FHNumber WHERE ActorId = @PatientID \n";
            _commandLine += "	Exec SelectPatientByID @PatientID \n";
            _commandLine += "	RETURN\n";

            // _commandLine is not cleared after this assignment; it keeps this text until the next
            // builder resets it.
            result.CommandLine = _commandLine;

            return result;
        }
    }
}
