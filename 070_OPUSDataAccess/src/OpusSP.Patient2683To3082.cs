/*
 * Builds, as T-SQL text, the CREATE PROCEDURE scripts for UpdatePatientNo (in two variants),
 * InsertPatientFi and UpdatePatientFi, and hands each back in an SP object; nothing here runs
 * against a database. Every method follows the same steps: create an SP with the procedure name
 * and version numbers, clear the shared _commandLine field, append the script line by line, copy
 * the text to sp.CommandLine and return it. The two UpdatePatientNo variants cover consecutive
 * version ranges, and the later one adds a single parameter and column. Because every method
 * writes to the same _commandLine field, one method must finish before another starts.
 */
using System;

namespace OPUS.DataAccess
{
    internal partial class OpusSP
    {

        /// <summary>
        /// The attribute carries the procedure name, the number 489, a first pair (Opus71, 2987)
        /// and a second pair (Opus71, 3049); the method name's suffix matches the second number.
        /// </summary>
        [OpusDB("UpdatePatientNo", 489, OpusAppVer.Opus71, 2987, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 3049)]
        public SP UpdatePatientNo3049()
        {
            // This constructor call passes only the first version pair, while the attribute above
            // also carries the second pair.
            SP sp = new SP("UpdatePatientNo", OpusAppVer.Opus71, 2987, "");
            // _commandLine is a field, not a local, so it is cleared here; otherwise text left by
            // an earlier builder would end up in front of this script.
            _commandLine = "";

            // The script uses CREATE, not ALTER, so in SQL Server it only succeeds where no
            // procedure named dbo.UpdatePatientNo exists yet.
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
            _commandLine += "\t@FreeCardCheckDate DateTime,\n";
            _commandLine += "\t@HandleInsurance bit,\n";
            _commandLine += "\t@MunicipalityName varchar(50),\n";
            _commandLine += "\t@HealthGroup varchar(2),\n";
            _commandLine += "\t@NoThanksToTreatment bit,\n";
            _commandLine += "\t@Fylke varchar(50),\n";
            _commandLine += "\t@OrthoRefund tinyint, \n";
            // Parameters with a default may be left out by a caller that names its arguments. An
            // omitted CountryCode is stored as NULL in either branch below.
            _commandLine += "\t@CountryCode varchar(3) = NULL, \n";
            _commandLine += "\t@School_ID int,\n";
            _commandLine += "\t@Class varchar(3),\n";
            _commandLine += "\t@ClassDate DateTime, \n";
            _commandLine += "\t@AcceptsSMSSalesOffers bit, \n";
            // This flag and the FHNumber, HasTestNumber, HasTestNumber65 and AddressProtection
            // parameters never reach NoPatientActor. They are written only by the MainActor update
            // after the if/else.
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
            _commandLine += "\t@AddressProtection tinyint, \n";
            // These seven citizenship and residence-permit parameters all have defaults: 0 for the
            // bits and the type, NULL for the dates. A caller that leaves them out stores those
            // values.
            _commandLine += "\t@HasCitizenship bit = 0, \n";
            _commandLine += "\t@CitizenshipFrom DateTime = NULL, \n";
            _commandLine += "\t@CitizenshipTo DateTime = NULL, \n";
            _commandLine += "\t@HasResidencePermit bit = 0, \n";
            _commandLine += "\t@ResidencePermitType int = 0, \n";
            _commandLine += "\t@ResidencePermitFrom DateTime = NULL, \n";
            _commandLine += "\t@ResidencePermitTo DateTime = NULL \n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "\t/* SET NOCOUNT ON */\n";
            _commandLine += "\t\n";
            // The existence check picks the branch. With @PatientID = 42, an existing
            // NoPatientActor row with ActorID 42 is updated in place; otherwise a new row with
            // ActorID 42 is inserted.
            _commandLine += "\tif exists (select ActorID from NOPatientActor where  ActorID = @PatientID) begin\n";
            _commandLine += "\t\n";
            _commandLine += "\tUPDATE NoPatientActor\n";
            _commandLine += "\tSET\n";
            _commandLine += "\tNSBStatus = @NSBStatus,\n";
            _commandLine += "\tNSBRullenr = @NSBRullenr,\n";
            _commandLine += "\tMarriedTo = @MarriedTo,\n";
            _commandLine += "\tMarriedDate = @MarriedDate,\n";
            _commandLine += "\tNTH = @NTH,\n";
            // The parameter is spelled SpecialDecease and the column SpecialDisease. Both
            // spellings must stay as they are, because the parameter name is what callers bind to
            // and the column name is what the table has.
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
            // In the update branch, the citizenship and permit columns are overwritten every time.
            // A caller that omits them therefore resets them to the defaults 0 or NULL instead of
            // leaving them unchanged.
            _commandLine += "\tHasCitizenship = @HasCitizenship, CitizenshipFrom = @CitizenshipFrom, CitizenshipTo = @CitizenshipTo, HasResidencePermit = @HasResidencePermit, ResidencePermitType = @ResidencePermitType, ResidencePermitFrom = @ResidencePermitFrom, ResidencePermitTo = @ResidencePermitTo \n";
            _commandLine += "\n";
            _commandLine += "\tWHERE ActorID = @PatientID\n";
            _commandLine += "\tend\n";
            _commandLine += "\t\n";
            _commandLine += "\telse begin\n";
            // The column list and the VALUES list match by position. Both hold 31 entries, ActorID
            // first, so adding or moving a column means making the same change in both lists.
            _commandLine += "\tINSERT INTO NoPatientActor ([ActorID], [NSBStatus], [NSBRullenr], [MarriedTo], [MarriedDate], [NTH], [SpecialDisease],  \n";
            _commandLine += "\t\t\t [FreePrescriptionCardDate], FreeCardCheckDate, [HandleInsurance], [MunicipalityName], [HealthGroup],\n";
            _commandLine += "\t\t\t [NoThanksTotreatment], [Fylke], OrthoRefund, CountryCode, School_ID, Class,ClassDate,AcceptsSMSSalesOffers,PRIVILIXImport, \n";
            _commandLine += "\t\t\t ImportedFromPRIVILIX, SchoolDistrictArea, SchoolDistrictDescription, \n";
            _commandLine += "\t\t\t HasCitizenship, CitizenshipFrom, CitizenshipTo, HasResidencePermit, ResidencePermitType, ResidencePermitFrom, ResidencePermitTo ) \n";
            // @PatientID fills the ActorID column, so the new row gets the same key that the
            // existence check looked for.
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
            _commandLine += "\t\t@ImportedFromPRIVILIX, @SchoolDistrictArea, @SchoolDistrictDescription, \n";
            _commandLine += "\t\t@HasCitizenship, @CitizenshipFrom, @CitizenshipTo, @HasResidencePermit, @ResidencePermitType, @ResidencePermitFrom, @ResidencePermitTo )\n";
            _commandLine += "\tend\n";
            // This update runs after either branch. If MainActor has no row with that ActorId, it
            // changes zero rows and raises no error.
            _commandLine += "   UPDATE MainActor SET HasDNumber = @HasDNumber, HasHNumber = @HasHNumber, HasFHNumber = @HasFHNumber, FHNumber = @FHNumber, HasTestNumber = @HasTestNumber, HasTestNumber65 = @HasTestNumber65, AddressProtection = @AddressProtection WHERE ActorId = @PatientID \n";
            // The procedure ends by running SelectPatientByID, so the caller gets the saved
            // patient back from the same call. The shape of that result is set by
            // SelectPatientByID, not by this script.
            _commandLine += "\tExec SelectPatientByID @PatientID \n";
            _commandLine += "\tRETURN\n";

            // Only the text is stored; executing it is left to whoever receives the returned SP.
            sp.CommandLine = _commandLine;

            return sp;
        }

        /// <summary>
        /// The first pair (Opus71, 3049) equals the second pair of UpdatePatientNo3049, so the two
        /// variants' ranges follow one after the other.
        /// </summary>
        [OpusDB("UpdatePatientNo", 489, OpusAppVer.Opus71, 3049, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 3082)]
        public SP UpdatePatientNo3082()
        {
            // Unlike the 3049 variant, this constructor call also gets the second pair, (Opus71,
            // 3082), matching the attribute.
            SP sp = new SP("UpdatePatientNo", OpusAppVer.Opus71, 3049, "", OpusAppVer.Opus71, 3082);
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
            _commandLine += "\t@FreeCardCheckDate DateTime,\n";
            _commandLine += "\t@HandleInsurance bit,\n";
            _commandLine += "\t@MunicipalityName varchar(50),\n";
            _commandLine += "\t@HealthGroup varchar(2),\n";
            _commandLine += "\t@NoThanksToTreatment bit,\n";
            _commandLine += "\t@Fylke varchar(50),\n";
            _commandLine += "\t@OrthoRefund tinyint, \n";
            _commandLine += "\t@CountryCode varchar(3) = NULL, \n";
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
            _commandLine += "\t@AddressProtection tinyint, \n";
            _commandLine += "\t@HasCitizenship bit = 0, \n";
            _commandLine += "\t@CitizenshipFrom DateTime = NULL, \n";
            _commandLine += "\t@CitizenshipTo DateTime = NULL, \n";
            _commandLine += "\t@HasResidencePermit bit = 0, \n";
            _commandLine += "\t@ResidencePermitType int = 0, \n";
            _commandLine += "\t@ResidencePermitFrom DateTime = NULL, \n";
            _commandLine += "\t@ResidencePermitTo DateTime = NULL, \n";
            // This is the only parameter that is new compared with the 3049 variant. It comes last
            // and defaults to 0, so a call written for the older parameter list still binds and
            // stores 0.
            _commandLine += "\t@ParentalResponsibilityType int = 0 \n";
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
            // ParentalResponsibilityType joins the SET list. Apart from that, the update branch is
            // the same as in the 3049 variant.
            _commandLine += "\tHasCitizenship = @HasCitizenship, CitizenshipFrom = @CitizenshipFrom, CitizenshipTo = @CitizenshipTo, HasResidencePermit = @HasResidencePermit, ResidencePermitType = @ResidencePermitType, ResidencePermitFrom = @ResidencePermitFrom, ResidencePermitTo = @ResidencePermitTo, ParentalResponsibilityType = @ParentalResponsibilityType \n";
            _commandLine += "\n";
            _commandLine += "\tWHERE ActorID = @PatientID\n";
            _commandLine += "\tend\n";
            _commandLine += "\t\n";
            _commandLine += "\telse begin\n";
            _commandLine += "\tINSERT INTO NoPatientActor ([ActorID], [NSBStatus], [NSBRullenr], [MarriedTo], [MarriedDate], [NTH], [SpecialDisease],  \n";
            _commandLine += "\t\t\t [FreePrescriptionCardDate], FreeCardCheckDate, [HandleInsurance], [MunicipalityName], [HealthGroup],\n";
            _commandLine += "\t\t\t [NoThanksTotreatment], [Fylke], OrthoRefund, CountryCode, School_ID, Class,ClassDate,AcceptsSMSSalesOffers,PRIVILIXImport, \n";
            _commandLine += "\t\t\t ImportedFromPRIVILIX, SchoolDistrictArea, SchoolDistrictDescription, \n";
            // The new column is added at the end of the column list, and its value at the end of
            // the VALUES list below. This keeps both lists aligned at 32 entries each.
            _commandLine += "\t\t\t HasCitizenship, CitizenshipFrom, CitizenshipTo, HasResidencePermit, ResidencePermitType, ResidencePermitFrom, ResidencePermitTo, ParentalResponsibilityType ) \n";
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
            _commandLine += "\t\t@ImportedFromPRIVILIX, @SchoolDistrictArea, @SchoolDistrictDescription, \n";
            // @ParentalResponsibilityType is the 32nd value and lines up with the 32nd column,
            // ParentalResponsibilityType.
            _commandLine += "\t\t@HasCitizenship, @CitizenshipFrom, @CitizenshipTo, @HasResidencePermit, @ResidencePermitType, @ResidencePermitFrom, @ResidencePermitTo, @ParentalResponsibilityType )\n";
            _commandLine += "\tend\n";
            // As in the 3049 variant, the MainActor flags are updated after the branch, whether a
            // row was inserted or updated.
            _commandLine += "   UPDATE MainActor SET HasDNumber = @HasDNumber, HasHNumber = @HasHNumber, HasFHNumber = @HasFHNumber, FHNumber = @FHNumber, HasTestNumber = @HasTestNumber, HasTestNumber65 = @HasTestNumber65, AddressProtection = @AddressProtection WHERE ActorId = @PatientID \n";
            _commandLine += "\tExec SelectPatientByID @PatientID \n";
            _commandLine += "\tRETURN\n";

            sp.CommandLine = _commandLine;

            return sp;
        }




        /// <summary>
        /// The number here is 486, while UpdatePatientFi and UpdatePatientNo both carry 489. This
        /// entry's pairs run from (Opus60, 1310) to (Opus71, 2683).
        /// </summary>
        [OpusDB("InsertPatientFi", 486, OpusAppVer.Opus60, 1310, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2683)]
        public SP InsertPatientFi2683()
        {
            // This constructor gets the same values as the attribute, including OpusBuild.General
            // and the second pair.
            SP sp = new SP("InsertPatientFi", OpusAppVer.Opus60, 1310, "", OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2683);
            _commandLine = "";

            // This is a plain insert with no existence check, unlike UpdatePatientFi, which checks
            // for the row before it updates or calls this procedure.
            _commandLine += "CREATE PROCEDURE dbo.InsertPatientFi(   \n";
            _commandLine += "\t@ActorID int,   \n";
            _commandLine += "\t@SpecialDisease bit,\n";
            _commandLine += "\t@HandleInsurance bit,\n";
            _commandLine += "\t@PatientClass tinyint\n";
            _commandLine += "\n";
            _commandLine += "\n";
            _commandLine += ")  AS  /* SET NOCOUNT ON */    \n";
            // PatientClass is a tinyint, so values outside 0 to 255 are rejected when the
            // parameter is bound.
            _commandLine += "\tINSERT INTO FiPatientActor (ActorID, SpecialDisease, HandleInsurance, PatientClass)   \n";
            _commandLine += "\tVALUES(@ActorID, @SpecialDisease, @HandleInsurance, @PatientClass)   \n";
            // Like the other procedures here, it finishes by returning the patient through
            // SelectPatientByID, keyed by @ActorID.
            _commandLine += "Exec SelectPatientByID @ActorID  \n";
            _commandLine += "RETURN\n";

            sp.CommandLine = _commandLine;

            return sp;
        }


        /// <summary>
        /// It carries the same number and version pairs as InsertPatientFi. That procedure is the
        /// one this script calls in its insert branch.
        /// </summary>
        [OpusDB("UpdatePatientFi", 489, OpusAppVer.Opus60, 1310, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2683)]
        public SP UpdatePatientFi2683()
        {
            SP sp = new SP("UpdatePatientFi", OpusAppVer.Opus60, 1310, "", OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2683);
            _commandLine = "";

            // It takes exactly the same four parameters, in the same order, as InsertPatientFi, so
            // they can be passed straight through.
            _commandLine += "CREATE PROCEDURE dbo.UpdatePatientFi\n";
            _commandLine += "(\n";
            _commandLine += "\t@ActorID int,   \n";
            _commandLine += "\t@SpecialDisease bit,\n";
            _commandLine += "\t@HandleInsurance bit,\n";
            _commandLine += "\t@PatientClass tinyint\n";
            _commandLine += "\n";
            _commandLine += ")\n";
            _commandLine += "\n";
            _commandLine += "AS\n";
            // The existence check picks the branch. When a FiPatientActor row exists, its three
            // columns are overwritten; otherwise the work goes to InsertPatientFi.
            _commandLine += "\tif exists (select ActorID from FiPatientActor where  ActorID = @ActorID) begin\n";
            _commandLine += "\t\n";
            _commandLine += "\tUPDATE FiPatientActor\n";
            _commandLine += "\tSET\n";
            _commandLine += "\t\tSpecialDisease = @SpecialDisease,\n";
            _commandLine += "\t\tHandleInsurance = @HandleInsurance,\n";
            _commandLine += "\t\tPatientClass = @PatientClass\n";
            _commandLine += "\n";
            _commandLine += "\tWHERE ActorID = @ActorID\n";
            _commandLine += "\tend\n";
            _commandLine += "\t\n";
            _commandLine += "\telse begin\n";
            // The arguments are passed by position, so their order must match the parameter order
            // declared by InsertPatientFi: ActorID, SpecialDisease, HandleInsurance, PatientClass.
            // InsertPatientFi must also exist when this line runs.
            _commandLine += "\t\tExec InsertPatientFi @ActorID, @SpecialDisease, @HandleInsurance, @PatientClass\n";
            _commandLine += "\n";
            _commandLine += "\tend\n";
            // It runs after either branch, so an update also ends by returning the patient through
            // SelectPatientByID.
            _commandLine += "\tExec SelectPatientByID @ActorID\n";
            _commandLine += "\tRETURN\n";

            sp.CommandLine = _commandLine;

            return sp;
        }
    }
}
