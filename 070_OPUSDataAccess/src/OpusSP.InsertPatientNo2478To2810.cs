using System;
using OPUS.Main;

namespace OPUS.DataAccess
{
	/// <summary>
	/// Summary description for OpusSP.
	/// </summary>
	internal partial class OpusSP
	{

		/************************************************************************/
		// The following stored procedures have been modified and created after: OPUS (7.1) 2475	base version.
		/************************************************************************/

		[OpusDB("InsertPatientNo", 486, OpusAppVer.Opus71,2475,OPUS.Main.OpusBuild.General,OpusAppVer.Opus71, 2478)]
		public SP InsertPatientNo2478()
		{
			/*
				We need to keep the stored procedure names, versions and building database version this applies to.
				Developer name, date of creation, additional notes and a copyright notice can be added
				*/
			SP insertPatientNo2478 = new SP("InsertPatientNo", OpusAppVer.Opus71, 2475, "", OpusAppVer.Opus71, 2478);
			// The procedure text is built afresh in the shared _commandLine field, so it must be
			// reset before appending; otherwise text left from another SP method would be prefixed
			// to this one.
			_commandLine = "";
            _commandLine = "";
            // The script is CREATE PROCEDURE, not ALTER, so whatever applies it has to drop the
            // earlier InsertPatientNo first, or SQL Server rejects the create because the name
            // already exists.
            _commandLine += " CREATE PROCEDURE dbo.InsertPatientNo   (   \n";
            // No parameter in this version has a default, so every caller must pass all
            // twenty-three values, including the four MainActor ones at the end.
            _commandLine += "	@PatientID int,   \n";
            _commandLine += "	@NSBStatus tinyint,   \n";
            // When SQL Server binds a longer string to a varchar(n) parameter, it cuts the value
            // to n characters without an error. A 7-character value passed here is stored as its
            // first 6 characters.
            _commandLine += "	@NSBRullenr varchar(6),   \n";
            _commandLine += "	@MarriedTo varchar(30),   \n";
            _commandLine += "	@MarriedDate DateTime,   \n";
            _commandLine += "	@NTH bit,   \n";
            // The parameter is spelled SpecialDecease, but it fills the SpecialDisease column.
            // Callers bind by the parameter name, so renaming it breaks every caller even though
            // the column stays the same.
            _commandLine += "	@SpecialDecease bit,   \n";
            _commandLine += "	@FreePrescriptionCardDate DateTime,  \n";
            _commandLine += "	@HandleInsurance bit,   \n";
            _commandLine += "	@MunicipalityName varchar(50),   \n";
            _commandLine += "	@HealthGroup varchar(2),    \n";
            _commandLine += "	@NoThanksToTreatment bit,  \n";
            _commandLine += "	@Fylke varchar(50),\n";
            _commandLine += "	@OrthoRefund tinyint, \n";
            _commandLine += "	@CountryCode varchar(2),\n";
            _commandLine += "	@School_ID int,\n";
            _commandLine += "	@Class varchar(3),\n";
            _commandLine += "	@ClassDate DateTime,\n";
            _commandLine += "	@AcceptsSMSSalesOffers bit,\n";
            // These four values do not go into NoPatientActor. The UPDATE at the end writes them
            // to MainActor for the same ActorId.
            _commandLine += "	@HasDNumber bit,\n";
            _commandLine += "	@HasHNumber bit,\n";
            _commandLine += "	@HasFHNumber bit,\n";
            _commandLine += "	@FHNumber varchar(11)\n";
            _commandLine += "\n";
            // SET NOCOUNT ON sits inside a SQL comment, so it has no effect. Each INSERT and
            // UPDATE still sends its row count back to the client along with the result set.
            _commandLine += ")  AS  /* SET NOCOUNT ON */    \n";
            // The column list and the VALUES list below are matched by position. Adding or moving
            // a column means changing both lists at the same place.
            _commandLine += "	INSERT INTO NoPatientActor ([ActorID], [NSBStatus], [NSBRullenr], [MarriedTo], [MarriedDate], [NTH], [SpecialDisease], \n";
            _commandLine += "		[FreePrescriptionCardDate], [HandleInsurance],  [MunicipalityName],  [HealthGroup], \n";
            _commandLine += "		[NoThanksToTreatment], [Fylke], OrthoRefund, CountryCode, School_ID, Class, ClassDate, AcceptsSMSSalesOffers)   \n";
            _commandLine += "	VALUES(@PatientID,   @NSBStatus,   @NSBRullenr,   @MarriedTo,   @MarriedDate,   @NTH,   @SpecialDecease,  \n";
            _commandLine += "		  @FreePrescriptionCardDate,   @HandleInsurance,  @MunicipalityName,   \n";
            _commandLine += "		@HealthGroup,   @NoThanksToTreatment,  @Fylke, @OrthoRefund, @CountryCode, @School_ID, @Class, @ClassDate, @AcceptsSMSSalesOffers)   \n";
            // SelectPatientByID runs after the MainActor UPDATE, so the result set it returns
            // already holds the flags of this call.
            // If no MainActor row has ActorId = @PatientID, this UPDATE changes nothing and raises
            // no error.
            _commandLine += "   UPDATE MainActor SET HasDNumber = @HasDNumber, HasHNumber = @HasHNumber, HasFHNumber = @HasFHNumber, FHNumber = @FHNumber WHERE ActorId = @PatientID \n";
            _commandLine += "Exec SelectPatientByID @PatientID  \n";
			insertPatientNo2478.CommandLine = _commandLine;
			/*
				CommandLine can be written inside the function or the CommandLine property can be used.
				*/
			return insertPatientNo2478;
		}


						/// <summary>
				/// This procedure has been updated to set the PRIVILIXImport bit on the the NoPatientActor tabel
				/// This is part of the new customer version of opus 
				/// It has to be updated when the NoPatientActor gets a new column for the OPUS CS Version 
				/// this value will have to be added as a parameter
				/// </summary>
				/// <returns></returns>
		[OpusDB("InsertPatientNo", 486, OpusAppVer.Opus71,2478,OPUS.Main.OpusBuild.General,OpusAppVer.Opus71, 2490)]
		public SP InsertPatientNo2490()
		{
			/*
				We need to keep the stored procedure names, versions and building database version this applies to.
				Developer name, date of creation, additional notes and a copyright notice can be added
				*/
			SP insertPatientNo2490 = new SP("InsertPatientNo", OpusAppVer.Opus71, 2478, "", OpusAppVer.Opus71, 2490);
			// The new text replaces the whole procedure. Each version repeats every earlier
			// parameter instead of adding only what changed.
			_commandLine = "";
            _commandLine += " CREATE PROCEDURE dbo.InsertPatientNo   (   \n";
            _commandLine += "	@PatientID int,   \n";
            _commandLine += "	@NSBStatus tinyint,   \n";
            _commandLine += "	@NSBRullenr varchar(6),   \n";
            _commandLine += "	@MarriedTo varchar(30),   \n";
            _commandLine += "	@MarriedDate DateTime,   \n";
            _commandLine += "	@NTH bit,   \n";
            _commandLine += "	@SpecialDecease bit,   \n";
            _commandLine += "	@FreePrescriptionCardDate DateTime,  \n";
            _commandLine += "	@HandleInsurance bit,   \n";
            _commandLine += "	@MunicipalityName varchar(50),   \n";
            _commandLine += "	@HealthGroup varchar(2),    \n";
            _commandLine += "	@NoThanksToTreatment bit,  \n";
            _commandLine += "	@Fylke varchar(50),\n";
            _commandLine += "	@OrthoRefund tinyint, \n";
            _commandLine += "	@CountryCode varchar(2),\n";
            _commandLine += "	@School_ID int,\n";
            _commandLine += "	@Class varchar(3),\n";
            _commandLine += "	@ClassDate DateTime,\n";
            _commandLine += "	@AcceptsSMSSalesOffers bit,\n";
            _commandLine += "	@HasDNumber bit,\n";
            _commandLine += "	@HasHNumber bit,\n";
            _commandLine += "	@HasFHNumber bit,\n";
            _commandLine += "	@FHNumber varchar(11),\n";
            // PRIVILIXImport comes last and has no default in this version. Callers written for build
            // 2478 must now pass it or the call fails.
            _commandLine += "	@PRIVILIXImport bit\n";
            _commandLine += "\n";
            _commandLine += ")  AS  /* SET NOCOUNT ON */    \n";
            _commandLine += "	INSERT INTO NoPatientActor ([ActorID], [NSBStatus], [NSBRullenr], [MarriedTo], [MarriedDate], [NTH], [SpecialDisease], \n";
            _commandLine += "		[FreePrescriptionCardDate], [HandleInsurance],  [MunicipalityName],  [HealthGroup], \n";
            // PRIVILIXImport is added at the end of both the column list and the VALUES list, which
            // keeps their positions matched.
            _commandLine += "		[NoThanksToTreatment], [Fylke], OrthoRefund, CountryCode, School_ID, Class, ClassDate, AcceptsSMSSalesOffers,PRIVILIXImport)   \n";
            _commandLine += "	VALUES(@PatientID,   @NSBStatus,   @NSBRullenr,   @MarriedTo,   @MarriedDate,   @NTH,   @SpecialDecease,  \n";
            _commandLine += "		  @FreePrescriptionCardDate,   @HandleInsurance,  @MunicipalityName,   \n";
            _commandLine += "		@HealthGroup,   @NoThanksToTreatment,  @Fylke, @OrthoRefund, @CountryCode, @School_ID, @Class, @ClassDate, @AcceptsSMSSalesOffers,@PRIVILIXImport)   \n";
            _commandLine += "   UPDATE MainActor SET HasDNumber = @HasDNumber, HasHNumber = @HasHNumber, HasFHNumber = @HasFHNumber, FHNumber = @FHNumber WHERE ActorId = @PatientID \n";
            _commandLine += "Exec SelectPatientByID @PatientID  \n";
			insertPatientNo2490.CommandLine = _commandLine;
			/*
				CommandLine can be written inside the function or the CommandLine property can be used.
				*/
			return insertPatientNo2490;
		}


				/// <summary>
				/// This procedure has been updated to make AcceptsSMSSalesOffers to be nullable. 
				/// In this way default value on the table wont give any problems.
				/// </summary>
				/// <returns></returns>
		[OpusDB("InsertPatientNo", 486, OpusAppVer.Opus71,2490,OPUS.Main.OpusBuild.General,OpusAppVer.Opus71, 2546)]
		public SP InsertPatientNo2546()
		{
			/*
				We need to keep the stored procedure names, versions and building database version this applies to.
				Developer name, date of creation, additional notes and a copyright notice can be added
				*/
			SP insertPatientNo2546 = new SP("InsertPatientNo", OpusAppVer.Opus71, 2490, "", OpusAppVer.Opus71, 2546);
			// The attribute range runs from build 2490 to 2546 and starts where the previous
			// version ends. The upgrade chain depends on these ranges joining without gaps.
			_commandLine = "";
            _commandLine += " CREATE PROCEDURE dbo.InsertPatientNo   (   \n";
            _commandLine += "	@PatientID int,   \n";
            _commandLine += "	@NSBStatus tinyint,   \n";
            _commandLine += "	@NSBRullenr varchar(6),   \n";
            _commandLine += "	@MarriedTo varchar(30),   \n";
            _commandLine += "	@MarriedDate DateTime,   \n";
            _commandLine += "	@NTH bit,   \n";
            _commandLine += "	@SpecialDecease bit,   \n";
            _commandLine += "	@FreePrescriptionCardDate DateTime,  \n";
            _commandLine += "	@HandleInsurance bit,   \n";
            _commandLine += "	@MunicipalityName varchar(50),   \n";
            _commandLine += "	@HealthGroup varchar(2),    \n";
            _commandLine += "	@NoThanksToTreatment bit,  \n";
            _commandLine += "	@Fylke varchar(50),\n";
            _commandLine += "	@OrthoRefund tinyint, \n";
            _commandLine += "	@CountryCode varchar(2),\n";
            _commandLine += "	@School_ID int,\n";
            _commandLine += "	@Class varchar(3),\n";
            _commandLine += "	@ClassDate DateTime,\n";
            // With a NULL default, a caller can leave this parameter out. The INSERT then stores
            // NULL in AcceptsSMSSalesOffers, because passing NULL explicitly does not fall back to
            // the table's column default.
            _commandLine += "	@AcceptsSMSSalesOffers bit = NULL,\n";
            _commandLine += "	@HasDNumber bit,\n";
            _commandLine += "	@HasHNumber bit,\n";
            _commandLine += "	@HasFHNumber bit,\n";
            _commandLine += "	@FHNumber varchar(11),\n";
            // With a default of 0, callers from before build 2490 that never pass PRIVILIXImport still
            // work and store 0.
            _commandLine += "	@PRIVILIXImport bit = 0\n";
            _commandLine += "\n";
            _commandLine += ")  AS  /* SET NOCOUNT ON */    \n";
            _commandLine += "	INSERT INTO NoPatientActor ([ActorID], [NSBStatus], [NSBRullenr], [MarriedTo], [MarriedDate], [NTH], [SpecialDisease], \n";
            _commandLine += "		[FreePrescriptionCardDate], [HandleInsurance],  [MunicipalityName],  [HealthGroup], \n";
            _commandLine += "		[NoThanksToTreatment], [Fylke], OrthoRefund, CountryCode, School_ID, Class, ClassDate, AcceptsSMSSalesOffers,PRIVILIXImport)   \n";
            _commandLine += "	VALUES(@PatientID,   @NSBStatus,   @NSBRullenr,   @MarriedTo,   @MarriedDate,   @NTH,   @SpecialDecease,  \n";
            _commandLine += "		  @FreePrescriptionCardDate,   @HandleInsurance,  @MunicipalityName,   \n";
            _commandLine += "		@HealthGroup,   @NoThanksToTreatment,  @Fylke, @OrthoRefund, @CountryCode, @School_ID, @Class, @ClassDate, @AcceptsSMSSalesOffers,@PRIVILIXImport)   \n";
            _commandLine += "   UPDATE MainActor SET HasDNumber = @HasDNumber, HasHNumber = @HasHNumber, HasFHNumber = @HasFHNumber, FHNumber = @FHNumber WHERE ActorId = @PatientID \n";
            _commandLine += "Exec SelectPatientByID @PatientID  \n";
			insertPatientNo2546.CommandLine = _commandLine;
			/*
				CommandLine can be written inside the function or the CommandLine property can be used.
				*/
			return insertPatientNo2546;
		}

			/// <summary>
			/// This procedure has been changed so the correct information from the schooldata (SchoolDistrictArea and SchoolDistrictDescription) and
			/// from the ImportedPRIVILIX (from the PRIVILIX web service call) will get save to the NoPatientActor table every time a Norwegian patient is save/update.
			/// </summary>
			/// <returns></returns>
		[OpusDB("InsertPatientNo", 486, OpusAppVer.Opus71,2546,OPUS.Main.OpusBuild.General,OpusAppVer.Opus71,2554)]
		public SP InsertPatientNo2554()
		{
			/*
				We need to keep the stored procedure names, versions and building database version this applies to.
				Developer name, date of creation, additional notes and a copyright notice can be added
				*/
			SP insertPatientNo2554 = new SP("InsertPatientNo", OpusAppVer.Opus71,2546, "", OpusAppVer.Opus71, 2554);
			// This version keeps every earlier parameter and default, and adds three PRIVILIX and
			// school-district values at the end.
			_commandLine = "";
            _commandLine += " CREATE PROCEDURE dbo.InsertPatientNo   (   \n";
            _commandLine += "	@PatientID int,   \n";
            _commandLine += "	@NSBStatus tinyint,   \n";
            _commandLine += "	@NSBRullenr varchar(6),   \n";
            _commandLine += "	@MarriedTo varchar(30),   \n";
            _commandLine += "	@MarriedDate DateTime,   \n";
            _commandLine += "	@NTH bit,   \n";
            _commandLine += "	@SpecialDecease bit,   \n";
            _commandLine += "	@FreePrescriptionCardDate DateTime,  \n";
            _commandLine += "	@HandleInsurance bit,   \n";
            _commandLine += "	@MunicipalityName varchar(50),   \n";
            _commandLine += "	@HealthGroup varchar(2),    \n";
            _commandLine += "	@NoThanksToTreatment bit,  \n";
            _commandLine += "	@Fylke varchar(50),\n";
            _commandLine += "	@OrthoRefund tinyint, \n";
            _commandLine += "	@CountryCode varchar(2),\n";
            _commandLine += "	@School_ID int,\n";
            _commandLine += "	@Class varchar(3),\n";
            _commandLine += "	@ClassDate DateTime,\n";
            _commandLine += "	@AcceptsSMSSalesOffers bit = NULL,\n";
            _commandLine += "	@HasDNumber bit,\n";
            _commandLine += "	@HasHNumber bit,\n";
            _commandLine += "	@HasFHNumber bit,\n";
            _commandLine += "	@FHNumber varchar(11),\n";
            _commandLine += "	@PRIVILIXImport bit = 0, \n";
            // ImportedFromPRIVILIX defaults to 0, so a caller that leaves it out records the patient as
            // not imported.
            _commandLine += "	@ImportedFromPRIVILIX bit = 0, \n";
            // SchoolDistrictArea and SchoolDistrictDescription have no default here. Every caller
            // of build 2554 must supply both, even if the value is NULL.
            _commandLine += "	@SchoolDistrictArea varchar(20),\n";
            _commandLine += "	@SchoolDistrictDescription varchar(50)\n";
            _commandLine += "\n";
            _commandLine += ")  AS  /* SET NOCOUNT ON */    \n";
            _commandLine += "	INSERT INTO NoPatientActor ([ActorID], [NSBStatus], [NSBRullenr], [MarriedTo], [MarriedDate], [NTH], [SpecialDisease], \n";
            _commandLine += "		[FreePrescriptionCardDate], [HandleInsurance],  [MunicipalityName],  [HealthGroup], \n";
            _commandLine += "		[NoThanksToTreatment], [Fylke], OrthoRefund, CountryCode, School_ID, Class, ClassDate, AcceptsSMSSalesOffers,PRIVILIXImport, \n";
            // The three new columns are appended after PRIVILIXImport in the same order as the VALUES
            // entries below.
            _commandLine += "		ImportedFromPRIVILIX, SchoolDistrictArea, SchoolDistrictDescription) \n";
            _commandLine += "	VALUES(@PatientID,   @NSBStatus,   @NSBRullenr,   @MarriedTo,   @MarriedDate,   @NTH,   @SpecialDecease,  \n";
            _commandLine += "		@FreePrescriptionCardDate,   @HandleInsurance,  @MunicipalityName,   \n";
            _commandLine += "		@HealthGroup,   @NoThanksToTreatment,  @Fylke, @OrthoRefund, @CountryCode, @School_ID, @Class, @ClassDate, @AcceptsSMSSalesOffers,@PRIVILIXImport, \n";
            _commandLine += "		@ImportedFromPRIVILIX, @SchoolDistrictArea, @SchoolDistrictDescription) \n";
            _commandLine += "   UPDATE MainActor SET HasDNumber = @HasDNumber, HasHNumber = @HasHNumber, HasFHNumber = @HasFHNumber, FHNumber = @FHNumber WHERE ActorId = @PatientID \n";
            _commandLine += "Exec SelectPatientByID @PatientID  \n";
			insertPatientNo2554.CommandLine = _commandLine;
			/*
				CommandLine can be written inside the function or the CommandLine property can be used.
				*/
			return insertPatientNo2554;
		}

		/// <summary>
		/// This version runs from 2554 to 2742. Its only change is giving the two school-district
		/// parameters a NULL default.
		/// </summary>
		[OpusDB("InsertPatientNo", 486, OpusAppVer.Opus71,2554,OPUS.Main.OpusBuild.General,OpusAppVer.Opus71, 2742)]
		public SP InsertPatientNo2742()
		{
			/*
				We need to keep the stored procedure names, versions and building database version this applies to.
				Developer name, date of creation, additional notes and a copyright notice can be added
				*/
			SP insertPatientNo2742 = new SP("InsertPatientNo", OpusAppVer.Opus71, 2554, "", OpusAppVer.Opus71, 2742);
			_commandLine = "";
            _commandLine += " CREATE PROCEDURE dbo.InsertPatientNo   (   \n";
            _commandLine += "	@PatientID int,   \n";
            _commandLine += "	@NSBStatus tinyint,   \n";
            _commandLine += "	@NSBRullenr varchar(6),   \n";
            _commandLine += "	@MarriedTo varchar(30),   \n";
            _commandLine += "	@MarriedDate DateTime,   \n";
            _commandLine += "	@NTH bit,   \n";
            _commandLine += "	@SpecialDecease bit,   \n";
            _commandLine += "	@FreePrescriptionCardDate DateTime,  \n";
            _commandLine += "	@HandleInsurance bit,   \n";
            _commandLine += "	@MunicipalityName varchar(50),   \n";
            _commandLine += "	@HealthGroup varchar(2),    \n";
            _commandLine += "	@NoThanksToTreatment bit,  \n";
            _commandLine += "	@Fylke varchar(50),\n";
            _commandLine += "	@OrthoRefund tinyint, \n";
            _commandLine += "	@CountryCode varchar(2),\n";
            _commandLine += "	@School_ID int,\n";
            _commandLine += "	@Class varchar(3),\n";
            _commandLine += "	@ClassDate DateTime,\n";
            _commandLine += "	@AcceptsSMSSalesOffers bit = NULL,\n";
            _commandLine += "	@HasDNumber bit,\n";
            _commandLine += "	@HasHNumber bit,\n";
            _commandLine += "	@HasFHNumber bit,\n";
            _commandLine += "	@FHNumber varchar(11),\n";
            _commandLine += "	@PRIVILIXImport bit = 0, \n";
            _commandLine += "	@ImportedFromPRIVILIX bit = 0, \n";
            // With a default of NULL, callers may leave out both school-district values, and the
            // columns are then stored as NULL.
            _commandLine += "	@SchoolDistrictArea varchar(20) = NULL,\n";
            _commandLine += "	@SchoolDistrictDescription varchar(50) = NULL\n";
            _commandLine += "\n";
            _commandLine += ")  AS  /* SET NOCOUNT ON */    \n";
            _commandLine += "	INSERT INTO NoPatientActor ([ActorID], [NSBStatus], [NSBRullenr], [MarriedTo], [MarriedDate], [NTH], [SpecialDisease], \n";
            _commandLine += "		[FreePrescriptionCardDate], [HandleInsurance],  [MunicipalityName],  [HealthGroup], \n";
            _commandLine += "		[NoThanksToTreatment], [Fylke], OrthoRefund, CountryCode, School_ID, Class, ClassDate, AcceptsSMSSalesOffers,PRIVILIXImport, \n";
            _commandLine += "		ImportedFromPRIVILIX, SchoolDistrictArea, SchoolDistrictDescription) \n";
            _commandLine += "	VALUES(@PatientID,   @NSBStatus,   @NSBRullenr,   @MarriedTo,   @MarriedDate,   @NTH,   @SpecialDecease,  \n";
            _commandLine += "		@FreePrescriptionCardDate,   @HandleInsurance,  @MunicipalityName,   \n";
            _commandLine += "		@HealthGroup,   @NoThanksToTreatment,  @Fylke, @OrthoRefund, @CountryCode, @School_ID, @Class, @ClassDate, @AcceptsSMSSalesOffers,@PRIVILIXImport, \n";
            _commandLine += "		@ImportedFromPRIVILIX, @SchoolDistrictArea, @SchoolDistrictDescription) \n";
            _commandLine += "   UPDATE MainActor SET HasDNumber = @HasDNumber, HasHNumber = @HasHNumber, HasFHNumber = @HasFHNumber, FHNumber = @FHNumber WHERE ActorId = @PatientID \n";
            _commandLine += "Exec SelectPatientByID @PatientID  \n";
			insertPatientNo2742.CommandLine = _commandLine;
			// This version returns the SP without any further changes. Its upgrade range and its
			// text alone define it.
			return insertPatientNo2742;
		}

        /// <summary>
        /// Changes: 
        /// 1) Added a new parameter called @FreeCardCheckDate
        /// and added this value to the insertstatement for the NoPatientActor table.
        /// </summary>
        /// <returns></returns>
        [OpusDB("InsertPatientNo", 486, OpusAppVer.Opus71, 2742, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2758)]
        public SP InsertPatientNo2758()
        {
            /*
				We need to keep the stored procedure names, versions and building database version this applies to.
				Developer name, date of creation, additional notes and a copyright notice can be added
				*/
            SP insertPatientNo2758 = new SP("InsertPatientNo", OpusAppVer.Opus71, 2742, "", OpusAppVer.Opus71, 2758);
            // This version inserts FreeCardCheckDate right after FreePrescriptionCardDate in the
            // parameters, the column list and the VALUES list.
            _commandLine = "";
            _commandLine += " CREATE PROCEDURE dbo.InsertPatientNo   (   \n";
            _commandLine += "	@PatientID int,   \n";
            _commandLine += "	@NSBStatus tinyint,   \n";
            _commandLine += "	@NSBRullenr varchar(6),   \n";
            _commandLine += "	@MarriedTo varchar(30),   \n";
            _commandLine += "	@MarriedDate DateTime,   \n";
            _commandLine += "	@NTH bit,   \n";
            _commandLine += "	@SpecialDecease bit,   \n";
            _commandLine += "	@FreePrescriptionCardDate DateTime,  \n";
            // This parameter has no default. Callers must pass FreeCardCheckDate for the call to
            // succeed in build 2758.
            _commandLine += "	@FreeCardCheckDate DateTime,  \n";
            _commandLine += "	@HandleInsurance bit,   \n";
            _commandLine += "	@MunicipalityName varchar(50),   \n";
            _commandLine += "	@HealthGroup varchar(2),    \n";
            _commandLine += "	@NoThanksToTreatment bit,  \n";
            _commandLine += "	@Fylke varchar(50),\n";
            _commandLine += "	@OrthoRefund tinyint, \n";
            _commandLine += "	@CountryCode varchar(2),\n";
            _commandLine += "	@School_ID int,\n";
            _commandLine += "	@Class varchar(3),\n";
            _commandLine += "	@ClassDate DateTime,\n";
            _commandLine += "	@AcceptsSMSSalesOffers bit = NULL,\n";
            _commandLine += "	@HasDNumber bit,\n";
            _commandLine += "	@HasHNumber bit,\n";
            _commandLine += "	@HasFHNumber bit,\n";
            _commandLine += "	@FHNumber varchar(11),\n";
            _commandLine += "	@PRIVILIXImport bit = 0, \n";
            _commandLine += "	@ImportedFromPRIVILIX bit = 0, \n";
            _commandLine += "	@SchoolDistrictArea varchar(20) = NULL,\n";
            _commandLine += "	@SchoolDistrictDescription varchar(50) = NULL\n";
            _commandLine += "\n";
            _commandLine += ")  AS  /* SET NOCOUNT ON */    \n";
            _commandLine += "	INSERT INTO NoPatientActor ([ActorID], [NSBStatus], [NSBRullenr], [MarriedTo], [MarriedDate], [NTH], [SpecialDisease], \n";
            // FreeCardCheckDate sits second in this line and in the matching VALUES line. The two
            // positions must stay aligned.
            _commandLine += "		[FreePrescriptionCardDate], FreeCardCheckDate, [HandleInsurance],  [MunicipalityName],  [HealthGroup], \n";
            _commandLine += "		[NoThanksToTreatment], [Fylke], OrthoRefund, CountryCode, School_ID, Class, ClassDate, AcceptsSMSSalesOffers,PRIVILIXImport, \n";
            _commandLine += "		ImportedFromPRIVILIX, SchoolDistrictArea, SchoolDistrictDescription) \n";
            _commandLine += "	VALUES(@PatientID,   @NSBStatus,   @NSBRullenr,   @MarriedTo,   @MarriedDate,   @NTH,   @SpecialDecease,  \n";
            _commandLine += "		@FreePrescriptionCardDate, @FreeCardCheckDate, @HandleInsurance, @MunicipalityName,   \n";
            _commandLine += "		@HealthGroup,   @NoThanksToTreatment,  @Fylke, @OrthoRefund, @CountryCode, @School_ID, @Class, @ClassDate, @AcceptsSMSSalesOffers,@PRIVILIXImport, \n";
            _commandLine += "		@ImportedFromPRIVILIX, @SchoolDistrictArea, @SchoolDistrictDescription) \n";
            _commandLine += "   UPDATE MainActor SET HasDNumber = @HasDNumber, HasHNumber = @HasHNumber, HasFHNumber = @HasFHNumber, FHNumber = @FHNumber WHERE ActorId = @PatientID \n";
            _commandLine += "Exec SelectPatientByID @PatientID  \n";
            insertPatientNo2758.CommandLine = _commandLine;
            /*
				CommandLine can be written inside the function or the CommandLine property can be used.
				*/
            return insertPatientNo2758;
        }


        /// <summary>
        /// This version runs from 2758 to 2795. It differs from the previous one only in the
        /// FreeCardCheckDate default and in the non-empty description passed to SP.
        /// </summary>
        [OpusDB(
            "InsertPatientNo", 486, OpusAppVer.Opus71, 2758, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2795)]
        public SP InsertPatientNo2795()
        {
            /*
				We need to keep the stored procedure names, versions and building database version this applies to.
				Developer name, date of creation, additional notes and a copyright notice can be added
				*/
            SP insertPatientNo2795 = new SP("InsertPatientNo", OpusAppVer.Opus71, 2758, "Stored procedure to insert Norwegian patient data", OpusAppVer.Opus71, 2795);
            _commandLine = "";
            _commandLine += " CREATE PROCEDURE dbo.InsertPatientNo   (   \n";
            _commandLine += "	@PatientID int,   \n";
            _commandLine += "	@NSBStatus tinyint,   \n";
            _commandLine += "	@NSBRullenr varchar(6),   \n";
            _commandLine += "	@MarriedTo varchar(30),   \n";
            _commandLine += "	@MarriedDate DateTime,   \n";
            _commandLine += "	@NTH bit,   \n";
            _commandLine += "	@SpecialDecease bit,   \n";
            _commandLine += "	@FreePrescriptionCardDate DateTime,  \n";
            // A NULL default lets callers that do not know the check date leave it out, and the
            // column is then stored as NULL.
            _commandLine += "	@FreeCardCheckDate DateTime = NULL,  \n";
            _commandLine += "	@HandleInsurance bit,   \n";
            _commandLine += "	@MunicipalityName varchar(50),   \n";
            _commandLine += "	@HealthGroup varchar(2),    \n";
            _commandLine += "	@NoThanksToTreatment bit,  \n";
            _commandLine += "	@Fylke varchar(50),\n";
            _commandLine += "	@OrthoRefund tinyint, \n";
            _commandLine += "	@CountryCode varchar(2),\n";
            _commandLine += "	@School_ID int,\n";
            _commandLine += "	@Class varchar(3),\n";
            _commandLine += "	@ClassDate DateTime,\n";
            _commandLine += "	@AcceptsSMSSalesOffers bit = NULL,\n";
            _commandLine += "	@HasDNumber bit,\n";
            _commandLine += "	@HasHNumber bit,\n";
            _commandLine += "	@HasFHNumber bit,\n";
            _commandLine += "	@FHNumber varchar(11),\n";
            _commandLine += "	@PRIVILIXImport bit = 0, \n";
            _commandLine += "	@ImportedFromPRIVILIX bit = 0, \n";
            _commandLine += "	@SchoolDistrictArea varchar(20) = NULL,\n";
            _commandLine += "	@SchoolDistrictDescription varchar(50) = NULL\n";
            _commandLine += "\n";
            _commandLine += ")  AS  /* SET NOCOUNT ON */    \n";
            _commandLine += "	INSERT INTO NoPatientActor ([ActorID], [NSBStatus], [NSBRullenr], [MarriedTo], [MarriedDate], [NTH], [SpecialDisease], \n";
            _commandLine += "		[FreePrescriptionCardDate], FreeCardCheckDate, [HandleInsurance],  [MunicipalityName],  [HealthGroup], \n";
            _commandLine += "		[NoThanksToTreatment], [Fylke], OrthoRefund, CountryCode, School_ID, Class, ClassDate, AcceptsSMSSalesOffers,PRIVILIXImport, \n";
            _commandLine += "		ImportedFromPRIVILIX, SchoolDistrictArea, SchoolDistrictDescription) \n";
            _commandLine += "	VALUES(@PatientID,   @NSBStatus,   @NSBRullenr,   @MarriedTo,   @MarriedDate,   @NTH,   @SpecialDecease,  \n";
            _commandLine += "		@FreePrescriptionCardDate, @FreeCardCheckDate, @HandleInsurance, @MunicipalityName,   \n";
            _commandLine += "		@HealthGroup,   @NoThanksToTreatment,  @Fylke, @OrthoRefund, @CountryCode, @School_ID, @Class, @ClassDate, @AcceptsSMSSalesOffers,@PRIVILIXImport, \n";
            _commandLine += "		@ImportedFromPRIVILIX, @SchoolDistrictArea, @SchoolDistrictDescription) \n";
            _commandLine += "   UPDATE MainActor SET HasDNumber = @HasDNumber, HasHNumber = @HasHNumber, HasFHNumber = @HasFHNumber, FHNumber = @FHNumber WHERE ActorId = @PatientID \n";
            _commandLine += "Exec SelectPatientByID @PatientID  \n";
            insertPatientNo2795.CommandLine = _commandLine;
            /*
				CommandLine can be written inside the function or the CommandLine property can be used.
				*/
            return insertPatientNo2795;
        }

        /// <summary>
        /// Changes: 
        /// 1) Added a new parameter called @HasTestNumber
        /// </summary>
        /// <returns></returns>
        [OpusDB("InsertPatientNo", 486, OpusAppVer.Opus71, 2795, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2810)]
        public SP InsertPatientNo2810()
        {
            /*
				We need to keep the stored procedure names, versions and building database version this applies to.
				Developer name, date of creation, additional notes and a copyright notice can be added
				*/
            SP insertPatientNo2810 = new SP("InsertPatientNo", OpusAppVer.Opus71, 2795, "Stored procedure to insert Norwegian patient data", OpusAppVer.Opus71, 2810);
            // This version adds HasTestNumber, which goes only to MainActor. The NoPatientActor
            // INSERT is the same as in build 2795.
            _commandLine = "";
            _commandLine += " CREATE PROCEDURE dbo.InsertPatientNo   (   \n";
            _commandLine += "	@PatientID int,   \n";
            _commandLine += "	@NSBStatus tinyint,   \n";
            _commandLine += "	@NSBRullenr varchar(6),   \n";
            _commandLine += "	@MarriedTo varchar(30),   \n";
            _commandLine += "	@MarriedDate DateTime,   \n";
            _commandLine += "	@NTH bit,   \n";
            _commandLine += "	@SpecialDecease bit,   \n";
            _commandLine += "	@FreePrescriptionCardDate DateTime,  \n";
            _commandLine += "	@FreeCardCheckDate DateTime = NULL,  \n";
            _commandLine += "	@HandleInsurance bit,   \n";
            _commandLine += "	@MunicipalityName varchar(50),   \n";
            _commandLine += "	@HealthGroup varchar(2),    \n";
            _commandLine += "	@NoThanksToTreatment bit,  \n";
            _commandLine += "	@Fylke varchar(50),\n";
            _commandLine += "	@OrthoRefund tinyint, \n";
            _commandLine += "	@CountryCode varchar(2),\n";
            _commandLine += "	@School_ID int,\n";
            _commandLine += "	@Class varchar(3),\n";
            _commandLine += "	@ClassDate DateTime,\n";
            _commandLine += "	@AcceptsSMSSalesOffers bit = NULL,\n";
            _commandLine += "	@HasDNumber bit,\n";
            _commandLine += "	@HasHNumber bit,\n";
            _commandLine += "	@HasFHNumber bit,\n";
            _commandLine += "	@FHNumber varchar(11),\n";
            _commandLine += "	@PRIVILIXImport bit = 0, \n";
            _commandLine += "	@ImportedFromPRIVILIX bit = 0, \n";
            _commandLine += "	@SchoolDistrictArea varchar(20) = NULL,\n";
            _commandLine += "	@SchoolDistrictDescription varchar(50) = NULL, \n";
            // HasTestNumber has no default. Every caller of build 2810 must pass it, unlike the
            // PRIVILIX and school-district parameters before it.
            _commandLine += "	@HasTestNumber bit \n";
            _commandLine += "\n";
            _commandLine += ")  AS  /* SET NOCOUNT ON */    \n";
            _commandLine += "	INSERT INTO NoPatientActor ([ActorID], [NSBStatus], [NSBRullenr], [MarriedTo], [MarriedDate], [NTH], [SpecialDisease], \n";
            _commandLine += "		[FreePrescriptionCardDate], FreeCardCheckDate, [HandleInsurance],  [MunicipalityName],  [HealthGroup], \n";
            _commandLine += "		[NoThanksToTreatment], [Fylke], OrthoRefund, CountryCode, School_ID, Class, ClassDate, AcceptsSMSSalesOffers,PRIVILIXImport, \n";
            // The column list does not include HasTestNumber, so nothing is stored for it in
            // NoPatientActor.
            _commandLine += "		ImportedFromPRIVILIX, SchoolDistrictArea, SchoolDistrictDescription) \n";
            _commandLine += "	VALUES(@PatientID,   @NSBStatus,   @NSBRullenr,   @MarriedTo,   @MarriedDate,   @NTH,   @SpecialDecease,  \n";
            _commandLine += "		@FreePrescriptionCardDate, @FreeCardCheckDate, @HandleInsurance, @MunicipalityName,   \n";
            _commandLine += "		@HealthGroup,   @NoThanksToTreatment,  @Fylke, @OrthoRefund, @CountryCode, @School_ID, @Class, @ClassDate, @AcceptsSMSSalesOffers,@PRIVILIXImport, \n";
            _commandLine += "		@ImportedFromPRIVILIX, @SchoolDistrictArea, @SchoolDistrictDescription) \n";
            // HasTestNumber is written to MainActor together with the identity-number flags for
            // the same ActorId. As before, this happens before SelectPatientByID returns its
            // result set.
            _commandLine += "   UPDATE MainActor SET HasDNumber = @HasDNumber, HasHNumber = @HasHNumber, HasFHNumber = @HasFHNumber, FHNumber = @FHNumber, HasTestNumber = @HasTestNumber WHERE ActorId = @PatientID \n";
            _commandLine += "Exec SelectPatientByID @PatientID  \n";
            insertPatientNo2810.CommandLine = _commandLine;
            /*
				CommandLine can be written inside the function or the CommandLine property can be used.
				*/
            return insertPatientNo2810;
        }

    }
}
