/*
 * Builds the CREATE PROCEDURE scripts for successive forms of three patient stored procedures,
 * UpdatePatientNo, UpdatePatientIs and InsertPatientSe, and returns each script as an SP object.
 * Every method clears the shared _commandLine field, appends the script one line at a time, copies
 * the finished string into the SP's CommandLine and returns it, so the builders can be called in
 * any order. The OpusDB attribute on each method repeats the procedure name and the two version
 * and number pairs passed to the SP constructor, and adds a number and a build value. Within one
 * procedure name, each method starts from the pair the method before it ends with, so the forms
 * chain. Each generated procedure writes the patient data and then runs SelectPatientByID, so the
 * caller gets the stored patient back as a result set.
 */
using System;
using System.Data.SqlClient;
using OPUS.BusinessLogic;
using System.Data.SqlTypes;

namespace OPUS.DataAccess
{
    /// <summary>
    /// Holds the text for all stored procs
    /// The interface between the .NET Tier and the OPUS Persistens tier
    /// </summary>
    partial class OpusSP
    {
    

        /// <summary>
        /// The attribute's version and number pairs, Opus70/1782 and Opus71/1835, must stay equal
        /// to the pairs in the SP constructor below. The 489 and the General build value appear
        /// only here, and UpdatePatientNo1998 and UpdatePatientNo2475 repeat them.
        /// </summary>
        [OpusDB("UpdatePatientNo", 489, OpusAppVer.Opus70, 1782, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 1835)]
        public SP UpdatePatientNo1835()
        {
            // The ending pair Opus71/1835 is the starting pair of UpdatePatientNo1998, which links
            // the two forms of this procedure.
            SP sp = new SP("UpdatePatientNo", OpusAppVer.Opus70, 1782, "", OpusAppVer.Opus71, 1835);

            // _commandLine is a field that all the builders share. Clearing it first keeps text
            // from an earlier builder out of this script.
            _commandLine = "";
			_commandLine += "  CREATE PROCEDURE dbo.UpdatePatientNo\n";
			_commandLine += "\n";
			_commandLine += "(\n";
			// @PatientID is the key for every step: it is matched against ActorID in
			// NoPatientActor, against ActorId in MainActor, and it is passed to SelectPatientByID.
			_commandLine += "\t@PatientID int,\n";
			_commandLine += "\t@NSBStatus tinyint,\n";
			_commandLine += "\t@NSBRullenr varchar(6),\n";
			_commandLine += "\t@MarriedTo varchar(30),\n";
			_commandLine += "\t@MarriedDate DateTime,\n";
			_commandLine += "\t@NTH bit,\n";
			_commandLine += "\t@SpecialDecease bit,\n";
			_commandLine += "\t@FreePrescriptionCardDate DateTime,\n";
			_commandLine += "\t@HandleInsurance bit,\n";
			_commandLine += "\t@MunicipalityName varchar(50),\n";
			_commandLine += "\t@HealthGroup varchar(2),\n";
			_commandLine += "\t@NoThanksToTreatment bit,\n";
			_commandLine += "\t@Fylke varchar(50),\n";
			_commandLine += "\t@OrthoRefund tinyint, \n";
			_commandLine += "\t@School_ID int,\n";
			_commandLine += "\t@Class varchar(3),\n";
			_commandLine += "\t@ClassDate DateTime, \n";
			// This is the last parameter, so it has no trailing comma. A new parameter added after
			// it needs a comma added here.
			_commandLine += "\t@HasDNumber bit\n";
			_commandLine += ")\n";
			_commandLine += "AS\n";
			// SET NOCOUNT ON sits inside a SQL comment, so it has no effect. Row-count messages
			// from the UPDATE or INSERT are sent ahead of the patient result set.
			_commandLine += "\t/* SET NOCOUNT ON */\n";
			_commandLine += "\t\n";
			// This is an upsert. If a NoPatientActor row already has this ActorID, the branch
			// updates it in place. Otherwise the else branch inserts a new row, so calling the
			// procedure twice for the same patient leaves one row.
			_commandLine += "\tif exists (select ActorID from NOPatientActor where  ActorID = @PatientID) begin\n";
			_commandLine += "\t\n";
			_commandLine += "\tUPDATE NoPatientActor\n";
			_commandLine += "\tSET\n";
			_commandLine += "\tNSBStatus = @NSBStatus,\n";
			_commandLine += "\tNSBRullenr = @NSBRullenr,\n";
			_commandLine += "\tMarriedTo = @MarriedTo,\n";
			_commandLine += "\tMarriedDate = @MarriedDate,\n";
			_commandLine += "\tNTH = @NTH,\n";
			// The parameter is spelled @SpecialDecease and the column SpecialDisease. Both the SET
			// list and the VALUES list use this same pairing.
			_commandLine += "\tSpecialDisease = @SpecialDecease,\n";
			_commandLine += " \tFreePrescriptionCardDate = @FreePrescriptionCardDate,\n";
			_commandLine += "   \tHandleInsurance = @HandleInsurance,\n";
			_commandLine += "\tMunicipalityName = @MunicipalityName,\n";
			_commandLine += "\tHealthGroup = @HealthGroup,\n";
			_commandLine += "\tNoThanksToTreatment = @NoThanksToTreatment,\n";
			_commandLine += "\tFylke = @Fylke,\n";
			_commandLine += "\tOrthoRefund = @OrthoRefund,\n";
			_commandLine += "\tSchool_ID = @School_ID,\n";
			_commandLine += "\tClass = @Class,\n";
			// ClassDate is the last SET item and has no trailing comma. A new column added to the
			// SET list must go before it, or it must add a comma here.
			_commandLine += "\tClassDate = @ClassDate \n";
			_commandLine += "\n";
			_commandLine += "\tWHERE ActorID = @PatientID\n";
			_commandLine += "\tend\n";
			_commandLine += "\t\n";
			_commandLine += "\telse begin\n";
			// The INSERT column list and the VALUES list are matched by position. Here there are
			// 17 of each, from ActorID/@PatientID through ClassDate/@ClassDate, so a column added
			// to one list needs its value at the same place in the other.
			_commandLine += "\tINSERT INTO NoPatientActor ([ActorID], [NSBStatus], [NSBRullenr], [MarriedTo], [MarriedDate], [NTH], [SpecialDisease],  \n";
			_commandLine += "\t\t\t [FreePrescriptionCardDate], [HandleInsurance], [MunicipalityName], [HealthGroup],\n";
			_commandLine += "\t\t\t [NoThanksTotreatment], [Fylke], OrthoRefund, School_ID, Class,ClassDate) \n";
			_commandLine += "\tVALUES(@PatientID,\n";
			_commandLine += "\t\t@NSBStatus,\n";
			_commandLine += "\t\t@NSBRullenr,\n";
			_commandLine += "\t\t@MarriedTo,\n";
			_commandLine += "\t\t@MarriedDate,\n";
			_commandLine += "\t\t@NTH,\n";
			_commandLine += "\t\t@SpecialDecease,\t\t\n";
			_commandLine += "\t\t@FreePrescriptionCardDate,\n";
			_commandLine += "\t\t@HandleInsurance,\n";
			_commandLine += "\t\t@MunicipalityName,\n";
			_commandLine += "\t\t@HealthGroup,\n";
			_commandLine += "\t\t@NoThanksToTreatment,\n";
			_commandLine += "\t\t@Fylke,\n";
			_commandLine += "\t\t@OrthoRefund, @School_ID, @Class,@ClassDate)\n";
			_commandLine += "\tend\n";
            // This statement comes after the if/else block, so HasDNumber is written on both the
            // update path and the insert path. If MainActor has no row for this id, the UPDATE
            // matches zero rows and the script carries on.
            _commandLine += "   UPDATE MainActor SET HasDNumber = @HasDNumber WHERE ActorId = @PatientID\n";
			// MainActor.HasDNumber is written before the patient is selected, so the returned row
			// already holds that flag.
			_commandLine += "\tExec SelectPatientByID @PatientID\n";
			_commandLine += "\tRETURN\n";
	

            // Strings are immutable, so CommandLine keeps this finished text even when the next
            // builder clears _commandLine.
            sp.CommandLine = _commandLine;
            return sp;
        }

        /// <summary>
        /// This is the second form. It starts at Opus71/1835, where UpdatePatientNo1835 ends, and
        /// ends at Opus71/1998, where UpdatePatientNo2475 starts.
        /// </summary>
        [OpusDB("UpdatePatientNo", 489, OpusAppVer.Opus71, 1835, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 1998)]
        public SP UpdatePatientNo1998()
        {
            // The constructor pairs must stay equal to the attribute pairs above.
            SP sp = new SP("UpdatePatientNo", OpusAppVer.Opus71, 1835, "", OpusAppVer.Opus71, 1998);

            _commandLine = "";
			_commandLine += "  CREATE PROCEDURE dbo.UpdatePatientNo\n";
			_commandLine += "\n";
			_commandLine += "(\n";
			_commandLine += "\t@PatientID int,\n";
			_commandLine += "\t@NSBStatus tinyint,\n";
			_commandLine += "\t@NSBRullenr varchar(6),\n";
			_commandLine += "\t@MarriedTo varchar(30),\n";
			_commandLine += "\t@MarriedDate DateTime,\n";
			_commandLine += "\t@NTH bit,\n";
			_commandLine += "\t@SpecialDecease bit,\n";
			_commandLine += "\t@FreePrescriptionCardDate DateTime,\n";
			_commandLine += "\t@HandleInsurance bit,\n";
			_commandLine += "\t@MunicipalityName varchar(50),\n";
			_commandLine += "\t@HealthGroup varchar(2),\n";
			_commandLine += "\t@NoThanksToTreatment bit,\n";
			_commandLine += "\t@Fylke varchar(50),\n";
			_commandLine += "\t@OrthoRefund tinyint, \n";
			_commandLine += "\t@School_ID int,\n";
			_commandLine += "\t@Class varchar(3),\n";
			_commandLine += "\t@ClassDate DateTime, \n";
			// @HasHNumber, @HasFHNumber and @FHNumber are new in this form. Like @HasDNumber, none
			// of them reaches NoPatientActor; their only use is the MainActor update after the
			// if/else.
			_commandLine += "\t@HasDNumber bit,\n";
			_commandLine += "\t@HasHNumber bit,\n";
			_commandLine += "\t@HasFHNumber bit,\n";
			_commandLine += "\t@FHNumber varchar(11)\n";
			_commandLine += ")\n";
			_commandLine += "AS\n";
			_commandLine += "\t/* SET NOCOUNT ON */\n";
			_commandLine += "\t\n";
			// The NoPatientActor upsert is the same as in UpdatePatientNo1835, with the same 17
			// columns in the same order.
			_commandLine += "\tif exists (select ActorID from NOPatientActor where  ActorID = @PatientID) begin\n";
			_commandLine += "\t\n";
			_commandLine += "\tUPDATE NoPatientActor\n";
			_commandLine += "\tSET\n";
			_commandLine += "\tNSBStatus = @NSBStatus,\n";
			_commandLine += "\tNSBRullenr = @NSBRullenr,\n";
			_commandLine += "\tMarriedTo = @MarriedTo,\n";
			_commandLine += "\tMarriedDate = @MarriedDate,\n";
			_commandLine += "\tNTH = @NTH,\n";
			_commandLine += "\tSpecialDisease = @SpecialDecease,\n";
			_commandLine += " \tFreePrescriptionCardDate = @FreePrescriptionCardDate,\n";
			_commandLine += "   \tHandleInsurance = @HandleInsurance,\n";
			_commandLine += "\tMunicipalityName = @MunicipalityName,\n";
			_commandLine += "\tHealthGroup = @HealthGroup,\n";
			_commandLine += "\tNoThanksToTreatment = @NoThanksToTreatment,\n";
			_commandLine += "\tFylke = @Fylke,\n";
			_commandLine += "\tOrthoRefund = @OrthoRefund,\n";
			_commandLine += "\tSchool_ID = @School_ID,\n";
			_commandLine += "\tClass = @Class,\n";
			_commandLine += "\tClassDate = @ClassDate\n";
			_commandLine += "\n";
			_commandLine += "\tWHERE ActorID = @PatientID\n";
			_commandLine += "\tend\n";
			_commandLine += "\t\n";
			_commandLine += "\telse begin\n";
			_commandLine += "\tINSERT INTO NoPatientActor ([ActorID], [NSBStatus], [NSBRullenr], [MarriedTo], [MarriedDate], [NTH], [SpecialDisease],  \n";
			_commandLine += "\t\t\t [FreePrescriptionCardDate], [HandleInsurance], [MunicipalityName], [HealthGroup],\n";
			_commandLine += "\t\t\t [NoThanksTotreatment], [Fylke], OrthoRefund, School_ID, Class,ClassDate) \n";
			_commandLine += "\tVALUES(@PatientID,\n";
			_commandLine += "\t\t@NSBStatus,\n";
			_commandLine += "\t\t@NSBRullenr,\n";
			_commandLine += "\t\t@MarriedTo,\n";
			_commandLine += "\t\t@MarriedDate,\n";
			_commandLine += "\t\t@NTH,\n";
			_commandLine += "\t\t@SpecialDecease,\t\t\n";
			_commandLine += "\t\t@FreePrescriptionCardDate,\n";
			_commandLine += "\t\t@HandleInsurance,\n";
			_commandLine += "\t\t@MunicipalityName,\n";
			_commandLine += "\t\t@HealthGroup,\n";
			_commandLine += "\t\t@NoThanksToTreatment,\n";
			_commandLine += "\t\t@Fylke,\n";
			_commandLine += "\t\t@OrthoRefund, @School_ID, @Class,@ClassDate)\n";
			_commandLine += "\tend\n";
			// All four MainActor columns are written in a single UPDATE that runs on both
			// branches, so the flags and FHNumber stay in step with each other.
			_commandLine += "   UPDATE MainActor SET HasDNumber = @HasDNumber, HasHNumber = @HasHNumber, HasFHNumber = @HasFHNumber, FHNumber = @FHNumber WHERE ActorId = @PatientID \n";
            _commandLine += "\tExec SelectPatientByID @PatientID \n";
            _commandLine += "\tRETURN\n";

            sp.CommandLine = _commandLine;
            return sp;
        }

        /// <summary>
        /// This is the third form, running from Opus71/1998 to Opus71/2475. Its only change is the
        /// new CountryCode value in NoPatientActor.
        /// </summary>
        [OpusDB("UpdatePatientNo", 489, OpusAppVer.Opus71, 1998, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2475)]
        public SP UpdatePatientNo2475()
        {
            SP sp = new SP("UpdatePatientNo", OpusAppVer.Opus71, 1998, "", OpusAppVer.Opus71, 2475);

            // The shared field is cleared again so that the script starts empty.
            _commandLine = "";
            _commandLine += "  CREATE PROCEDURE dbo.UpdatePatientNo\n";
			_commandLine += "\n";
			_commandLine += "(\n";
			_commandLine += "\t@PatientID int,\n";
			_commandLine += "\t@NSBStatus tinyint,\n";
			_commandLine += "\t@NSBRullenr varchar(6),\n";
			_commandLine += "\t@MarriedTo varchar(30),\n";
			_commandLine += "\t@MarriedDate DateTime,\n";
			_commandLine += "\t@NTH bit,\n";
			_commandLine += "\t@SpecialDecease bit,\n";
			_commandLine += "\t@FreePrescriptionCardDate DateTime,\n";
			_commandLine += "\t@HandleInsurance bit,\n";
			_commandLine += "\t@MunicipalityName varchar(50),\n";
			_commandLine += "\t@HealthGroup varchar(2),\n";
			_commandLine += "\t@NoThanksToTreatment bit,\n";
			_commandLine += "\t@Fylke varchar(50),\n";
			_commandLine += "\t@OrthoRefund tinyint, \n";
			// @CountryCode is declared between @OrthoRefund and @School_ID, which puts it at the
			// same place it takes in the SET, column and VALUES lists below.
			_commandLine += "\t@CountryCode varchar(2), \n";
			_commandLine += "\t@School_ID int,\n";
			_commandLine += "\t@Class varchar(3),\n";
			_commandLine += "\t@ClassDate DateTime, \n";
			_commandLine += "\t@HasDNumber bit,\n";
			_commandLine += "\t@HasHNumber bit,\n";
			_commandLine += "\t@HasFHNumber bit,\n";
			_commandLine += "\t@FHNumber varchar(11)\n";
			_commandLine += ")\n";
			_commandLine += "AS\n";
			_commandLine += "\t/* SET NOCOUNT ON */\n";
			_commandLine += "\t\n";
			_commandLine += "\tif exists (select ActorID from NOPatientActor where  ActorID = @PatientID) begin\n";
			_commandLine += "\t\n";
			_commandLine += "\tUPDATE NoPatientActor\n";
			_commandLine += "\tSET\n";
			_commandLine += "\tNSBStatus = @NSBStatus,\n";
			_commandLine += "\tNSBRullenr = @NSBRullenr,\n";
			_commandLine += "\tMarriedTo = @MarriedTo,\n";
			_commandLine += "\tMarriedDate = @MarriedDate,\n";
			_commandLine += "\tNTH = @NTH,\n";
			_commandLine += "\tSpecialDisease = @SpecialDecease,\n";
			_commandLine += " \tFreePrescriptionCardDate = @FreePrescriptionCardDate,\n";
			_commandLine += "   \tHandleInsurance = @HandleInsurance,\n";
			_commandLine += "\tMunicipalityName = @MunicipalityName,\n";
			_commandLine += "\tHealthGroup = @HealthGroup,\n";
			_commandLine += "\tNoThanksToTreatment = @NoThanksToTreatment,\n";
			_commandLine += "\tFylke = @Fylke,\n";
			_commandLine += "\tOrthoRefund = @OrthoRefund,\n";
			// CountryCode is now part of the update path, so an existing patient's country code is
			// overwritten on each call.
			_commandLine += "\tCountryCode = @CountryCode,\n";
			_commandLine += "\tSchool_ID = @School_ID,\n";
			_commandLine += "\tClass = @Class,\n";
			_commandLine += "\tClassDate = @ClassDate\n";
			_commandLine += "\n";
			_commandLine += "\tWHERE ActorID = @PatientID\n";
			_commandLine += "\tend\n";
			_commandLine += "\t\n";
			_commandLine += "\telse begin\n";
			_commandLine += "\tINSERT INTO NoPatientActor ([ActorID], [NSBStatus], [NSBRullenr], [MarriedTo], [MarriedDate], [NTH], [SpecialDisease],  \n";
			_commandLine += "\t\t\t [FreePrescriptionCardDate], [HandleInsurance], [MunicipalityName], [HealthGroup],\n";
			// The insert now lists 18 columns, and CountryCode follows OrthoRefund both here and
			// in the VALUES list, so the positional match still holds.
			_commandLine += "\t\t\t [NoThanksTotreatment], [Fylke], OrthoRefund, CountryCode, School_ID, Class,ClassDate) \n";
			_commandLine += "\tVALUES(@PatientID,\n";
			_commandLine += "\t\t@NSBStatus,\n";
			_commandLine += "\t\t@NSBRullenr,\n";
			_commandLine += "\t\t@MarriedTo,\n";
			_commandLine += "\t\t@MarriedDate,\n";
			_commandLine += "\t\t@NTH,\n";
			_commandLine += "\t\t@SpecialDecease,\t\t\n";
			_commandLine += "\t\t@FreePrescriptionCardDate,\n";
			_commandLine += "\t\t@HandleInsurance,\n";
			_commandLine += "\t\t@MunicipalityName,\n";
			_commandLine += "\t\t@HealthGroup,\n";
			_commandLine += "\t\t@NoThanksToTreatment,\n";
			_commandLine += "\t\t@Fylke,\n";
			_commandLine += "\t\t@OrthoRefund, @CountryCode, @School_ID, @Class,@ClassDate)\n";
			_commandLine += "\tend\n";
			// The MainActor update is unchanged from UpdatePatientNo1998.
			_commandLine += "   UPDATE MainActor SET HasDNumber = @HasDNumber, HasHNumber = @HasHNumber, HasFHNumber = @HasFHNumber, FHNumber = @FHNumber WHERE ActorId = @PatientID \n";            
            _commandLine += "\tExec SelectPatientByID @PatientID \n";
            _commandLine += "\tRETURN\n";



            sp.CommandLine = _commandLine;
            return sp;
        }


        /// <summary>
        /// This form of UpdatePatientIs runs from Opus60 with number 0 to Opus62/1668. It carries
        /// the Iceland build value and the same 489 as UpdatePatientNo.
        /// </summary>
        [OpusDB("UpdatePatientIs", 489, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.Iceland, OpusAppVer.Opus62, 1668)]
        public SP UpdatePatientIs1668()
        {
            // The starting number is 0, unlike the nonzero starting numbers of the later
            // UpdatePatientNo forms.
            SP sp = new SP("UpdatePatientIs", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus62, 1668);

            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.UpdatePatientIs\n";
            _commandLine += "(\n";
            // This procedure keys on @ActorID, where UpdatePatientNo uses @PatientID. The same id
            // is matched in PatientActorIs and passed to SelectPatientByID.
            _commandLine += "\t@ActorID int,   \n";
            _commandLine += "\t@SpecialDisease bit,\n";
            _commandLine += "\t@HandleInsurance bit,\n";
            _commandLine += "\t@HealthGroup varchar(2),  \n";
            _commandLine += "\t@PatientClass tinyint,\n";
            _commandLine += "\t@OrthoRefund tinyint, \n";
            _commandLine += "\t@FamilySSN varchar(11),\n";
            _commandLine += "\t@CountryCode varchar(2),\n";
            _commandLine += "\t@School_ID int,\n";
            _commandLine += "\t@MunicipalityName varchar(50)\n";
            _commandLine += ")\n";
            _commandLine += "\n";
            _commandLine += "AS\n";
            // The same upsert pattern as UpdatePatientNo is used, but against PatientActorIs. If a
            // row exists, nine of its columns are overwritten.
            _commandLine += "\tif exists (select ActorID from PatientActorIs where  ActorID = @ActorID) begin\n";
            _commandLine += "\t\n";
            _commandLine += "\tUPDATE PatientActorIs\n";
            _commandLine += "\tSET\n";
            _commandLine += "\t\tSpecialDisease = @SpecialDisease,\n";
            _commandLine += "   \tHandleInsurance = @HandleInsurance,\n";
            _commandLine += "\t\tHealthGroup = @HealthGroup,\n";
            _commandLine += "\t\tPatientClass = @PatientClass,\n";
            _commandLine += "\t    OrthoRefund = @OrthoRefund,\n";
            _commandLine += "\t\tFamilySSN = @FamilySSN,\n";
            _commandLine += "\t\tCountryCode = @CountryCode,\n";
            _commandLine += "\t\tSchool_ID = @School_ID,\n";
            _commandLine += "\t    MunicipalityName = @MunicipalityName \n";
            _commandLine += "\n";
            _commandLine += "\tWHERE ActorID = @ActorID\n";
            _commandLine += "\tend\n";
            _commandLine += "\t\n";
            _commandLine += "\telse begin\n";
            // When no row exists, the insert is delegated to InsertPatientIs. Its ten arguments
            // are passed by position, so they must follow the order in which that procedure
            // declares its parameters.
            _commandLine += "\t\tExec InsertPatientIs @ActorID, @SpecialDisease, @HandleInsurance, @HealthGroup,\n";
            _commandLine += "\t\t\t@PatientClass, @OrthoRefund, @FamilySSN, @CountryCode, @School_ID, @MunicipalityName\n";
            _commandLine += "\tend\n";
            // This form has no MainActor update. The patient is selected straight after whichever
            // branch ran.
            _commandLine += "\tExec SelectPatientByID @ActorID\n";
            _commandLine += "\tRETURN\n";
	

            sp.CommandLine = _commandLine;
            return sp;
        }

        /// <summary>
        /// This is the first form of InsertPatientSe, running from Opus60 with number 0 to
        /// Opus62/1527, with the Sweden build value and 486.
        /// </summary>
        [OpusDB("InsertPatientSe", 486, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.Sweden, OpusAppVer.Opus62, 1527)]
        public SP InsertPatientSe1527()
        {
            // The ending pair Opus62/1527 is the starting pair of InsertPatientSe1638.
            SP sp = new SP("InsertPatientSe", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus62, 1527);

            _commandLine = "";
            // Here the parameter list opens on the same line as the procedure name, and it closes
            // on the line that holds AS.
            _commandLine += "CREATE PROCEDURE dbo.InsertPatientSe(   \n";
            _commandLine += "\t@ActorID int,   \n";
            _commandLine += "\t@SpecialDisease bit,\n";
            _commandLine += "\t@SubscriptionID int,\n";
            _commandLine += "\t@FreePrescriptionCardNo varchar(16),\n";
            _commandLine += "\t@FreePrescriptionCardDate DateTime,\n";
            _commandLine += "\t@PatientClass tinyint,\n";
            _commandLine += "\t@CountryCode varchar(2),\n";
            _commandLine += "\t@HealthGroup varchar(2),  \n";
            _commandLine += "\t@School_ID int,\n";
            _commandLine += "\t@Class varchar(3),\n";
            _commandLine += "\t@FreePrescriptionCardDateEnd DateTime,\n";
            _commandLine += "\t@GreenCard varchar(200)\n";
            _commandLine += "\n";
            _commandLine += "\n";
            _commandLine += ")  AS  /* SET NOCOUNT ON */    \n";
            // Unlike the update procedures, this one does no existence check; it only adds a row.
            // The 12 columns and 12 values are matched by position, from ActorID through
            // GreenCard.
            _commandLine += "\tINSERT INTO SePatientActor (ActorID, SpecialDisease, SubscriptionID, FreePrescriptionCardNo, FreePrescriptionCardDate, \n";
            _commandLine += "\t\tPatientClass, CountryCode, HealthGroup, School_ID, Class, FreePrescriptionCardDateEnd, GreenCard)   \n";
            _commandLine += "\tVALUES(@ActorID, @SpecialDisease, @SubscriptionID, @FreePrescriptionCardNo, @FreePrescriptionCardDate, \n";
            _commandLine += "\t\t@PatientClass, @CountryCode, @HealthGroup, @School_ID, @Class, @FreePrescriptionCardDateEnd, @GreenCard)   \n";
            // SelectPatientByID runs right after the INSERT, so the caller receives the new
            // patient as a result set.
            _commandLine += "Exec SelectPatientByID @ActorID  \n";
            _commandLine += "RETURN\n";
	

            sp.CommandLine = _commandLine;
            return sp;
        }

        /// <summary>
        /// This is the second form, from Opus62/1527 to Opus62/1638.
        /// </summary>
        [OpusDB("InsertPatientSe", 486, OpusAppVer.Opus62, 1527, OPUS.Main.OpusBuild.Sweden, OpusAppVer.Opus62, 1638)]
        public SP InsertPatientSe1638()
        {
            // The constructor pairs must stay equal to the attribute pairs above.
            SP sp = new SP("InsertPatientSe", OpusAppVer.Opus62, 1527, "", OpusAppVer.Opus62, 1638);

            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.InsertPatientSe(   \n";
            _commandLine += "\t@ActorID int,   \n";
            _commandLine += "\t@SpecialDisease bit,\n";
            _commandLine += "\t@SubscriptionID int,\n";
            _commandLine += "\t@FreePrescriptionCardNo varchar(16),\n";
            _commandLine += "\t@FreePrescriptionCardDate DateTime,\n";
            _commandLine += "\t@PatientClass tinyint,\n";
            _commandLine += "\t@CountryCode varchar(2),\n";
            _commandLine += "\t@HealthGroup varchar(2),  \n";
            _commandLine += "\t@School_ID int,\n";
            _commandLine += "\t@Class varchar(3),\n";
            _commandLine += "\t@FreePrescriptionCardDateEnd DateTime,\n";
            _commandLine += "\t@GreenCard varchar(200),\n";
            // @CertificateNr, @PreliminaryAssessmentNr and @SpecialCondition are appended after
            // @GreenCard, and they are placed at the end of both the column list and the VALUES
            // list, which keeps the positional match.
            _commandLine += "\t@CertificateNr varchar(200),\n";
            _commandLine += "\t@PreliminaryAssessmentNr varchar(200),\n";
            _commandLine += "\t@SpecialCondition varchar(50)\n";
            _commandLine += "\n";
            _commandLine += "\n";
            _commandLine += ")  AS  /* SET NOCOUNT ON */    \n";
            // The insert now has 15 columns and 15 values, with the three new ones last in both
            // lists.
            _commandLine += "\tINSERT INTO SePatientActor (ActorID, SpecialDisease, SubscriptionID, FreePrescriptionCardNo, FreePrescriptionCardDate, \n";
            _commandLine += "\t\tPatientClass, CountryCode, HealthGroup, School_ID, Class, FreePrescriptionCardDateEnd, GreenCard, CertificateNr, PreliminaryAssessmentNr, SpecialCondition)   \n";
            _commandLine += "\tVALUES(@ActorID, @SpecialDisease, @SubscriptionID, @FreePrescriptionCardNo, @FreePrescriptionCardDate, \n";
            _commandLine += "\t\t@PatientClass, @CountryCode, @HealthGroup, @School_ID, @Class, @FreePrescriptionCardDateEnd, @GreenCard, @CertificateNr, @PreliminaryAssessmentNr, @SpecialCondition)   \n";
            _commandLine += "Exec SelectPatientByID @ActorID  \n";
            _commandLine += "RETURN\n";

            sp.CommandLine = _commandLine;
            return sp;
        }

        
        [OpusDB("InsertPatientSe", 486, OpusAppVer.Opus62, 1638, OPUS.Main.OpusBuild.Sweden, OpusAppVer.Opus70, 1869)]
        public SP InsertPatientSe1869()
        {
            // The ending pair Opus70/1869 is the starting pair of InsertPatientSe1825.
            SP sp = new SP("InsertPatientSe", OpusAppVer.Opus62, 1638, "", OpusAppVer.Opus70, 1869);

            _commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.InsertPatientSe(   \n";
			_commandLine += "\t@ActorID int,   \n";
			_commandLine += "\t@SpecialDisease bit,\n";
			_commandLine += "\t@SubscriptionID int,\n";
			_commandLine += "\t@FreePrescriptionCardNo varchar(16),\n";
			_commandLine += "\t@FreePrescriptionCardDate DateTime,\n";
			_commandLine += "\t@PatientClass tinyint,\n";
			_commandLine += "\t@CountryCode varchar(2),\n";
			_commandLine += "\t@HealthGroup varchar(2),  \n";
			_commandLine += "\t@School_ID int,\n";
			_commandLine += "\t@Class varchar(3),\n";
			_commandLine += "\t@FreePrescriptionCardDateEnd DateTime,\n";
			_commandLine += "\t@GreenCard varchar(200),\n";
			_commandLine += "\t@CertificateNr varchar(200),\n";
			_commandLine += "\t@PreliminaryAssessmentNr varchar(200),\n";
			_commandLine += "\t@SpecialCondition varchar(50),\n";
			// @LastSubscriptionRisk is stored in SePatientActor. @HasSamordNumber is left out of
			// the INSERT column list, and its only use is the MainActor update further down.
			_commandLine += "\t@LastSubscriptionRisk smallint,\n";
			_commandLine += "\t@HasSamordNumber bit\n";
			_commandLine += "\n";
			_commandLine += "\n";
			_commandLine += ")  AS  /* SET NOCOUNT ON */    \n";
			_commandLine += "\tINSERT INTO SePatientActor (ActorID, SpecialDisease, SubscriptionID, FreePrescriptionCardNo, FreePrescriptionCardDate, \n";
			// LastSubscriptionRisk is the 16th column here and @LastSubscriptionRisk the 16th
			// value below.
			_commandLine += "\t\tPatientClass, CountryCode, HealthGroup, School_ID, Class, FreePrescriptionCardDateEnd, GreenCard, CertificateNr, PreliminaryAssessmentNr, SpecialCondition, LastSubscriptionRisk)   \n";
			_commandLine += "\tVALUES(@ActorID, @SpecialDisease, @SubscriptionID, @FreePrescriptionCardNo, @FreePrescriptionCardDate, \n";
			_commandLine += "\t\t@PatientClass, @CountryCode, @HealthGroup, @School_ID, @Class, @FreePrescriptionCardDateEnd, @GreenCard, @CertificateNr, @PreliminaryAssessmentNr, @SpecialCondition, @LastSubscriptionRisk)   \n";
            // Runs before SelectPatientByID, so the row returned to the caller already holds
            // HasSamordNumber.
            _commandLine += "   UPDATE MainActor SET HasSamordNumber = @HasSamordNumber WHERE ActorId = @ActorID \n";
			_commandLine += "Exec SelectPatientByID @ActorID  \n";
            _commandLine += "RETURN\n";

            sp.CommandLine = _commandLine;
            return sp;
        }

        /// <summary>
        /// This is the fourth form, with Opus70/1869 as its starting pair and Opus71/1825 as its
        /// ending pair.
        /// </summary>
        [OpusDB("InsertPatientSe", 486, OpusAppVer.Opus70, 1869, OPUS.Main.OpusBuild.Sweden, OpusAppVer.Opus71, 1825)]
        public SP InsertPatientSe1825()
        {
            // The constructor pairs must stay equal to the attribute pairs above.
            SP sp = new SP("InsertPatientSe", OpusAppVer.Opus70, 1869, "", OpusAppVer.Opus71, 1825);

            // The shared field is cleared again before this script is built.
            _commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.InsertPatientSe(   \n";
			_commandLine += "\t@ActorID int,   \n";
			_commandLine += "\t@SpecialDisease bit,\n";
			_commandLine += "\t@SubscriptionID int,\n";
			_commandLine += "\t@FreePrescriptionCardNo varchar(16),\n";
			_commandLine += "\t@FreePrescriptionCardDate DateTime,\n";
			_commandLine += "\t@PatientClass tinyint,\n";
			_commandLine += "\t@CountryCode varchar(2),\n";
			_commandLine += "\t@HealthGroup varchar(2),  \n";
			_commandLine += "\t@School_ID int,\n";
			_commandLine += "\t@Class varchar(3),\n";
			_commandLine += "\t@FreePrescriptionCardDateEnd DateTime,\n";
			_commandLine += "\t@GreenCard varchar(200),\n";
			_commandLine += "\t@CertificateNr varchar(200),\n";
			_commandLine += "\t@PreliminaryAssessmentNr varchar(200),\n";
			_commandLine += "\t@SpecialCondition varchar(50),\n";
			_commandLine += "\t@LastSubscriptionRisk smallint,\n";
			_commandLine += "\t@HasSamordNumber bit\n";
			_commandLine += "\n";
			_commandLine += "\n";
			_commandLine += ")  AS  /* SET NOCOUNT ON */    \n";
			_commandLine += "\tINSERT INTO SePatientActor (ActorID, SpecialDisease, SubscriptionID, FreePrescriptionCardNo, FreePrescriptionCardDate, \n";
			// Apart from trailing whitespace on this line and on the MainActor update below, the
			// script is the same as the one InsertPatientSe1869 builds.
			_commandLine += "\t\tPatientClass, CountryCode, HealthGroup, School_ID, Class, FreePrescriptionCardDateEnd, GreenCard, CertificateNr, PreliminaryAssessmentNr, SpecialCondition, LastSubscriptionRisk)\n";
			_commandLine += "\tVALUES(@ActorID, @SpecialDisease, @SubscriptionID, @FreePrescriptionCardNo, @FreePrescriptionCardDate, \n";
			_commandLine += "\t\t@PatientClass, @CountryCode, @HealthGroup, @School_ID, @Class, @FreePrescriptionCardDateEnd, @GreenCard, @CertificateNr, @PreliminaryAssessmentNr, @SpecialCondition, @LastSubscriptionRisk)   \n";
            // As in InsertPatientSe1869, the MainActor flag is written before the patient row is
            // selected.
            _commandLine += "   UPDATE MainActor SET HasSamordNumber = @HasSamordNumber WHERE ActorId = @ActorID\n";
			_commandLine += "Exec SelectPatientByID @ActorID  \n";
            _commandLine += "RETURN\n";
            
            // The finished script is stored on the SP object and returned, and this builder, like
            // the others, makes no database call of its own.
            sp.CommandLine = _commandLine;
            return sp;
        }
    }
}
