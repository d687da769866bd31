/*
 * Builds the T-SQL text of the dbo.InsertPatientNo stored procedure for six successive builds of
 * OpusAppVer.Opus71, one method per build. Each method creates an SP object, clears and refills
 * the shared _commandLine field with a CREATE PROCEDURE statement, copies that text into
 * sp.CommandLine and returns the SP. The OpusDB attributes chain the builds: each method's first
 * build number is the previous method's second, from 2810 up to 3049. Every generated procedure
 * inserts one NoPatientActor row, then updates identity flags on the matching MainActor row, then
 * runs SelectPatientByID for the same patient.
 */
using System;
using OPUS.Main;

namespace OPUS.DataAccess
{
	internal partial class OpusSP
	{
		/// <summary>
		/// Sets OP-4 changes for release Opus 7.1.
		/// </summary>
		/// Modules: Patient Register (Pasientregister)
		/// <returns> The stored procedure </returns>
		[OpusDB("InsertPatientNo", 486, OpusAppVer.Opus71, 2810, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2874)]
		public SP InsertPatientNo2874()
		{
			// The name and the build pair 2810 to 2874 passed here match the OpusDB attribute
			// above. This constructor form also takes the end version and build, which
			// InsertPatientNo2982 and the builders after it leave out.
			SP sp = new SP("InsertPatientNo", OpusAppVer.Opus71, 2810,
				"Stored procedure to insert Norwegian patient data",
				OpusAppVer.Opus71, 2874);

			// _commandLine is a field shared by the builder methods of this partial class, so it
			// is reset before appending; without the reset, text left from an earlier call would
			// stay in front of this CREATE statement.
			this._commandLine = "";

			// The text holds only a CREATE statement, so SQL Server accepts it only where no
			// dbo.InsertPatientNo exists when it runs. Each appended piece ends in a newline so
			// the generated lines stay apart.
			this._commandLine += " CREATE PROCEDURE dbo.InsertPatientNo   (   \n";
			// @PatientID is used three times: as ActorID of the new NoPatientActor row, as the key
			// of the MainActor update, and as the argument of SelectPatientByID.
			this._commandLine += "	@PatientID int,   \n";
			// @NSBStatus and @OrthoRefund are tinyint, so SQL Server rejects values outside 0 to
			// 255; passing 300, for example, raises an overflow error.
			this._commandLine += "	@NSBStatus tinyint,   \n";
			this._commandLine += "	@NSBRullenr varchar(6),   \n";
			this._commandLine += "	@MarriedTo varchar(30),   \n";
			this._commandLine += "	@MarriedDate DateTime,   \n";
			this._commandLine += "	@NTH bit,   \n";
			// @SpecialDecease is written to the column SpecialDisease; the parameter name and the
			// column name differ, so keep each as it is when editing.
			this._commandLine += "	@SpecialDecease bit,   \n";
			this._commandLine += "	@FreePrescriptionCardDate DateTime,  \n";
			// Parameters that declare a default, like = NULL here, may be left out by the caller.
			// Parameters without one, such as @FreePrescriptionCardDate just above, must be passed
			// or SQL Server rejects the call.
			this._commandLine += "	@FreeCardCheckDate DateTime = NULL,  \n";
			this._commandLine += "	@HandleInsurance bit,   \n";
			this._commandLine += "	@MunicipalityName varchar(50),   \n";
			this._commandLine += "	@HealthGroup varchar(2),    \n";
			this._commandLine += "	@NoThanksToTreatment bit,  \n";
			this._commandLine += "	@Fylke varchar(50),\n";
			this._commandLine += "	@OrthoRefund tinyint, \n";
			// @CountryCode is varchar(2) in this build, and InsertPatientNo3049 widens it to
			// varchar(3). SQL Server cuts a longer string argument down to the declared length
			// without an error, so a three-letter code passed here keeps only its first two
			// letters.
			this._commandLine += "	@CountryCode varchar(2),\n";
			// @School_ID, @Class and @ClassDate have no default and must be supplied, although
			// NULL may be passed for them explicitly.
			this._commandLine += "	@School_ID int,\n";
			this._commandLine += "	@Class varchar(3),\n";
			this._commandLine += "	@ClassDate DateTime,\n";
			this._commandLine += "	@AcceptsSMSSalesOffers bit = NULL,\n";
			// The four identity parameters starting here have no default, so every caller must
			// supply them. They are not inserted into NoPatientActor; they feed the MainActor
			// update.
			this._commandLine += "	@HasDNumber bit,\n";
			this._commandLine += "	@HasHNumber bit,\n";
			this._commandLine += "	@HasFHNumber bit,\n";
			this._commandLine += "	@FHNumber varchar(11),\n";
			this._commandLine += "	@PRIVILIXImport bit = 0, \n";
			this._commandLine += "	@ImportedFromPRIVILIX bit = 0, \n";
			this._commandLine += "	@SchoolDistrictArea varchar(20) = NULL,\n";
			this._commandLine += "	@SchoolDistrictDescription varchar(50) = NULL, \n";
			// @HasTestNumber is the last parameter, so it carries no trailing comma; adding a
			// parameter after it means adding a comma here too.
			this._commandLine += "	@HasTestNumber bit = 0\n";
			this._commandLine += "\n";
			// SET NOCOUNT ON sits inside a T-SQL comment and is not executed. As a result, the row
			// counts of the INSERT and the UPDATE reach the client ahead of the SelectPatientByID
			// result set.
			this._commandLine += ")  AS  /* SET NOCOUNT ON */    \n";
			// Columns and VALUES are matched by position: the 24 column names here pair in order
			// with the 24 parameters in the VALUES list. A column added to one list must go in the
			// same position in the other.
			this._commandLine += "	INSERT INTO NoPatientActor ([ActorID], [NSBStatus], [NSBRullenr], [MarriedTo], [MarriedDate], [NTH], [SpecialDisease], \n";
			this._commandLine += "		[FreePrescriptionCardDate], FreeCardCheckDate, [HandleInsurance],  [MunicipalityName],  [HealthGroup], \n";
			this._commandLine += "		[NoThanksToTreatment], [Fylke], OrthoRefund, CountryCode, School_ID, Class, ClassDate, AcceptsSMSSalesOffers,PRIVILIXImport, \n";
			this._commandLine += "		ImportedFromPRIVILIX, SchoolDistrictArea, SchoolDistrictDescription) \n";
			// @PatientID fills ActorID, which ties the NoPatientActor row to the MainActor row
			// that the UPDATE targets.
			this._commandLine += "	VALUES(@PatientID,   @NSBStatus,   @NSBRullenr,   @MarriedTo,   @MarriedDate,   @NTH,   @SpecialDecease,  \n";
			this._commandLine += "		@FreePrescriptionCardDate, @FreeCardCheckDate, @HandleInsurance, @MunicipalityName,   \n";
			this._commandLine += "		@HealthGroup,   @NoThanksToTreatment,  @Fylke, @OrthoRefund, @CountryCode, @School_ID, @Class, @ClassDate, @AcceptsSMSSalesOffers,@PRIVILIXImport, \n";
			this._commandLine += "		@ImportedFromPRIVILIX, @SchoolDistrictArea, @SchoolDistrictDescription) \n";
			// SelectPatientByID runs after the NoPatientActor row exists and after the MainActor
			// UPDATE below, so its result set shows the MainActor flags of this call.
			// HasDNumber, HasHNumber, HasFHNumber, FHNumber and HasTestNumber are stored on
			// MainActor, not NoPatientActor. They take effect only if a MainActor row with ActorId
			// = @PatientID already exists; otherwise the UPDATE touches zero rows and does not
			// fail.
			this._commandLine += "   UPDATE MainActor SET HasDNumber = @HasDNumber, HasHNumber = @HasHNumber, HasFHNumber = @HasFHNumber, FHNumber = @FHNumber, HasTestNumber = @HasTestNumber WHERE ActorId = @PatientID \n";
			this._commandLine += "Exec SelectPatientByID @PatientID  \n";
			
			// Only this assignment puts the built text on the SP; returning before it would not
			// give the caller this procedure text.
			sp.CommandLine = this._commandLine;
			return sp;
		}

		/// <summary>
		/// Sets OP-4 changes for release Opus 7.1.
		/// </summary>
		/// Modules: Patient Register (Pasientregister)
		/// <returns> The stored procedure </returns>
		[OpusDB("InsertPatientNo", 486, OpusAppVer.Opus71, 2874, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2941)]
		public SP InsertPatientNo2941()
		{
			// Builds run from 2874, where InsertPatientNo2874 ends, up to 2941, matching the
			// attribute above.
			SP sp = new SP("InsertPatientNo", OpusAppVer.Opus71, 2874,
				"Stored procedure to insert Norwegian patient data",
				OpusAppVer.Opus71, 2941);

			// The reset is needed for the same reason as in InsertPatientNo2874, because the field
			// is shared between these builders.
			this._commandLine = "";

			// This is the same statement as build 2874, except for the added @HasTestNumber65
			// parameter and its column in the MainActor update.
			this._commandLine += " CREATE PROCEDURE dbo.InsertPatientNo   (   \n";
			this._commandLine += "	@PatientID int,   \n";
			this._commandLine += "	@NSBStatus tinyint,   \n";
			this._commandLine += "	@NSBRullenr varchar(6),   \n";
			this._commandLine += "	@MarriedTo varchar(30),   \n";
			this._commandLine += "	@MarriedDate DateTime,   \n";
			this._commandLine += "	@NTH bit,   \n";
			this._commandLine += "	@SpecialDecease bit,   \n";
			this._commandLine += "	@FreePrescriptionCardDate DateTime,  \n";
			this._commandLine += "	@FreeCardCheckDate DateTime = NULL,  \n";
			this._commandLine += "	@HandleInsurance bit,   \n";
			this._commandLine += "	@MunicipalityName varchar(50),   \n";
			this._commandLine += "	@HealthGroup varchar(2),    \n";
			this._commandLine += "	@NoThanksToTreatment bit,  \n";
			this._commandLine += "	@Fylke varchar(50),\n";
			this._commandLine += "	@OrthoRefund tinyint, \n";
			this._commandLine += "	@CountryCode varchar(2),\n";
			this._commandLine += "	@School_ID int,\n";
			this._commandLine += "	@Class varchar(3),\n";
			this._commandLine += "	@ClassDate DateTime,\n";
			this._commandLine += "	@AcceptsSMSSalesOffers bit = NULL,\n";
			this._commandLine += "	@HasDNumber bit,\n";
			this._commandLine += "	@HasHNumber bit,\n";
			this._commandLine += "	@HasFHNumber bit,\n";
			this._commandLine += "	@FHNumber varchar(11),\n";
			this._commandLine += "	@PRIVILIXImport bit = 0, \n";
			this._commandLine += "	@ImportedFromPRIVILIX bit = 0, \n";
			this._commandLine += "	@SchoolDistrictArea varchar(20) = NULL,\n";
			this._commandLine += "	@SchoolDistrictDescription varchar(50) = NULL, \n";
			// This line now ends in a comma because @HasTestNumber65 follows it.
			this._commandLine += "	@HasTestNumber bit = 0, \n";
			// @HasTestNumber65 defaults to 0. Callers written for build 2874 that do not pass it
			// still work, and their calls set HasTestNumber65 to 0 on the MainActor row.
			this._commandLine += "	@HasTestNumber65 bit = 0\n";
			this._commandLine += "\n";
			this._commandLine += ")  AS  /* SET NOCOUNT ON */    \n";
			this._commandLine += "	INSERT INTO NoPatientActor ([ActorID], [NSBStatus], [NSBRullenr], [MarriedTo], [MarriedDate], [NTH], [SpecialDisease], \n";
			this._commandLine += "		[FreePrescriptionCardDate], FreeCardCheckDate, [HandleInsurance],  [MunicipalityName],  [HealthGroup], \n";
			this._commandLine += "		[NoThanksToTreatment], [Fylke], OrthoRefund, CountryCode, School_ID, Class, ClassDate, AcceptsSMSSalesOffers,PRIVILIXImport, \n";
			this._commandLine += "		ImportedFromPRIVILIX, SchoolDistrictArea, SchoolDistrictDescription) \n";
			this._commandLine += "	VALUES(@PatientID,   @NSBStatus,   @NSBRullenr,   @MarriedTo,   @MarriedDate,   @NTH,   @SpecialDecease,  \n";
			this._commandLine += "		@FreePrescriptionCardDate, @FreeCardCheckDate, @HandleInsurance, @MunicipalityName,   \n";
			this._commandLine += "		@HealthGroup,   @NoThanksToTreatment,  @Fylke, @OrthoRefund, @CountryCode, @School_ID, @Class, @ClassDate, @AcceptsSMSSalesOffers,@PRIVILIXImport, \n";
			this._commandLine += "		@ImportedFromPRIVILIX, @SchoolDistrictArea, @SchoolDistrictDescription) \n";
			// The UPDATE still changes only an existing MainActor row whose ActorId equals
			// @PatientID; HasTestNumber65 is the added column.
			this._commandLine += "   UPDATE MainActor SET HasDNumber = @HasDNumber, HasHNumber = @HasHNumber, HasFHNumber = @HasFHNumber, FHNumber = @FHNumber, HasTestNumber = @HasTestNumber, HasTestNumber65 = @HasTestNumber65 WHERE ActorId = @PatientID \n";
			this._commandLine += "Exec SelectPatientByID @PatientID  \n";
			
			sp.CommandLine = this._commandLine;
			return sp;
		}

		/// <summary>
		/// Sets OP-4 changes for release Opus 7.1.
		/// </summary>
		/// Modules: Patient Register (Pasientregister)
		/// <returns> The stored procedure </returns>
		[OpusDB("InsertPatientNo", 486, OpusAppVer.Opus71, 2941, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2957)]
		public SP InsertPatientNo2957()
		{
			// The build pair 2941 to 2957 continues the chain from InsertPatientNo2941.
			SP sp = new SP("InsertPatientNo", OpusAppVer.Opus71, 2941,
				"Stored procedure to insert Norwegian patient data",
				OpusAppVer.Opus71, 2957);

			this._commandLine = "";

			this._commandLine += " CREATE PROCEDURE dbo.InsertPatientNo   (   \n";
			this._commandLine += "	@PatientID int,   \n";
			this._commandLine += "	@NSBStatus tinyint,   \n";
			this._commandLine += "	@NSBRullenr varchar(6),   \n";
			this._commandLine += "	@MarriedTo varchar(30),   \n";
			this._commandLine += "	@MarriedDate DateTime,   \n";
			this._commandLine += "	@NTH bit,   \n";
			this._commandLine += "	@SpecialDecease bit,   \n";
			this._commandLine += "	@FreePrescriptionCardDate DateTime,  \n";
			this._commandLine += "	@FreeCardCheckDate DateTime = NULL,  \n";
			this._commandLine += "	@HandleInsurance bit,   \n";
			this._commandLine += "	@MunicipalityName varchar(50),   \n";
			this._commandLine += "	@HealthGroup varchar(2),    \n";
			this._commandLine += "	@NoThanksToTreatment bit,  \n";
			this._commandLine += "	@Fylke varchar(50),\n";
			this._commandLine += "	@OrthoRefund tinyint, \n";
			this._commandLine += "	@CountryCode varchar(2),\n";
			this._commandLine += "	@School_ID int,\n";
			this._commandLine += "	@Class varchar(3),\n";
			this._commandLine += "	@ClassDate DateTime,\n";
			this._commandLine += "	@AcceptsSMSSalesOffers bit = NULL,\n";
			this._commandLine += "	@HasDNumber bit,\n";
			this._commandLine += "	@HasHNumber bit,\n";
			this._commandLine += "	@HasFHNumber bit,\n";
			this._commandLine += "	@FHNumber varchar(11),\n";
			this._commandLine += "	@PRIVILIXImport bit = 0, \n";
			this._commandLine += "	@ImportedFromPRIVILIX bit = 0, \n";
			this._commandLine += "	@SchoolDistrictArea varchar(20) = NULL,\n";
			this._commandLine += "	@SchoolDistrictDescription varchar(50) = NULL, \n";
			this._commandLine += "	@HasTestNumber bit = 0, \n";
			this._commandLine += "	@HasTestNumber65 bit = 0,\n";
			// @AddressProtection has no default in this build, so every call must pass it, and
			// calls written for build 2941 that omit it fail. InsertPatientNo2982 adds = NULL.
			this._commandLine += "	@AddressProtection tinyint\n";
			this._commandLine += "\n";
			this._commandLine += ")  AS  /* SET NOCOUNT ON */    \n";
			this._commandLine += "	INSERT INTO NoPatientActor ([ActorID], [NSBStatus], [NSBRullenr], [MarriedTo], [MarriedDate], [NTH], [SpecialDisease], \n";
			this._commandLine += "		[FreePrescriptionCardDate], FreeCardCheckDate, [HandleInsurance],  [MunicipalityName],  [HealthGroup], \n";
			this._commandLine += "		[NoThanksToTreatment], [Fylke], OrthoRefund, CountryCode, School_ID, Class, ClassDate, AcceptsSMSSalesOffers,PRIVILIXImport, \n";
			this._commandLine += "		ImportedFromPRIVILIX, SchoolDistrictArea, SchoolDistrictDescription) \n";
			this._commandLine += "	VALUES(@PatientID,   @NSBStatus,   @NSBRullenr,   @MarriedTo,   @MarriedDate,   @NTH,   @SpecialDecease,  \n";
			this._commandLine += "		@FreePrescriptionCardDate, @FreeCardCheckDate, @HandleInsurance, @MunicipalityName,   \n";
			this._commandLine += "		@HealthGroup,   @NoThanksToTreatment,  @Fylke, @OrthoRefund, @CountryCode, @School_ID, @Class, @ClassDate, @AcceptsSMSSalesOffers,@PRIVILIXImport, \n";
			this._commandLine += "		@ImportedFromPRIVILIX, @SchoolDistrictArea, @SchoolDistrictDescription) \n";
			// AddressProtection is written on MainActor together with the other identity flags,
			// not into NoPatientActor.
			this._commandLine += "   UPDATE MainActor SET HasDNumber = @HasDNumber, HasHNumber = @HasHNumber, HasFHNumber = @HasFHNumber, FHNumber = @FHNumber, HasTestNumber = @HasTestNumber, HasTestNumber65 = @HasTestNumber65, AddressProtection = @AddressProtection WHERE ActorId = @PatientID \n";
			this._commandLine += "Exec SelectPatientByID @PatientID  \n";
			
			sp.CommandLine = this._commandLine;
			return sp;
		}

		/// <summary>
		/// Sets OP-4 changes for release Opus 7.1.
		/// </summary>
		/// Modules: Patient Register (Pasientregister)
		/// <returns> The stored procedure </returns>
		[OpusDB("InsertPatientNo", 486, OpusAppVer.Opus71, 2957, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2982)]
		public SP InsertPatientNo2982()
		{
			// Unlike the three builders above, this call passes only the name, version, start
			// build and description. The end of the build pair (2957 to 2982) appears only in the
			// OpusDB attribute.
			SP sp = new SP("InsertPatientNo", OpusAppVer.Opus71, 2957,
				"Stored procedure to insert Norwegian patient data");

			this._commandLine = "";

			// Apart from the default added to @AddressProtection, this text is the same as build
			// 2957.
			this._commandLine += " CREATE PROCEDURE dbo.InsertPatientNo   (   \n";
			this._commandLine += "	@PatientID int,   \n";
			this._commandLine += "	@NSBStatus tinyint,   \n";
			this._commandLine += "	@NSBRullenr varchar(6),   \n";
			this._commandLine += "	@MarriedTo varchar(30),   \n";
			this._commandLine += "	@MarriedDate DateTime,   \n";
			this._commandLine += "	@NTH bit,   \n";
			this._commandLine += "	@SpecialDecease bit,   \n";
			this._commandLine += "	@FreePrescriptionCardDate DateTime,  \n";
			this._commandLine += "	@FreeCardCheckDate DateTime = NULL,  \n";
			this._commandLine += "	@HandleInsurance bit,   \n";
			this._commandLine += "	@MunicipalityName varchar(50),   \n";
			this._commandLine += "	@HealthGroup varchar(2),    \n";
			this._commandLine += "	@NoThanksToTreatment bit,  \n";
			this._commandLine += "	@Fylke varchar(50),\n";
			this._commandLine += "	@OrthoRefund tinyint, \n";
			this._commandLine += "	@CountryCode varchar(2),\n";
			this._commandLine += "	@School_ID int,\n";
			this._commandLine += "	@Class varchar(3),\n";
			this._commandLine += "	@ClassDate DateTime,\n";
			this._commandLine += "	@AcceptsSMSSalesOffers bit = NULL,\n";
			this._commandLine += "	@HasDNumber bit,\n";
			this._commandLine += "	@HasHNumber bit,\n";
			this._commandLine += "	@HasFHNumber bit,\n";
			this._commandLine += "	@FHNumber varchar(11),\n";
			this._commandLine += "	@PRIVILIXImport bit = 0, \n";
			this._commandLine += "	@ImportedFromPRIVILIX bit = 0, \n";
			this._commandLine += "	@SchoolDistrictArea varchar(20) = NULL,\n";
			this._commandLine += "	@SchoolDistrictDescription varchar(50) = NULL, \n";
			this._commandLine += "	@HasTestNumber bit = 0, \n";
			this._commandLine += "	@HasTestNumber65 bit = 0,\n";
			// With = NULL the parameter becomes optional. A call that leaves it out writes NULL to
			// MainActor.AddressProtection, replacing any value already stored there for that
			// actor.
			this._commandLine += "	@AddressProtection tinyint = NULL\n";
			this._commandLine += "\n";
			this._commandLine += ")  AS  /* SET NOCOUNT ON */    \n";
			this._commandLine += "	INSERT INTO NoPatientActor ([ActorID], [NSBStatus], [NSBRullenr], [MarriedTo], [MarriedDate], [NTH], [SpecialDisease], \n";
			this._commandLine += "		[FreePrescriptionCardDate], FreeCardCheckDate, [HandleInsurance],  [MunicipalityName],  [HealthGroup], \n";
			this._commandLine += "		[NoThanksToTreatment], [Fylke], OrthoRefund, CountryCode, School_ID, Class, ClassDate, AcceptsSMSSalesOffers,PRIVILIXImport, \n";
			this._commandLine += "		ImportedFromPRIVILIX, SchoolDistrictArea, SchoolDistrictDescription) \n";
			this._commandLine += "	VALUES(@PatientID,   @NSBStatus,   @NSBRullenr,   @MarriedTo,   @MarriedDate,   @NTH,   @SpecialDecease,  \n";
			this._commandLine += "		@FreePrescriptionCardDate, @FreeCardCheckDate, @HandleInsurance, @MunicipalityName,   \n";
			this._commandLine += "		@HealthGroup,   @NoThanksToTreatment,  @Fylke, @OrthoRefund, @CountryCode, @School_ID, @Class, @ClassDate, @AcceptsSMSSalesOffers,@PRIVILIXImport, \n";
			this._commandLine += "		@ImportedFromPRIVILIX, @SchoolDistrictArea, @SchoolDistrictDescription) \n";
			this._commandLine += "   UPDATE MainActor SET HasDNumber = @HasDNumber, HasHNumber = @HasHNumber, HasFHNumber = @HasFHNumber, FHNumber = @FHNumber, HasTestNumber = @HasTestNumber, HasTestNumber65 = @HasTestNumber65, AddressProtection = @AddressProtection WHERE ActorId = @PatientID \n";
			this._commandLine += "Exec SelectPatientByID @PatientID  \n";
			
			sp.CommandLine = this._commandLine;
			return sp;
		}

		/// <summary>
		/// Changes for OP6
		/// </summary>
		/// Modules: Patient Register (Pasientregister)
		/// <returns> The stored procedure </returns>
		[OpusDB("InsertPatientNo", 486, OpusAppVer.Opus71, 2982, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2987)]
		public SP InsertPatientNo2987()
		{
			// The build pair 2982 to 2987 uses the same three-value constructor form as
			// InsertPatientNo2982.
			SP sp = new SP("InsertPatientNo", OpusAppVer.Opus71, 2982,
				"Stored procedure to insert Norwegian patient data");

			this._commandLine = "";

			this._commandLine += " CREATE PROCEDURE dbo.InsertPatientNo   (   \n";
			this._commandLine += "	@PatientID int,   \n";
			this._commandLine += "	@NSBStatus tinyint,   \n";
			this._commandLine += "	@NSBRullenr varchar(6),   \n";
			this._commandLine += "	@MarriedTo varchar(30),   \n";
			this._commandLine += "	@MarriedDate DateTime,   \n";
			this._commandLine += "	@NTH bit,   \n";
			this._commandLine += "	@SpecialDecease bit,   \n";
			this._commandLine += "	@FreePrescriptionCardDate DateTime,  \n";
			this._commandLine += "	@FreeCardCheckDate DateTime = NULL,  \n";
			this._commandLine += "	@HandleInsurance bit,   \n";
			this._commandLine += "	@MunicipalityName varchar(50),   \n";
			this._commandLine += "	@HealthGroup varchar(2),    \n";
			this._commandLine += "	@NoThanksToTreatment bit,  \n";
			this._commandLine += "	@Fylke varchar(50),\n";
			this._commandLine += "	@OrthoRefund tinyint, \n";
			this._commandLine += "	@CountryCode varchar(2),\n";
			this._commandLine += "	@School_ID int,\n";
			this._commandLine += "	@Class varchar(3),\n";
			this._commandLine += "	@ClassDate DateTime,\n";
			this._commandLine += "	@AcceptsSMSSalesOffers bit = NULL,\n";
			this._commandLine += "	@HasDNumber bit,\n";
			this._commandLine += "	@HasHNumber bit,\n";
			this._commandLine += "	@HasFHNumber bit,\n";
			this._commandLine += "	@FHNumber varchar(11),\n";
			this._commandLine += "	@PRIVILIXImport bit = 0, \n";
			this._commandLine += "	@ImportedFromPRIVILIX bit = 0, \n";
			this._commandLine += "	@SchoolDistrictArea varchar(20) = NULL,\n";
			this._commandLine += "	@SchoolDistrictDescription varchar(50) = NULL, \n";
			this._commandLine += "	@HasTestNumber bit = 0, \n";
			this._commandLine += "	@HasTestNumber65 bit = 0,\n";
			// The comma here makes room for the seven citizenship and residence-permit parameters
			// that follow.
			this._commandLine += "	@AddressProtection tinyint = NULL, \n";
			// Each added parameter has a default: the bits and the permit type default to 0, and
			// the dates to NULL. Calls written for build 2982 therefore keep working and store
			// those defaults in NoPatientActor.
			this._commandLine += "	@HasCitizenship bit = 0, \n";
			this._commandLine += "	@CitizenshipFrom DateTime = NULL, \n";
			this._commandLine += "	@CitizenshipTo DateTime = NULL, \n";
			this._commandLine += "	@HasResidencePermit bit = 0, \n";
			this._commandLine += "	@ResidencePermitType int = 0, \n";
			this._commandLine += "	@ResidencePermitFrom DateTime = NULL, \n";
			this._commandLine += "	@ResidencePermitTo DateTime = NULL \n";
			this._commandLine += "\n";
			this._commandLine += ")  AS  /* SET NOCOUNT ON */    \n";
			this._commandLine += "	INSERT INTO NoPatientActor ([ActorID], [NSBStatus], [NSBRullenr], [MarriedTo], [MarriedDate], [NTH], [SpecialDisease], \n";
			this._commandLine += "		[FreePrescriptionCardDate], FreeCardCheckDate, [HandleInsurance],  [MunicipalityName],  [HealthGroup], \n";
			this._commandLine += "		[NoThanksToTreatment], [Fylke], OrthoRefund, CountryCode, School_ID, Class, ClassDate, AcceptsSMSSalesOffers,PRIVILIXImport, \n";
			// SchoolDistrictDescription now ends in a comma because seven columns follow it.
			this._commandLine += "		ImportedFromPRIVILIX, SchoolDistrictArea, SchoolDistrictDescription, \n";
			// These seven columns must stay in the same order as the seven parameters on the
			// second VALUES line below. For example, ResidencePermitType, the fifth column, pairs
			// with @ResidencePermitType, the fifth parameter.
			this._commandLine += "		HasCitizenship, CitizenshipFrom, CitizenshipTo, HasResidencePermit, ResidencePermitType, ResidencePermitFrom, ResidencePermitTo ) \n";
			this._commandLine += "	VALUES(@PatientID,   @NSBStatus,   @NSBRullenr,   @MarriedTo,   @MarriedDate,   @NTH,   @SpecialDecease,  \n";
			this._commandLine += "		@FreePrescriptionCardDate, @FreeCardCheckDate, @HandleInsurance, @MunicipalityName,   \n";
			this._commandLine += "		@HealthGroup,   @NoThanksToTreatment,  @Fylke, @OrthoRefund, @CountryCode, @School_ID, @Class, @ClassDate, @AcceptsSMSSalesOffers,@PRIVILIXImport, \n";
			this._commandLine += "		@ImportedFromPRIVILIX, @SchoolDistrictArea, @SchoolDistrictDescription, \n";
			this._commandLine += "		@HasCitizenship, @CitizenshipFrom, @CitizenshipTo, @HasResidencePermit, @ResidencePermitType, @ResidencePermitFrom, @ResidencePermitTo ) \n";
			// The MainActor update is the same as in build 2982; the citizenship and permit data
			// go only to NoPatientActor.
			this._commandLine += "   UPDATE MainActor SET HasDNumber = @HasDNumber, HasHNumber = @HasHNumber, HasFHNumber = @HasFHNumber, FHNumber = @FHNumber, HasTestNumber = @HasTestNumber, HasTestNumber65 = @HasTestNumber65, AddressProtection = @AddressProtection WHERE ActorId = @PatientID \n";
			this._commandLine += "Exec SelectPatientByID @PatientID  \n";
			
			sp.CommandLine = this._commandLine;
			return sp;
		}
		
		/// <summary>
		/// Changes for OP6
		/// Changes NOT NULL on countryCode
		/// </summary>
		/// Modules: Patient Register (Pasientregister)
		/// <returns> The stored procedure </returns>
		[OpusDB("InsertPatientNo", 486, OpusAppVer.Opus71, 2987, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 3049)]
		public SP InsertPatientNo3049()
		{
			// The build pair 2987 to 3049 again uses the three-value constructor form.
			SP sp = new SP("InsertPatientNo", OpusAppVer.Opus71, 2987,
				"Stored procedure to insert Norwegian patient data");

			this._commandLine = "";

			// Only the @CountryCode declaration differs from build 2987.
			this._commandLine += " CREATE PROCEDURE dbo.InsertPatientNo   (   \n";
			this._commandLine += "	@PatientID int,   \n";
			this._commandLine += "	@NSBStatus tinyint,   \n";
			this._commandLine += "	@NSBRullenr varchar(6),   \n";
			this._commandLine += "	@MarriedTo varchar(30),   \n";
			this._commandLine += "	@MarriedDate DateTime,   \n";
			this._commandLine += "	@NTH bit,   \n";
			this._commandLine += "	@SpecialDecease bit,   \n";
			this._commandLine += "	@FreePrescriptionCardDate DateTime,  \n";
			this._commandLine += "	@FreeCardCheckDate DateTime = NULL,  \n";
			this._commandLine += "	@HandleInsurance bit,   \n";
			this._commandLine += "	@MunicipalityName varchar(50),   \n";
			this._commandLine += "	@HealthGroup varchar(2),    \n";
			this._commandLine += "	@NoThanksToTreatment bit,  \n";
			this._commandLine += "	@Fylke varchar(50),\n";
			this._commandLine += "	@OrthoRefund tinyint, \n";
			// @CountryCode goes from varchar(2) with no default to varchar(3) = NULL. Callers may
			// now omit it, and NULL is then inserted into NoPatientActor.CountryCode; whether that
			// column accepts NULL is decided by the table, not by this text.
			this._commandLine += "	@CountryCode varchar(3) = NULL,\n";
			this._commandLine += "	@School_ID int,\n";
			this._commandLine += "	@Class varchar(3),\n";
			this._commandLine += "	@ClassDate DateTime,\n";
			this._commandLine += "	@AcceptsSMSSalesOffers bit = NULL,\n";
			this._commandLine += "	@HasDNumber bit,\n";
			this._commandLine += "	@HasHNumber bit,\n";
			this._commandLine += "	@HasFHNumber bit,\n";
			this._commandLine += "	@FHNumber varchar(11),\n";
			this._commandLine += "	@PRIVILIXImport bit = 0, \n";
			this._commandLine += "	@ImportedFromPRIVILIX bit = 0, \n";
			this._commandLine += "	@SchoolDistrictArea varchar(20) = NULL,\n";
			this._commandLine += "	@SchoolDistrictDescription varchar(50) = NULL, \n";
			this._commandLine += "	@HasTestNumber bit = 0, \n";
			this._commandLine += "	@HasTestNumber65 bit = 0,\n";
			this._commandLine += "	@AddressProtection tinyint = NULL, \n";
			this._commandLine += "	@HasCitizenship bit = 0, \n";
			this._commandLine += "	@CitizenshipFrom DateTime = NULL, \n";
			this._commandLine += "	@CitizenshipTo DateTime = NULL, \n";
			this._commandLine += "	@HasResidencePermit bit = 0, \n";
			this._commandLine += "	@ResidencePermitType int = 0, \n";
			this._commandLine += "	@ResidencePermitFrom DateTime = NULL, \n";
			this._commandLine += "	@ResidencePermitTo DateTime = NULL \n";
			this._commandLine += "\n";
			this._commandLine += ")  AS  /* SET NOCOUNT ON */    \n";
			this._commandLine += "	INSERT INTO NoPatientActor ([ActorID], [NSBStatus], [NSBRullenr], [MarriedTo], [MarriedDate], [NTH], [SpecialDisease], \n";
			this._commandLine += "		[FreePrescriptionCardDate], FreeCardCheckDate, [HandleInsurance],  [MunicipalityName],  [HealthGroup], \n";
			this._commandLine += "		[NoThanksToTreatment], [Fylke], OrthoRefund, CountryCode, School_ID, Class, ClassDate, AcceptsSMSSalesOffers,PRIVILIXImport, \n";
			this._commandLine += "		ImportedFromPRIVILIX, SchoolDistrictArea, SchoolDistrictDescription, \n";
			this._commandLine += "		HasCitizenship, CitizenshipFrom, CitizenshipTo, HasResidencePermit, ResidencePermitType, ResidencePermitFrom, ResidencePermitTo ) \n";
			this._commandLine += "	VALUES(@PatientID,   @NSBStatus,   @NSBRullenr,   @MarriedTo,   @MarriedDate,   @NTH,   @SpecialDecease,  \n";
			this._commandLine += "		@FreePrescriptionCardDate, @FreeCardCheckDate, @HandleInsurance, @MunicipalityName,   \n";
			this._commandLine += "		@HealthGroup,   @NoThanksToTreatment,  @Fylke, @OrthoRefund, @CountryCode, @School_ID, @Class, @ClassDate, @AcceptsSMSSalesOffers,@PRIVILIXImport, \n";
			this._commandLine += "		@ImportedFromPRIVILIX, @SchoolDistrictArea, @SchoolDistrictDescription, \n";
			// These values pair by position with the seven citizenship and permit columns named
			// above, so the two lists must change together.
			this._commandLine += "		@HasCitizenship, @CitizenshipFrom, @CitizenshipTo, @HasResidencePermit, @ResidencePermitType, @ResidencePermitFrom, @ResidencePermitTo ) \n";
			this._commandLine += "   UPDATE MainActor SET HasDNumber = @HasDNumber, HasHNumber = @HasHNumber, HasFHNumber = @HasFHNumber, FHNumber = @FHNumber, HasTestNumber = @HasTestNumber, HasTestNumber65 = @HasTestNumber65, AddressProtection = @AddressProtection WHERE ActorId = @PatientID \n";
			this._commandLine += "Exec SelectPatientByID @PatientID  \n";
			
			sp.CommandLine = this._commandLine;
			return sp;
		}
	}
}
