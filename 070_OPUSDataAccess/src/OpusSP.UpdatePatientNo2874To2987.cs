/*
 * Builds the text of a SQL Server procedure, UpdatePatientNo, in four successive forms and returns
 * each as an SP object holding a start version, an end version and the full CREATE PROCEDURE
 * script in CommandLine. The steps chain end to start: 2795 to 2874, 2874 to 2941, 2941 to 2982,
 * then 2982 to 2987. Each method clears the shared _commandLine field, appends the script line by
 * line and copies the result into the SP, so calls on one instance must not interleave. The
 * procedure upserts a NoPatientActor row, updates number flags on MainActor and reads the patient
 * back. Each later step repeats the whole script and adds parameters and columns at the end.
 */
using System;
using System.Data.SqlClient;
using OPUS.Main;


namespace OPUS.DataAccess
{
    partial class OpusSP
    {
        #region 11 UpdatePatientNo 
        /// <summary>
        /// This step's starting version is the ending version of the step before it, and its ending
        /// version is where the next UpdatePatientNo step begins. Keep the attribute and the SP
        /// constructor below in step with each other, or the chain of versions breaks.
        /// </summary>
        [OpusDB("UpdatePatientNo", 489, OpusAppVer.Opus71, 2795, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2874)]
        public SP UpdatePatientNo2874()
        {
            // The version numbers here repeat those in the attribute above: start version 2795,
            // end version 2874.
            SP thisSP = new SP("UpdatePatientNo", OpusAppVer.Opus71, 2795, "", OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2874);
            // _commandLine is a field shared by every script method in this partial class. It must
            // be reset here, or text left over from a previously built script would be prepended
            // to this one.
            _commandLine = "";
            // CREATE PROCEDURE must be the first statement in its batch. Only whitespace may come
            // before it.
            _commandLine += "  CREATE PROCEDURE dbo.UpdatePatientNo\n";
            // The parameter list sits in parentheses. T-SQL accepts the list with or without them,
            // so they add nothing to its meaning.
            _commandLine += "\n";
            _commandLine += "(\n";
            // @PatientID is the only key the procedure uses. It drives the existence test, the
            // WHERE of the NoPatientActor update, the ActorID value of the insert, the MainActor
            // update and the final read.
            _commandLine += "\t@PatientID int,\n";
            // @NSBStatus is a tinyint, so it holds only whole values from 0 to 255. It is copied
            // unchanged into the NSBStatus column in both branches of the upsert.
            _commandLine += "\t@NSBStatus tinyint,\n";
            // When a longer string is passed to a varchar(n) parameter, SQL Server cuts it to n
            // characters without raising an error. For example, an 8-character value sent to
            // @NSBRullenr is stored as its first 6 characters.
            _commandLine += "\t@NSBRullenr varchar(6),\n";
            // No value is wrapped in ISNULL or COALESCE anywhere in the body. Whatever the caller
            // binds, NULL included, is exactly what the statements try to store.
            _commandLine += "\t@MarriedTo varchar(30),\n";
            // The datetime type used by this and the other DateTime parameters stores times in
            // steps of about three milliseconds. A finer .NET time is rounded when it arrives.
            _commandLine += "\t@MarriedDate DateTime,\n";
            // Converting a nonzero number to bit gives 1, and this holds for every bit parameter.
            // A caller passing 5 stores 1, while 0 stays 0 and NULL stays NULL.
            _commandLine += "\t@NTH bit,\n";
            // The parameter is spelled @SpecialDecease, but it is written to the column
            // SpecialDisease. Callers bind the parameter by this spelling, so renaming it breaks
            // existing calls.
            _commandLine += "\t@SpecialDecease bit,\n";
            // Both card dates are written by the update and the insert alike. An update that
            // passes NULL here clears a date that was stored before.
            _commandLine += "\t@FreePrescriptionCardDate DateTime,\n";
            _commandLine += "\t@FreeCardCheckDate DateTime,\n";
            _commandLine += "\t@HandleInsurance bit,\n";
            _commandLine += "\t@MunicipalityName varchar(50),\n";
            // @HealthGroup and @CountryCode are both varchar(2), so each holds at most two
            // characters.
            _commandLine += "\t@HealthGroup varchar(2),\n";
            _commandLine += "\t@NoThanksToTreatment bit,\n";
            _commandLine += "\t@Fylke varchar(50),\n";
            // The space after the comma on some of these lines is ignored by SQL Server and does
            // not change the parameter list.
            _commandLine += "\t@OrthoRefund tinyint, \n";
            _commandLine += "\t@CountryCode varchar(2), \n";
            // School_ID is written exactly as passed. The script itself does not look the value up
            // in any other table.
            _commandLine += "\t@School_ID int,\n";
            _commandLine += "\t@Class varchar(3),\n";
            _commandLine += "\t@ClassDate DateTime, \n";
            _commandLine += "\t@AcceptsSMSSalesOffers bit, \n";
            // The four number flags and @FHNumber are not written to NoPatientActor. They go to
            // MainActor, in the final UPDATE.
            _commandLine += "\t@HasDNumber bit,\n";
            _commandLine += "\t@HasHNumber bit,\n";
            _commandLine += "\t@HasFHNumber bit,\n";
            _commandLine += "\t@FHNumber varchar(11),\n";
            // Both import flags go to NoPatientActor, unlike the number flags just above them. A
            // parameter's place in this list does not decide which table receives it.
            _commandLine += "\t@PRIVILIXImport bit,\n";
            _commandLine += "\t@ImportedFromPRIVILIX bit,\n";
            _commandLine += "\t@SchoolDistrictArea varchar(20),\n";
            _commandLine += "\t@SchoolDistrictDescription varchar(50),\n";
            // Every parameter in this step has no default. A caller must supply all of them, or
            // the call fails.
            _commandLine += "\t@HasTestNumber bit\n";
            // This step has 29 parameters. 24 feed NoPatientActor, counting @PatientID as ActorID,
            // and 5 feed MainActor, where @PatientID is reused as the key.
            _commandLine += ")\n";
            // Everything after AS, up to the end of this script text, becomes the procedure body.
            // The text holds no batch separator that would end it sooner.
            _commandLine += "AS\n";
            // NOCOUNT is left off, so row-count messages from the UPDATE or INSERT reach the
            // client before the result set returned by SelectPatientByID.
            _commandLine += "\t/* SET NOCOUNT ON */\n";
            _commandLine += "\t\n";
            // This is an upsert keyed on ActorID. An existing NoPatientActor row is overwritten in
            // full, and a missing one is inserted.
            _commandLine += "\tif exists (select ActorID from NOPatientActor where  ActorID = @PatientID) begin\n";
            _commandLine += "\t\n";
            // The SET list names 23 columns, one for each NoPatientActor parameter except
            // @PatientID, which appears only in the WHERE.
            _commandLine += "\tUPDATE NoPatientActor\n";
            _commandLine += "\tSET\n";
            _commandLine += "\tNSBStatus = @NSBStatus,\n";
            _commandLine += "\tNSBRullenr = @NSBRullenr,\n";
            _commandLine += "\tMarriedTo = @MarriedTo,\n";
            _commandLine += "\tMarriedDate = @MarriedDate,\n";
            _commandLine += "\tNTH = @NTH,\n";
            _commandLine += "\tSpecialDisease = @SpecialDecease,\n";
            // The stray spaces before the tab on this line and the next two change only how the
            // stored text looks, not what it does.
            _commandLine += " \tFreePrescriptionCardDate = @FreePrescriptionCardDate,\n";
            _commandLine += " \tFreeCardCheckDate = @FreeCardCheckDate,\n";
            _commandLine += "   HandleInsurance = @HandleInsurance,\n";
            _commandLine += "\tMunicipalityName = @MunicipalityName,\n";
            _commandLine += "\tHealthGroup = @HealthGroup,\n";
            _commandLine += "\tNoThanksToTreatment = @NoThanksToTreatment,\n";
            _commandLine += "\tFylke = @Fylke,\n";
            _commandLine += "\tOrthoRefund = @OrthoRefund,\n";
            _commandLine += "\tCountryCode = @CountryCode,\n";
            _commandLine += "\tSchool_ID = @School_ID,\n";
            _commandLine += "\tClass = @Class,\n";
            _commandLine += "\tClassDate = @ClassDate,\n";
            _commandLine += "\tAcceptsSMSSalesOffers = @AcceptsSMSSalesOffers,\n";
            _commandLine += "\tPRIVILIXImport = @PRIVILIXImport,\n";
            _commandLine += "\tImportedFromPRIVILIX = @ImportedFromPRIVILIX,\n";
            _commandLine += "\tSchoolDistrictArea = @SchoolDistrictArea,\n";
            // This last assignment has no trailing comma. A column added after it needs a comma
            // here first, which the 2987 step does.
            _commandLine += "\tSchoolDistrictDescription = @SchoolDistrictDescription\n";
            _commandLine += "\n";
            // The existence test has just found a row, so this WHERE matches at least one row. It
            // changes every row that carries this ActorID.
            _commandLine += "\tWHERE ActorID = @PatientID\n";
            _commandLine += "\tend\n";
            _commandLine += "\t\n";
            // The else branch runs only when no NoPatientActor row has this ActorID, so the insert
            // is what creates the row on a first save.
            _commandLine += "\telse begin\n";
            // The column list and the VALUES list are matched by position, not by name. A column
            // added to one list must be added to the other at the same place.
            _commandLine += "\tINSERT INTO NoPatientActor ([ActorID], [NSBStatus], [NSBRullenr], [MarriedTo], [MarriedDate], [NTH], [SpecialDisease],  \n";
            _commandLine += "\t\t\t [FreePrescriptionCardDate], FreeCardCheckDate, [HandleInsurance], [MunicipalityName], [HealthGroup],\n";
            // Square brackets only quote a name and do not change which column is meant. Bracketed
            // and bare names in this list work the same way.
            _commandLine += "\t\t\t [NoThanksTotreatment], [Fylke], OrthoRefund, CountryCode, School_ID, Class,ClassDate,AcceptsSMSSalesOffers,PRIVILIXImport, \n";
            _commandLine += "\t\t\t ImportedFromPRIVILIX, SchoolDistrictArea, SchoolDistrictDescription) \n";
            // The first value, @PatientID, fills ActorID. That is the key the existence test looks
            // for, so the next call for the same patient takes the update branch.
            _commandLine += "\tVALUES(@PatientID,\n";
            _commandLine += "\t\t@NSBStatus,\n";
            _commandLine += "\t\t@NSBRullenr,\n";
            _commandLine += "\t\t@MarriedTo,\n";
            _commandLine += "\t\t@MarriedDate,\n";
            _commandLine += "\t\t@NTH,\n";
            _commandLine += "\t\t@SpecialDecease,\t\t\n";
            _commandLine += "\t\t@FreePrescriptionCardDate,\n";
            _commandLine += "\t\t@FreeCardCheckDate,\n";
            _commandLine += "\t\t@HandleInsurance,\n";
            _commandLine += "\t\t@MunicipalityName,\n";
            _commandLine += "\t\t@HealthGroup,\n";
            _commandLine += "\t\t@NoThanksToTreatment,\n";
            _commandLine += "\t\t@Fylke,\n";
            // These seven values pair, in order, with OrthoRefund through PRIVILIXImport on the
            // third column line.
            _commandLine += "\t\t@OrthoRefund, @CountryCode, @School_ID, @Class, @ClassDate,@AcceptsSMSSalesOffers,@PRIVILIXImport, \n";
            // This closes a list of 24 values against 24 columns. If the counts differed, SQL
            // Server would reject the INSERT.
            _commandLine += "\t\t@ImportedFromPRIVILIX, @SchoolDistrictArea, @SchoolDistrictDescription)\n";
            _commandLine += "\tend\n";
            // This statement runs in both branches, after NoPatientActor has been written. If
            // MainActor has no row for @PatientID, it changes zero rows and raises no error.
            _commandLine += "   UPDATE MainActor SET HasDNumber = @HasDNumber, HasHNumber = @HasHNumber, HasFHNumber = @HasFHNumber, FHNumber = @FHNumber, HasTestNumber = @HasTestNumber WHERE ActorId = @PatientID \n";
            // The patient is read back here, so the caller receives the stored values as the
            // result set of this call.
            _commandLine += "\tExec SelectPatientByID @PatientID \n";
            // RETURN without a value ends the procedure with status 0.
            _commandLine += "\tRETURN\n";
            // The finished script is copied onto the SP here. _commandLine keeps the same text
            // until the next builder method clears it.
            thisSP.CommandLine = _commandLine;
            // This method runs nothing against a database. It only returns the SP object that
            // holds the script text.
            return thisSP;
        }
        #endregion


        #region 488 UpdatePatientNo 
        /// <summary>
        /// This step starts at 2874, the end version of the step above, and ends at 2941, where the
        /// next step starts.
        /// </summary>
        [OpusDB("UpdatePatientNo", 489, OpusAppVer.Opus71, 2874, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2941)]
        public SP UpdatePatientNo2941()
        {
            // The start and end versions here must match the attribute just above: 2874 and 2941.
            SP thisSP = new SP("UpdatePatientNo", OpusAppVer.Opus71, 2874, "", OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2941);
            // Every builder repeats this clearing, because each one appends to whatever
            // _commandLine already holds.
            _commandLine = "";
            // Each step carries the complete CREATE PROCEDURE text, not only its changes. A change
            // to shared logic must be made in every step that should carry it.
            _commandLine += "  CREATE PROCEDURE dbo.UpdatePatientNo\n";
            _commandLine += "\n";
            _commandLine += "(\n";
            // The parameters up to @HasTestNumber keep the same name, type and order as in the
            // 2874 step. This step only adds one parameter at the end.
            _commandLine += "\t@PatientID int,\n";
            _commandLine += "\t@NSBStatus tinyint,\n";
            _commandLine += "\t@NSBRullenr varchar(6),\n";
            _commandLine += "\t@MarriedTo varchar(30),\n";
            _commandLine += "\t@MarriedDate DateTime,\n";
            _commandLine += "\t@NTH bit,\n";
            _commandLine += "\t@SpecialDecease bit,\n";
            _commandLine += "\t@FreePrescriptionCardDate DateTime,\n";
            _commandLine += "\t@FreeCardCheckDate DateTime,\n";
            _commandLine += "\t@HandleInsurance bit,\n";
            _commandLine += "\t@MunicipalityName varchar(50),\n";
            _commandLine += "\t@HealthGroup varchar(2),\n";
            _commandLine += "\t@NoThanksToTreatment bit,\n";
            _commandLine += "\t@Fylke varchar(50),\n";
            _commandLine += "\t@OrthoRefund tinyint, \n";
            _commandLine += "\t@CountryCode varchar(2), \n";
            _commandLine += "\t@School_ID int,\n";
            _commandLine += "\t@Class varchar(3),\n";
            _commandLine += "\t@ClassDate DateTime, \n";
            _commandLine += "\t@AcceptsSMSSalesOffers bit, \n";
            _commandLine += "\t@HasDNumber bit,\n";
            _commandLine += "\t@HasHNumber bit,\n";
            _commandLine += "\t@HasFHNumber bit,\n";
            _commandLine += "\t@FHNumber varchar(11),\n";
            _commandLine += "\t@PRIVILIXImport bit,\n";
            _commandLine += "\t@ImportedFromPRIVILIX bit,\n";
            _commandLine += "\t@SchoolDistrictArea varchar(20),\n";
            _commandLine += "\t@SchoolDistrictDescription varchar(50),\n";
            // The comma added after @HasTestNumber is what allows the new parameter to follow it
            // in the list.
            _commandLine += "\t@HasTestNumber bit, \n";
            // This parameter has no default. Every caller of this version must pass it.
            _commandLine += "\t@HasTestNumber65 bit\n";
            // The list now holds 30 parameters, one more than the 2874 step.
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "\t/* SET NOCOUNT ON */\n";
            _commandLine += "\t\n";
            // The NoPatientActor upsert below is identical to the 2874 step. The new flag does not
            // touch it.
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
            _commandLine += " \tFreeCardCheckDate = @FreeCardCheckDate,\n";
            _commandLine += "   HandleInsurance = @HandleInsurance,\n";
            _commandLine += "\tMunicipalityName = @MunicipalityName,\n";
            _commandLine += "\tHealthGroup = @HealthGroup,\n";
            _commandLine += "\tNoThanksToTreatment = @NoThanksToTreatment,\n";
            _commandLine += "\tFylke = @Fylke,\n";
            _commandLine += "\tOrthoRefund = @OrthoRefund,\n";
            _commandLine += "\tCountryCode = @CountryCode,\n";
            _commandLine += "\tSchool_ID = @School_ID,\n";
            _commandLine += "\tClass = @Class,\n";
            _commandLine += "\tClassDate = @ClassDate,\n";
            _commandLine += "\tAcceptsSMSSalesOffers = @AcceptsSMSSalesOffers,\n";
            _commandLine += "\tPRIVILIXImport = @PRIVILIXImport,\n";
            _commandLine += "\tImportedFromPRIVILIX = @ImportedFromPRIVILIX,\n";
            _commandLine += "\tSchoolDistrictArea = @SchoolDistrictArea,\n";
            _commandLine += "\tSchoolDistrictDescription = @SchoolDistrictDescription\n";
            _commandLine += "\n";
            _commandLine += "\tWHERE ActorID = @PatientID\n";
            _commandLine += "\tend\n";
            _commandLine += "\t\n";
            _commandLine += "\telse begin\n";
            // The insert column list is unchanged. It still pairs 24 columns with 24 values.
            _commandLine += "\tINSERT INTO NoPatientActor ([ActorID], [NSBStatus], [NSBRullenr], [MarriedTo], [MarriedDate], [NTH], [SpecialDisease],  \n";
            _commandLine += "\t\t\t [FreePrescriptionCardDate], FreeCardCheckDate, [HandleInsurance], [MunicipalityName], [HealthGroup],\n";
            _commandLine += "\t\t\t [NoThanksTotreatment], [Fylke], OrthoRefund, CountryCode, School_ID, Class,ClassDate,AcceptsSMSSalesOffers,PRIVILIXImport, \n";
            _commandLine += "\t\t\t ImportedFromPRIVILIX, SchoolDistrictArea, SchoolDistrictDescription) \n";
            _commandLine += "\tVALUES(@PatientID,\n";
            _commandLine += "\t\t@NSBStatus,\n";
            _commandLine += "\t\t@NSBRullenr,\n";
            _commandLine += "\t\t@MarriedTo,\n";
            _commandLine += "\t\t@MarriedDate,\n";
            _commandLine += "\t\t@NTH,\n";
            _commandLine += "\t\t@SpecialDecease,\t\t\n";
            _commandLine += "\t\t@FreePrescriptionCardDate,\n";
            _commandLine += "\t\t@FreeCardCheckDate,\n";
            _commandLine += "\t\t@HandleInsurance,\n";
            _commandLine += "\t\t@MunicipalityName,\n";
            _commandLine += "\t\t@HealthGroup,\n";
            _commandLine += "\t\t@NoThanksToTreatment,\n";
            _commandLine += "\t\t@Fylke,\n";
            _commandLine += "\t\t@OrthoRefund, @CountryCode, @School_ID, @Class, @ClassDate,@AcceptsSMSSalesOffers,@PRIVILIXImport, \n";
            _commandLine += "\t\t@ImportedFromPRIVILIX, @SchoolDistrictArea, @SchoolDistrictDescription)\n";
            _commandLine += "\tend\n";
            // HasTestNumber65 is stored on MainActor alongside the other number flags, not on
            // NoPatientActor.
            _commandLine += "   UPDATE MainActor SET HasDNumber = @HasDNumber, HasHNumber = @HasHNumber, HasFHNumber = @HasFHNumber, FHNumber = @FHNumber, HasTestNumber = @HasTestNumber, HasTestNumber65 = @HasTestNumber65 WHERE ActorId = @PatientID \n";
            // The read-back runs after both writes, so whatever SelectPatientByID returns is read
            // after the new values are stored.
            _commandLine += "\tExec SelectPatientByID @PatientID \n";
            _commandLine += "\tRETURN\n";
            // As in the other steps, the text is handed to the SP only after every line has been
            // appended.
            thisSP.CommandLine = _commandLine;
            return thisSP;
        }
        #endregion       
    
        #region 488 UpdatePatientNo 
        /// <summary>
        /// Start version 2941 matches the end of the step above. End version 2982 is where the
        /// final step in this file begins.
        /// </summary>
        [OpusDB("UpdatePatientNo", 489, OpusAppVer.Opus71, 2941, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2982)]
        public SP UpdatePatientNo2982()
        {
            // The pair 2941 and 2982 here is the same pair as in the attribute above.
            SP thisSP = new SP("UpdatePatientNo", OpusAppVer.Opus71, 2941, "", OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2982);
            _commandLine = "";
            // Every step uses the same procedure name, so each step defines the same procedure,
            // not a new one alongside it.
            _commandLine += "  CREATE PROCEDURE dbo.UpdatePatientNo\n";
            _commandLine += "\n";
            _commandLine += "(\n";
            // The first 30 parameters repeat the 2941 step exactly. Only @AddressProtection is
            // new.
            _commandLine += "\t@PatientID int,\n";
            _commandLine += "\t@NSBStatus tinyint,\n";
            _commandLine += "\t@NSBRullenr varchar(6),\n";
            _commandLine += "\t@MarriedTo varchar(30),\n";
            _commandLine += "\t@MarriedDate DateTime,\n";
            _commandLine += "\t@NTH bit,\n";
            _commandLine += "\t@SpecialDecease bit,\n";
            _commandLine += "\t@FreePrescriptionCardDate DateTime,\n";
            _commandLine += "\t@FreeCardCheckDate DateTime,\n";
            _commandLine += "\t@HandleInsurance bit,\n";
            _commandLine += "\t@MunicipalityName varchar(50),\n";
            _commandLine += "\t@HealthGroup varchar(2),\n";
            _commandLine += "\t@NoThanksToTreatment bit,\n";
            _commandLine += "\t@Fylke varchar(50),\n";
            _commandLine += "\t@OrthoRefund tinyint, \n";
            _commandLine += "\t@CountryCode varchar(2), \n";
            _commandLine += "\t@School_ID int,\n";
            _commandLine += "\t@Class varchar(3),\n";
            _commandLine += "\t@ClassDate DateTime, \n";
            _commandLine += "\t@AcceptsSMSSalesOffers bit, \n";
            _commandLine += "\t@HasDNumber bit,\n";
            _commandLine += "\t@HasHNumber bit,\n";
            _commandLine += "\t@HasFHNumber bit,\n";
            _commandLine += "\t@FHNumber varchar(11),\n";
            _commandLine += "\t@PRIVILIXImport bit,\n";
            _commandLine += "\t@ImportedFromPRIVILIX bit,\n";
            _commandLine += "\t@SchoolDistrictArea varchar(20),\n";
            _commandLine += "\t@SchoolDistrictDescription varchar(50),\n";
            _commandLine += "\t@HasTestNumber bit, \n";
            // @HasTestNumber65 now ends with a comma because it is no longer the last parameter.
            _commandLine += "\t@HasTestNumber65 bit,\n";
            // @AddressProtection is a tinyint, so it accepts values from 0 to 255. It has no
            // default, so callers must pass it.
            _commandLine += "\t@AddressProtection tinyint\n";
            // This step has 31 parameters in all.
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "\t/* SET NOCOUNT ON */\n";
            _commandLine += "\t\n";
            // The NoPatientActor upsert is unchanged from the two earlier steps.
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
            _commandLine += " \tFreeCardCheckDate = @FreeCardCheckDate,\n";
            _commandLine += "   HandleInsurance = @HandleInsurance,\n";
            _commandLine += "\tMunicipalityName = @MunicipalityName,\n";
            _commandLine += "\tHealthGroup = @HealthGroup,\n";
            _commandLine += "\tNoThanksToTreatment = @NoThanksToTreatment,\n";
            _commandLine += "\tFylke = @Fylke,\n";
            _commandLine += "\tOrthoRefund = @OrthoRefund,\n";
            _commandLine += "\tCountryCode = @CountryCode,\n";
            _commandLine += "\tSchool_ID = @School_ID,\n";
            _commandLine += "\tClass = @Class,\n";
            _commandLine += "\tClassDate = @ClassDate,\n";
            _commandLine += "\tAcceptsSMSSalesOffers = @AcceptsSMSSalesOffers,\n";
            _commandLine += "\tPRIVILIXImport = @PRIVILIXImport,\n";
            _commandLine += "\tImportedFromPRIVILIX = @ImportedFromPRIVILIX,\n";
            _commandLine += "\tSchoolDistrictArea = @SchoolDistrictArea,\n";
            _commandLine += "\tSchoolDistrictDescription = @SchoolDistrictDescription\n";
            _commandLine += "\n";
            _commandLine += "\tWHERE ActorID = @PatientID\n";
            _commandLine += "\tend\n";
            _commandLine += "\t\n";
            _commandLine += "\telse begin\n";
            _commandLine += "\tINSERT INTO NoPatientActor ([ActorID], [NSBStatus], [NSBRullenr], [MarriedTo], [MarriedDate], [NTH], [SpecialDisease],  \n";
            _commandLine += "\t\t\t [FreePrescriptionCardDate], FreeCardCheckDate, [HandleInsurance], [MunicipalityName], [HealthGroup],\n";
            _commandLine += "\t\t\t [NoThanksTotreatment], [Fylke], OrthoRefund, CountryCode, School_ID, Class,ClassDate,AcceptsSMSSalesOffers,PRIVILIXImport, \n";
            _commandLine += "\t\t\t ImportedFromPRIVILIX, SchoolDistrictArea, SchoolDistrictDescription) \n";
            _commandLine += "\tVALUES(@PatientID,\n";
            _commandLine += "\t\t@NSBStatus,\n";
            _commandLine += "\t\t@NSBRullenr,\n";
            _commandLine += "\t\t@MarriedTo,\n";
            _commandLine += "\t\t@MarriedDate,\n";
            _commandLine += "\t\t@NTH,\n";
            _commandLine += "\t\t@SpecialDecease,\t\t\n";
            _commandLine += "\t\t@FreePrescriptionCardDate,\n";
            _commandLine += "\t\t@FreeCardCheckDate,\n";
            _commandLine += "\t\t@HandleInsurance,\n";
            _commandLine += "\t\t@MunicipalityName,\n";
            _commandLine += "\t\t@HealthGroup,\n";
            _commandLine += "\t\t@NoThanksToTreatment,\n";
            _commandLine += "\t\t@Fylke,\n";
            _commandLine += "\t\t@OrthoRefund, @CountryCode, @School_ID, @Class, @ClassDate,@AcceptsSMSSalesOffers,@PRIVILIXImport, \n";
            _commandLine += "\t\t@ImportedFromPRIVILIX, @SchoolDistrictArea, @SchoolDistrictDescription)\n";
            _commandLine += "\tend\n";
            // AddressProtection is written on every call. A caller that passes 0 therefore
            // replaces any protection level already stored.
            _commandLine += "   UPDATE MainActor SET HasDNumber = @HasDNumber, HasHNumber = @HasHNumber, HasFHNumber = @HasFHNumber, FHNumber = @FHNumber, HasTestNumber = @HasTestNumber, HasTestNumber65 = @HasTestNumber65, AddressProtection = @AddressProtection WHERE ActorId = @PatientID \n";
            // The read-back order is unchanged: both tables are written first, then the patient is
            // selected.
            _commandLine += "\tExec SelectPatientByID @PatientID \n";
            _commandLine += "\tRETURN\n";
            thisSP.CommandLine = _commandLine;
            return thisSP;
        }
        #endregion       
    
        #region 488 UpdatePatientNo 
        /// <summary>
        /// This step begins at 2982. It adds citizenship and residence-permit data to
        /// NoPatientActor.
        /// </summary>
        [OpusDB("UpdatePatientNo", 489, OpusAppVer.Opus71, 2982, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2987)]
        public SP UpdatePatientNo2987()
        {
            // Start version 2982 and end version 2987 match the attribute just above.
            SP thisSP = new SP("UpdatePatientNo", OpusAppVer.Opus71, 2982, "", OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2987);
            // The field is cleared as in every step, before the first line of this script is
            // appended.
            _commandLine = "";
            _commandLine += "  CREATE PROCEDURE dbo.UpdatePatientNo\n";
            _commandLine += "\n";
            _commandLine += "(\n";
            // Parameters from @PatientID through @AddressProtection repeat the 2982 step. The new
            // ones come after @AddressProtection.
            _commandLine += "\t@PatientID int,\n";
            _commandLine += "\t@NSBStatus tinyint,\n";
            _commandLine += "\t@NSBRullenr varchar(6),\n";
            _commandLine += "\t@MarriedTo varchar(30),\n";
            _commandLine += "\t@MarriedDate DateTime,\n";
            _commandLine += "\t@NTH bit,\n";
            _commandLine += "\t@SpecialDecease bit,\n";
            _commandLine += "\t@FreePrescriptionCardDate DateTime,\n";
            _commandLine += "\t@FreeCardCheckDate DateTime,\n";
            _commandLine += "\t@HandleInsurance bit,\n";
            _commandLine += "\t@MunicipalityName varchar(50),\n";
            _commandLine += "\t@HealthGroup varchar(2),\n";
            _commandLine += "\t@NoThanksToTreatment bit,\n";
            _commandLine += "\t@Fylke varchar(50),\n";
            _commandLine += "\t@OrthoRefund tinyint, \n";
            _commandLine += "\t@CountryCode varchar(2), \n";
            _commandLine += "\t@School_ID int,\n";
            _commandLine += "\t@Class varchar(3),\n";
            _commandLine += "\t@ClassDate DateTime, \n";
            _commandLine += "\t@AcceptsSMSSalesOffers bit, \n";
            _commandLine += "\t@HasDNumber bit,\n";
            _commandLine += "\t@HasHNumber bit,\n";
            _commandLine += "\t@HasFHNumber bit,\n";
            _commandLine += "\t@FHNumber varchar(11),\n";
            _commandLine += "\t@PRIVILIXImport bit,\n";
            _commandLine += "\t@ImportedFromPRIVILIX bit,\n";
            _commandLine += "\t@SchoolDistrictArea varchar(20),\n";
            _commandLine += "\t@SchoolDistrictDescription varchar(50),\n";
            _commandLine += "\t@HasTestNumber bit, \n";
            _commandLine += "\t@HasTestNumber65 bit,\n";
            // @AddressProtection still has no default, so it stays required even though every
            // parameter after it is optional.
            _commandLine += "\t@AddressProtection tinyint, \n";
            // These seven parameters have defaults, so a caller written for an earlier step can
            // still call this version without them.
            _commandLine += "\t@HasCitizenship bit = 0, \n";
            // When a caller omits these values, the upsert still writes the defaults. An update
            // therefore resets HasCitizenship to 0 and the date columns to NULL, overwriting any
            // values already stored.
            _commandLine += "\t@CitizenshipFrom DateTime = NULL, \n";
            _commandLine += "\t@CitizenshipTo DateTime = NULL, \n";
            _commandLine += "\t@HasResidencePermit bit = 0, \n";
            // ResidencePermitType defaults to 0 when not passed, and that 0 is stored as it is.
            _commandLine += "\t@ResidencePermitType int = 0, \n";
            _commandLine += "\t@ResidencePermitFrom DateTime = NULL, \n";
            // To count: the 2982 step had 31 parameters and this one has 38. A caller that passes
            // only the first 31 gets the last seven from their defaults.
            _commandLine += "\t@ResidencePermitTo DateTime = NULL \n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "\t/* SET NOCOUNT ON */\n";
            _commandLine += "\t\n";
            _commandLine += "\tif exists (select ActorID from NOPatientActor where  ActorID = @PatientID) begin\n";
            _commandLine += "\t\n";
            // The SET list grows from 23 to 30 columns, and @PatientID still appears only in the
            // WHERE.
            _commandLine += "\tUPDATE NoPatientActor\n";
            _commandLine += "\tSET\n";
            _commandLine += "\tNSBStatus = @NSBStatus,\n";
            _commandLine += "\tNSBRullenr = @NSBRullenr,\n";
            _commandLine += "\tMarriedTo = @MarriedTo,\n";
            _commandLine += "\tMarriedDate = @MarriedDate,\n";
            _commandLine += "\tNTH = @NTH,\n";
            _commandLine += "\tSpecialDisease = @SpecialDecease,\n";
            _commandLine += " \tFreePrescriptionCardDate = @FreePrescriptionCardDate,\n";
            _commandLine += " \tFreeCardCheckDate = @FreeCardCheckDate,\n";
            _commandLine += "   HandleInsurance = @HandleInsurance,\n";
            _commandLine += "\tMunicipalityName = @MunicipalityName,\n";
            _commandLine += "\tHealthGroup = @HealthGroup,\n";
            _commandLine += "\tNoThanksToTreatment = @NoThanksToTreatment,\n";
            _commandLine += "\tFylke = @Fylke,\n";
            _commandLine += "\tOrthoRefund = @OrthoRefund,\n";
            _commandLine += "\tCountryCode = @CountryCode,\n";
            _commandLine += "\tSchool_ID = @School_ID,\n";
            _commandLine += "\tClass = @Class,\n";
            _commandLine += "\tClassDate = @ClassDate,\n";
            _commandLine += "\tAcceptsSMSSalesOffers = @AcceptsSMSSalesOffers,\n";
            _commandLine += "\tPRIVILIXImport = @PRIVILIXImport,\n";
            _commandLine += "\tImportedFromPRIVILIX = @ImportedFromPRIVILIX,\n";
            _commandLine += "\tSchoolDistrictArea = @SchoolDistrictArea,\n";
            _commandLine += "\tSchoolDistrictDescription = @SchoolDistrictDescription, \n";
            // The new columns are appended after SchoolDistrictDescription. That column's line
            // gained a trailing comma so this assignment list stays valid.
            _commandLine += "\tHasCitizenship = @HasCitizenship, CitizenshipFrom = @CitizenshipFrom, CitizenshipTo = @CitizenshipTo, HasResidencePermit = @HasResidencePermit, ResidencePermitType = @ResidencePermitType, ResidencePermitFrom = @ResidencePermitFrom, ResidencePermitTo = @ResidencePermitTo \n";
            _commandLine += "\n";
            _commandLine += "\tWHERE ActorID = @PatientID\n";
            _commandLine += "\tend\n";
            _commandLine += "\t\n";
            _commandLine += "\telse begin\n";
            // The seven new columns are added at the end of the column list, matching the same
            // seven values at the end of the VALUES list.
            _commandLine += "\tINSERT INTO NoPatientActor ([ActorID], [NSBStatus], [NSBRullenr], [MarriedTo], [MarriedDate], [NTH], [SpecialDisease],  \n";
            _commandLine += "\t\t\t [FreePrescriptionCardDate], FreeCardCheckDate, [HandleInsurance], [MunicipalityName], [HealthGroup],\n";
            _commandLine += "\t\t\t [NoThanksTotreatment], [Fylke], OrthoRefund, CountryCode, School_ID, Class,ClassDate,AcceptsSMSSalesOffers,PRIVILIXImport, \n";
            // SchoolDistrictDescription now ends with a comma so the seven new column names can
            // follow it.
            _commandLine += "\t\t\t ImportedFromPRIVILIX, SchoolDistrictArea, SchoolDistrictDescription, \n";
            // The column list and the value list each now hold 31 entries: the original 24 plus
            // the seven citizenship and residence-permit columns.
            _commandLine += "\t\t\t HasCitizenship, CitizenshipFrom, CitizenshipTo, HasResidencePermit, ResidencePermitType, ResidencePermitFrom, ResidencePermitTo ) \n";
            _commandLine += "\tVALUES(@PatientID,\n";
            _commandLine += "\t\t@NSBStatus,\n";
            _commandLine += "\t\t@NSBRullenr,\n";
            _commandLine += "\t\t@MarriedTo,\n";
            _commandLine += "\t\t@MarriedDate,\n";
            _commandLine += "\t\t@NTH,\n";
            _commandLine += "\t\t@SpecialDecease,\t\t\n";
            _commandLine += "\t\t@FreePrescriptionCardDate,\n";
            _commandLine += "\t\t@FreeCardCheckDate,\n";
            _commandLine += "\t\t@HandleInsurance,\n";
            _commandLine += "\t\t@MunicipalityName,\n";
            _commandLine += "\t\t@HealthGroup,\n";
            _commandLine += "\t\t@NoThanksToTreatment,\n";
            _commandLine += "\t\t@Fylke,\n";
            _commandLine += "\t\t@OrthoRefund, @CountryCode, @School_ID, @Class, @ClassDate,@AcceptsSMSSalesOffers,@PRIVILIXImport, \n";
            // The SchoolDistrictDescription value now ends with a comma, in step with its column
            // line, so the seven new values can follow.
            _commandLine += "\t\t@ImportedFromPRIVILIX, @SchoolDistrictArea, @SchoolDistrictDescription, \n";
            // The order here must match the new column list exactly: HasCitizenship,
            // CitizenshipFrom, CitizenshipTo, HasResidencePermit, ResidencePermitType,
            // ResidencePermitFrom, ResidencePermitTo.
            _commandLine += "\t\t@HasCitizenship, @CitizenshipFrom, @CitizenshipTo, @HasResidencePermit, @ResidencePermitType, @ResidencePermitFrom, @ResidencePermitTo )\n";
            _commandLine += "\tend\n";
            // The MainActor update is the same as in the 2982 step. The citizenship and
            // residence-permit fields are written only to NoPatientActor.
            _commandLine += "   UPDATE MainActor SET HasDNumber = @HasDNumber, HasHNumber = @HasHNumber, HasFHNumber = @HasFHNumber, FHNumber = @FHNumber, HasTestNumber = @HasTestNumber, HasTestNumber65 = @HasTestNumber65, AddressProtection = @AddressProtection WHERE ActorId = @PatientID \n";
            // As in the earlier steps, the patient is read back only after both tables have been
            // written.
            _commandLine += "\tExec SelectPatientByID @PatientID \n";
            _commandLine += "\tRETURN\n";
            thisSP.CommandLine = _commandLine;
            // The returned SP holds only the script text. Whatever receives the SP is what runs
            // it.
            return thisSP;
        }
        #endregion 

    }
}
