/*
 * Builds, for the Sweden build, five successive full texts of the Insertpatientse stored
 * procedure. Each method returns an SP holding its script and the starting and ending version pair
 * that the script belongs to. Every version inserts the patient into SePatientActor under the
 * caller's @ActorID. It then adds a SePediatricResponsibility row when the birth year is later
 * than the current year minus twenty, flagged by whether @PostalCode is listed in
 * AnnouncementArea, and ends by returning the patient through Selectpatientbyid. Each later
 * version adds parameters and columns: the @HasSamordNumber update of MainActor, then CareModel,
 * STBPatientGroup_ID, NotSendToSkaPa, and finally a NULL guard on that flag. The methods share no
 * state, and each builds its own script from scratch.
 */
using OPUS.Main;
namespace OPUS.DataAccess {	
	internal partial class OpusSP {
		/// <summary>
		/// Each script's starting version (here 1825) matches the ending version of the script
		/// before it, and its ending version (1870) is where the next one starts. A new version
		/// must keep this chain unbroken, from the previous end to the new end.
		/// </summary>
		[OpusDB("InsertPatientSe",486,OpusAppVer.Opus71,1825,OPUS.Main.OpusBuild.Sweden,OpusAppVer.Opus71,1870)]
		public SP InsertPatientSe1870() {
			// The version pair passed here repeats the one in the attribute above. The two must be
			// changed together.
			SP sp = new SP("InsertPatientSe",OpusAppVer.Opus71,1825, "",OpusAppVer.Opus71,1870);
			// Each Append adds one source line of the procedure. The builder is local to this
			// method, so none of the methods depend on each other or on the order in which they
			// are called.
			System.Text.StringBuilder cmd=new System.Text.StringBuilder();
			// Each Append ends in "\n" so that separate T-SQL tokens never run together when the
			// lines are joined into one script.
			cmd.Append("CREATE PROCEDURE [dbo].[Insertpatientse](@ActorID                     INT, \n");
			// This parameter order is the positional order a caller must follow when it passes
			// values without naming them.
			cmd.Append("                                         @SpecialDisease              BIT, \n");
			cmd.Append("                                         @SubscriptionID              INT, \n");
			cmd.Append("                                         @FreePrescriptionCardNo      VARCHAR(16), \n");
			cmd.Append("                                         @FreePrescriptionCardDate    DATETIME, \n");
			cmd.Append("                                         @PatientClass                TINYINT, \n");
			cmd.Append("                                         @CountryCode                 VARCHAR(2), \n");
			cmd.Append("                                         @HealthGroup                 VARCHAR(2), \n");
			cmd.Append("                                         @School_ID                   INT, \n");
			cmd.Append("                                         @Class                       VARCHAR(3), \n");
			cmd.Append("                                         @FreePrescriptionCardDateEnd DATETIME, \n");
			cmd.Append("                                         @GreenCard                   VARCHAR(200), \n");
			cmd.Append("                                         @CertificateNr               VARCHAR(200), \n");
			cmd.Append("                                         @PreliminaryAssessmentNr     VARCHAR(200), \n");
			cmd.Append("                                         @SpecialCondition            VARCHAR(50), \n");
			cmd.Append("                                         @LastSubscriptionRisk        SMALLINT, \n");
			// @PostalCode is not stored in SePatientActor. It is used only in the AnnouncementArea
			// test below.
			cmd.Append("                                         @PostalCode                  VARCHAR(10), \n");
			// @BirthDate is also not stored by this procedure. SMALLDATETIME has a narrower range
			// than DATETIME and only minute precision, and only its year part is read below.
			cmd.Append("                                         @BirthDate                   SMALLDATETIME) \n");
			// The NOCOUNT setting is inside a comment, so it has no effect. Row counts from the
			// inserts are sent to the caller before the patient row is returned.
			cmd.Append("AS /* SET NOCOUNT ON */ \n");
			// @ActorID is passed in, not generated here. The same id therefore links this row, the
			// SePediatricResponsibility row and, in later versions, the MainActor update.
			cmd.Append("  INSERT INTO SePatientActor \n");
			cmd.Append("              (ActorID, \n");
			cmd.Append("               SpecialDisease, \n");
			cmd.Append("               SubscriptionID, \n");
			cmd.Append("               FreePrescriptionCardNo, \n");
			cmd.Append("               FreePrescriptionCardDate, \n");
			cmd.Append("               PatientClass, \n");
			cmd.Append("               CountryCode, \n");
			cmd.Append("               HealthGroup, \n");
			cmd.Append("               School_ID, \n");
			cmd.Append("               Class, \n");
			cmd.Append("               FreePrescriptionCardDateEnd, \n");
			cmd.Append("               GreenCard, \n");
			cmd.Append("               CertificateNr, \n");
			cmd.Append("               PreliminaryAssessmentNr, \n");
			cmd.Append("               SpecialCondition, \n");
			// The column list has sixteen entries, from ActorID to LastSubscriptionRisk, and the
			// VALUES list below has sixteen parameters in the same order.
			cmd.Append("               LastSubscriptionRisk) \n");
			// Values are matched to columns by position only. Swapping two entries of compatible
			// type would still run, but it would store each value in the other column.
			cmd.Append("  VALUES     (@ActorID, \n");
			cmd.Append("              @SpecialDisease, \n");
			cmd.Append("              @SubscriptionID, \n");
			cmd.Append("              @FreePrescriptionCardNo, \n");
			cmd.Append("              @FreePrescriptionCardDate, \n");
			cmd.Append("              @PatientClass, \n");
			cmd.Append("              @CountryCode, \n");
			cmd.Append("              @HealthGroup, \n");
			cmd.Append("              @School_ID, \n");
			cmd.Append("              @Class, \n");
			cmd.Append("              @FreePrescriptionCardDateEnd, \n");
			cmd.Append("              @GreenCard, \n");
			cmd.Append("              @CertificateNr, \n");
			cmd.Append("              @PreliminaryAssessmentNr, \n");
			cmd.Append("              @SpecialCondition, \n");
			cmd.Append("              @LastSubscriptionRisk) \n");
			// Blank lines only separate the statements in the stored text and do not change how it
			// runs.
			cmd.Append(" \n");
			// If @PostalCode is NULL, the IN test is never true, so an under-twenty patient falls
			// to the ELSE branch and is recorded as outside the catchment area.
			cmd.Append("  IF ( @PostalCode IN (SELECT Area \n");
			// If AnnouncementArea has no rows, or none equal to @PostalCode, the IN test is false
			// and an under-twenty patient goes to the ELSE branch with IsInCatchmentarea 0.
			cmd.Append("                       FROM   AnnouncementArea) \n");
			// Only the year parts are compared, and the month and day are ignored. If the current
			// year is Y, a patient born at any point in Y-19 qualifies, and one born in Y-20 does
			// not, even if still nineteen.
			cmd.Append("       AND ( Datepart(YEAR, @BirthDate) > ( Datepart(YEAR, Getdate()) - 20 ) ) ) \n");
			cmd.Append("    BEGIN \n");
			// The row uses @ActorID, so it has to come after the SePatientActor insert above it,
			// where that same id has just been stored.
			cmd.Append("        INSERT INTO SePediatricResponsibility \n");
			cmd.Append("                    ([PatientActor_ID], \n");
			cmd.Append("                     [Active], \n");
			cmd.Append("                     [RegDate], \n");
			cmd.Append("                     [ChangedCode], \n");
			cmd.Append("                     [IsInCatchmentarea]) \n");
			cmd.Append("        VALUES      (@ActorID, \n");
			cmd.Append("                     1, \n");
			// RegDate comes from the database server's clock when the procedure runs, not from any
			// value the caller sends.
			cmd.Append("                     Getdate(), \n");
			// ChangedCode is the fixed value 4 in both branches. It is not taken from any
			// parameter.
			cmd.Append("                     4, \n");
			// IsInCatchmentarea 1 is written only when both the postal code test and the birth
			// year test pass.
			cmd.Append("                     1) \n");
			cmd.Append("    END \n");
			// The two branches insert the same row, with Active 1, the current time and
			// ChangedCode 4. The only difference is IsInCatchmentarea: 1 here, 0 in the ELSE
			// branch.
			cmd.Append("  ELSE \n");
			// This repeats the age test on its own. Under-twenty patients get exactly one row
			// whatever their postal code, and older patients get none.
			cmd.Append("    IF ( Datepart(YEAR, @BirthDate) > ( Datepart(YEAR, Getdate()) - 20 ) ) \n");
			// If @BirthDate is NULL, DATEPART returns NULL and the comparison is unknown. The
			// first IF then fails, this IF fails too, and the patient gets no paediatric
			// responsibility row.
			cmd.Append("      BEGIN \n");
			cmd.Append("          INSERT INTO SePediatricResponsibility \n");
			cmd.Append("                      ([PatientActor_ID], \n");
			cmd.Append("                       [Active], \n");
			cmd.Append("                       [RegDate], \n");
			cmd.Append("                       [ChangedCode], \n");
			cmd.Append("                       [IsInCatchmentarea]) \n");
			cmd.Append("          VALUES      (@ActorID, \n");
			cmd.Append("                       1, \n");
			cmd.Append("                       Getdate(), \n");
			cmd.Append("                       4, \n");
			// IsInCatchmentarea 0 marks a patient who passed the birth year test but whose postal
			// code was not found in AnnouncementArea.
			cmd.Append("                       0) \n");
			cmd.Append("      END \n");
			cmd.Append(" \n");
			// The patient is read back after all inserts, so the result set the caller receives
			// already reflects the paediatric responsibility row.
			cmd.Append("  EXEC Selectpatientbyid @ActorID \n");
			cmd.Append(" \n");
			// RETURN without a value ends the procedure with status 0. It is the last text in the
			// script, so it needs no line break after it.
			cmd.Append("  RETURN ");
			// The finished text is stored on the SP object. This method only builds the script and
			// does not run it.
			sp.CommandLine = cmd.ToString();
			return sp;
		}

		/// <summary>
		/// This script continues the chain from 1870, where the previous one ended, up to 2010.
		/// </summary>
		[OpusDB("InsertPatientSe",486,OpusAppVer.Opus71,1870,OPUS.Main.OpusBuild.Sweden,OpusAppVer.Opus71,2010)]
		public SP InsertPatientSe2010() {
			// The 1870 to 2010 pair here must match the attribute above, as in the previous
			// script.
			SP sp = new SP("InsertPatientSe",OpusAppVer.Opus71,1870, "",OpusAppVer.Opus71,2010);
			System.Text.StringBuilder cmd = new System.Text.StringBuilder();
			// The procedure is written out again in full, with all earlier parameters and logic. A
			// change made in one version is not carried into another unless it is copied.
			cmd.Append("CREATE PROCEDURE [dbo].[Insertpatientse](@ActorID                     INT, \n");
			cmd.Append("                                         @SpecialDisease              BIT, \n");
			cmd.Append("                                         @SubscriptionID              INT, \n");
			cmd.Append("                                         @FreePrescriptionCardNo      VARCHAR(16), \n");
			cmd.Append("                                         @FreePrescriptionCardDate    DATETIME, \n");
			cmd.Append("                                         @PatientClass                TINYINT, \n");
			cmd.Append("                                         @CountryCode                 VARCHAR(2), \n");
			cmd.Append("                                         @HealthGroup                 VARCHAR(2), \n");
			cmd.Append("                                         @School_ID                   INT, \n");
			cmd.Append("                                         @Class                       VARCHAR(3), \n");
			cmd.Append("                                         @FreePrescriptionCardDateEnd DATETIME, \n");
			cmd.Append("                                         @GreenCard                   VARCHAR(200), \n");
			cmd.Append("                                         @CertificateNr               VARCHAR(200), \n");
			cmd.Append("                                         @PreliminaryAssessmentNr     VARCHAR(200), \n");
			cmd.Append("                                         @SpecialCondition            VARCHAR(50), \n");
			cmd.Append("                                         @LastSubscriptionRisk        SMALLINT, \n");
			cmd.Append("                                         @PostalCode                  VARCHAR(10), \n");
			// @BirthDate now ends with a comma because another parameter follows it.
			cmd.Append("                                         @BirthDate                   SMALLDATETIME, \n");
			// @HasSamordNumber has no default in this version, so every caller must supply it.
			cmd.Append("\t                                     @HasSamordNumber             BIT) \n");
			cmd.Append("AS /* SET NOCOUNT ON */ \n");
			// The SePatientActor insert has the same sixteen columns as in the 1870 script.
			// @HasSamordNumber is not stored here but written to MainActor further down.
			cmd.Append("  INSERT INTO SePatientActor \n");
			cmd.Append("              (ActorID, \n");
			cmd.Append("               SpecialDisease, \n");
			cmd.Append("               SubscriptionID, \n");
			cmd.Append("               FreePrescriptionCardNo, \n");
			cmd.Append("               FreePrescriptionCardDate, \n");
			cmd.Append("               PatientClass, \n");
			cmd.Append("               CountryCode, \n");
			cmd.Append("               HealthGroup, \n");
			cmd.Append("               School_ID, \n");
			cmd.Append("               Class, \n");
			cmd.Append("               FreePrescriptionCardDateEnd, \n");
			cmd.Append("               GreenCard, \n");
			cmd.Append("               CertificateNr, \n");
			cmd.Append("               PreliminaryAssessmentNr, \n");
			cmd.Append("               SpecialCondition, \n");
			cmd.Append("               LastSubscriptionRisk) \n");
			cmd.Append("  VALUES     (@ActorID, \n");
			cmd.Append("              @SpecialDisease, \n");
			cmd.Append("              @SubscriptionID, \n");
			cmd.Append("              @FreePrescriptionCardNo, \n");
			cmd.Append("              @FreePrescriptionCardDate, \n");
			cmd.Append("              @PatientClass, \n");
			cmd.Append("              @CountryCode, \n");
			cmd.Append("              @HealthGroup, \n");
			cmd.Append("              @School_ID, \n");
			cmd.Append("              @Class, \n");
			cmd.Append("              @FreePrescriptionCardDateEnd, \n");
			cmd.Append("              @GreenCard, \n");
			cmd.Append("              @CertificateNr, \n");
			cmd.Append("              @PreliminaryAssessmentNr, \n");
			cmd.Append("              @SpecialCondition, \n");
			cmd.Append("              @LastSubscriptionRisk) \n");
			cmd.Append(" \n");
			// The postal code and birth year logic is unchanged from the 1870 script, including
			// the NULL and empty-table cases noted there.
			cmd.Append("  IF ( @PostalCode IN (SELECT Area \n");
			cmd.Append("                       FROM   AnnouncementArea) \n");
			cmd.Append("       AND ( Datepart(YEAR, @BirthDate) > ( Datepart(YEAR, Getdate()) - 20 ) ) ) \n");
			cmd.Append("    BEGIN \n");
			cmd.Append("        INSERT INTO SePediatricResponsibility \n");
			cmd.Append("                    ([PatientActor_ID], \n");
			cmd.Append("                     [Active], \n");
			cmd.Append("                     [RegDate], \n");
			cmd.Append("                     [ChangedCode], \n");
			cmd.Append("                     [IsInCatchmentarea]) \n");
			cmd.Append("        VALUES      (@ActorID, \n");
			cmd.Append("                     1, \n");
			cmd.Append("                     Getdate(), \n");
			cmd.Append("                     4, \n");
			cmd.Append("                     1) \n");
			cmd.Append("    END \n");
			cmd.Append("  ELSE \n");
			cmd.Append("    IF ( Datepart(YEAR, @BirthDate) > ( Datepart(YEAR, Getdate()) - 20 ) ) \n");
			cmd.Append("      BEGIN \n");
			cmd.Append("          INSERT INTO SePediatricResponsibility \n");
			cmd.Append("                      ([PatientActor_ID], \n");
			cmd.Append("                       [Active], \n");
			cmd.Append("                       [RegDate], \n");
			cmd.Append("                       [ChangedCode], \n");
			cmd.Append("                       [IsInCatchmentarea]) \n");
			cmd.Append("          VALUES      (@ActorID, \n");
			cmd.Append("                       1, \n");
			cmd.Append("                       Getdate(), \n");
			cmd.Append("                       4, \n");
			cmd.Append("                       0) \n");
			cmd.Append("      END \n");
			cmd.Append(" \n");
			// The MainActor flag is updated before the patient is selected, so the returned row
			// already holds @HasSamordNumber.
			cmd.Append(" \n");
			// If MainActor has no row whose ActorId equals @ActorID, this UPDATE changes zero rows
			// and raises no error. The patient is still inserted and returned.
			cmd.Append("   UPDATE MainActor SET HasSamordNumber = @HasSamordNumber WHERE ActorId = @ActorID \n");
			cmd.Append("  EXEC Selectpatientbyid @ActorID \n");
			// RETURN follows EXEC directly here, without the blank line used in the other scripts.
			// This makes no difference when the procedure runs.
			cmd.Append("  RETURN ");
			// As in every method here, the SP is returned with only its CommandLine set after
			// construction.
			sp.CommandLine=cmd.ToString();
			return sp;
		}

		/// <summary>
		/// This script continues the chain from 2010 up to 2033.
		/// </summary>
		[OpusDB("InsertPatientSe",486,OpusAppVer.Opus71,2010,OPUS.Main.OpusBuild.Sweden,OpusAppVer.Opus71,2033)]
		public SP InsertPatientSe2033() {
			// This pair, 2010 to 2033, must match the attribute, and it starts where the 2010
			// script ended.
			SP sp=new SP("InsertPatientSe",OpusAppVer.Opus71,2010, "",OpusAppVer.Opus71,2033);
			System.Text.StringBuilder cmd=new System.Text.StringBuilder();
			cmd.Append("CREATE PROCEDURE [dbo].[Insertpatientse](@ActorID                     INT, \n");
			cmd.Append("                                         @SpecialDisease              BIT, \n");
			cmd.Append("                                         @SubscriptionID              INT, \n");
			cmd.Append("                                         @FreePrescriptionCardNo      VARCHAR(16), \n");
			cmd.Append("                                         @FreePrescriptionCardDate    DATETIME, \n");
			cmd.Append("                                         @PatientClass                TINYINT, \n");
			cmd.Append("                                         @CountryCode                 VARCHAR(2), \n");
			cmd.Append("                                         @HealthGroup                 VARCHAR(2), \n");
			cmd.Append("                                         @School_ID                   INT, \n");
			cmd.Append("                                         @Class                       VARCHAR(3), \n");
			cmd.Append("                                         @FreePrescriptionCardDateEnd DATETIME, \n");
			cmd.Append("                                         @GreenCard                   VARCHAR(200), \n");
			cmd.Append("                                         @CertificateNr               VARCHAR(200), \n");
			cmd.Append("                                         @PreliminaryAssessmentNr     VARCHAR(200), \n");
			cmd.Append("                                         @SpecialCondition            VARCHAR(50), \n");
			cmd.Append("                                         @LastSubscriptionRisk        SMALLINT, \n");
			cmd.Append("                                         @PostalCode                  VARCHAR(10), \n");
			cmd.Append("                                         @BirthDate                   SMALLDATETIME, \n");
			// The leading \t is a tab inside the string. T-SQL reads it as whitespace, so it only
			// changes the layout of the stored text.
			cmd.Append("\t                                     @HasSamordNumber             BIT, \n");
			// @CareModel defaults to NULL, so callers built for the earlier parameter list can
			// still call this procedure and leave CareModel empty.
			cmd.Append("\t                                     @CareModel                   VARCHAR(100) = NULL) \n");
			cmd.Append("AS /* SET NOCOUNT ON */ \n");
			// The insert grows to seventeen columns, with CareModel as the new last column.
			cmd.Append("  INSERT INTO SePatientActor \n");
			cmd.Append("              (ActorID, \n");
			cmd.Append("               SpecialDisease, \n");
			cmd.Append("               SubscriptionID, \n");
			cmd.Append("               FreePrescriptionCardNo, \n");
			cmd.Append("               FreePrescriptionCardDate, \n");
			cmd.Append("               PatientClass, \n");
			cmd.Append("               CountryCode, \n");
			cmd.Append("               HealthGroup, \n");
			cmd.Append("               School_ID, \n");
			cmd.Append("               Class, \n");
			cmd.Append("               FreePrescriptionCardDateEnd, \n");
			cmd.Append("               GreenCard, \n");
			cmd.Append("               CertificateNr, \n");
			cmd.Append("               PreliminaryAssessmentNr, \n");
			cmd.Append("               SpecialCondition, \n");
			cmd.Append("               LastSubscriptionRisk, \n");
			// Columns and values are listed in the same order. A new column must be added at the
			// same position in both lists.
			cmd.Append("               CareModel) \n");
			cmd.Append("  VALUES     (@ActorID, \n");
			cmd.Append("              @SpecialDisease, \n");
			cmd.Append("              @SubscriptionID, \n");
			cmd.Append("              @FreePrescriptionCardNo, \n");
			cmd.Append("              @FreePrescriptionCardDate, \n");
			cmd.Append("              @PatientClass, \n");
			cmd.Append("              @CountryCode, \n");
			cmd.Append("              @HealthGroup, \n");
			cmd.Append("              @School_ID, \n");
			cmd.Append("              @Class, \n");
			cmd.Append("              @FreePrescriptionCardDateEnd, \n");
			cmd.Append("              @GreenCard, \n");
			cmd.Append("              @CertificateNr, \n");
			cmd.Append("              @PreliminaryAssessmentNr, \n");
			cmd.Append("              @SpecialCondition, \n");
			cmd.Append("              @LastSubscriptionRisk, \n");
			// When a caller leaves out @CareModel, this statement writes NULL into CareModel
			// explicitly. A column default would not take its place, because the column is named
			// in the list.
			cmd.Append("              @CareModel) \n");
			cmd.Append(" \n");
			// The paediatric branch logic is unchanged from the earlier scripts.
			cmd.Append("  IF ( @PostalCode IN (SELECT Area \n");
			cmd.Append("                       FROM   AnnouncementArea) \n");
			cmd.Append("       AND ( Datepart(YEAR, @BirthDate) > ( Datepart(YEAR, Getdate()) - 20 ) ) ) \n");
			cmd.Append("    BEGIN \n");
			cmd.Append("        INSERT INTO SePediatricResponsibility \n");
			cmd.Append("                    ([PatientActor_ID], \n");
			cmd.Append("                     [Active], \n");
			cmd.Append("                     [RegDate], \n");
			cmd.Append("                     [ChangedCode], \n");
			cmd.Append("                     [IsInCatchmentarea]) \n");
			cmd.Append("        VALUES      (@ActorID, \n");
			cmd.Append("                     1, \n");
			cmd.Append("                     Getdate(), \n");
			cmd.Append("                     4, \n");
			cmd.Append("                     1) \n");
			cmd.Append("    END \n");
			cmd.Append("  ELSE \n");
			cmd.Append("    IF ( Datepart(YEAR, @BirthDate) > ( Datepart(YEAR, Getdate()) - 20 ) ) \n");
			cmd.Append("      BEGIN \n");
			cmd.Append("          INSERT INTO SePediatricResponsibility \n");
			cmd.Append("                      ([PatientActor_ID], \n");
			cmd.Append("                       [Active], \n");
			cmd.Append("                       [RegDate], \n");
			cmd.Append("                       [ChangedCode], \n");
			cmd.Append("                       [IsInCatchmentarea]) \n");
			cmd.Append("          VALUES      (@ActorID, \n");
			cmd.Append("                       1, \n");
			cmd.Append("                       Getdate(), \n");
			cmd.Append("                       4, \n");
			cmd.Append("                       0) \n");
			cmd.Append("      END \n");
			cmd.Append(" \n");
			// Unlike the 2010 script, the flag is written before the patient is selected, so the
			// returned row already carries the new HasSamordNumber value.
			cmd.Append("  UPDATE MainActor SET HasSamordNumber = @HasSamordNumber WHERE ActorId = @ActorID");
			// This Append provides the line break that the UPDATE string above lacks.
			cmd.Append(" \n");
			// Selectpatientbyid runs after every insert and the update, so its result set is the
			// last one the caller receives.
			cmd.Append("  EXEC Selectpatientbyid @ActorID \n");
			cmd.Append(" \n");
			cmd.Append("  RETURN ");
			// As before, the script text is stored without being run.
			sp.CommandLine=cmd.ToString();
			return sp;
		}

		/// <summary>
		/// This script continues the chain from 2033 up to 2090.
		/// </summary>
		[OpusDB("InsertPatientSe",486,OpusAppVer.Opus71,2033,OPUS.Main.OpusBuild.Sweden,OpusAppVer.Opus71,2090)]
		public SP InsertPatientSe2090() {
			// This pair, 2033 to 2090, must match the attribute, and it starts where the 2033
			// script ended.
			SP sp=new SP("InsertPatientSe",OpusAppVer.Opus71,2033, "",OpusAppVer.Opus71,2090);
			System.Text.StringBuilder cmd=new System.Text.StringBuilder();
			cmd.Append("CREATE PROCEDURE [dbo].[Insertpatientse](@ActorID                     INT, \n");
			cmd.Append("                                         @SpecialDisease              BIT, \n");
			cmd.Append("                                         @SubscriptionID              INT, \n");
			cmd.Append("                                         @FreePrescriptionCardNo      VARCHAR(16), \n");
			cmd.Append("                                         @FreePrescriptionCardDate    DATETIME, \n");
			cmd.Append("                                         @PatientClass                TINYINT, \n");
			cmd.Append("                                         @CountryCode                 VARCHAR(2), \n");
			cmd.Append("                                         @HealthGroup                 VARCHAR(2), \n");
			cmd.Append("                                         @School_ID                   INT, \n");
			cmd.Append("                                         @Class                       VARCHAR(3), \n");
			cmd.Append("                                         @FreePrescriptionCardDateEnd DATETIME, \n");
			cmd.Append("                                         @GreenCard                   VARCHAR(200), \n");
			cmd.Append("                                         @CertificateNr               VARCHAR(200), \n");
			cmd.Append("                                         @PreliminaryAssessmentNr     VARCHAR(200), \n");
			cmd.Append("                                         @SpecialCondition            VARCHAR(50), \n");
			cmd.Append("                                         @LastSubscriptionRisk        SMALLINT, \n");
			cmd.Append("                                         @PostalCode                  VARCHAR(10), \n");
			cmd.Append("                                         @BirthDate                   SMALLDATETIME, \n");
			cmd.Append("\t                                     @HasSamordNumber             BIT, \n");
			// A required parameter now follows @CareModel. A caller passing values by position
			// must give @CareModel a value, or DEFAULT, to reach @STBPatientGroup_ID. Callers that
			// name their parameters can still leave it out.
			cmd.Append("\t                                     @CareModel                   VARCHAR(100) = NULL, \n");
			// @STBPatientGroup_ID comes after the defaulted @CareModel and has no default of its
			// own, so it must always be passed.
			cmd.Append("\t                                     @STBPatientGroup_ID             INT) \n");
			cmd.Append("AS /* SET NOCOUNT ON */ \n");
			cmd.Append("  INSERT INTO SePatientActor \n");
			cmd.Append("              (ActorID, \n");
			cmd.Append("               SpecialDisease, \n");
			cmd.Append("               SubscriptionID, \n");
			cmd.Append("               FreePrescriptionCardNo, \n");
			cmd.Append("               FreePrescriptionCardDate, \n");
			cmd.Append("               PatientClass, \n");
			cmd.Append("               CountryCode, \n");
			cmd.Append("               HealthGroup, \n");
			cmd.Append("               School_ID, \n");
			cmd.Append("               Class, \n");
			cmd.Append("               FreePrescriptionCardDateEnd, \n");
			cmd.Append("               GreenCard, \n");
			cmd.Append("               CertificateNr, \n");
			cmd.Append("               PreliminaryAssessmentNr, \n");
			cmd.Append("               SpecialCondition, \n");
			cmd.Append("               LastSubscriptionRisk, \n");
			cmd.Append("               CareModel, \n");
			// STBPatientGroup_ID is added last in the column list and last in the VALUES list,
			// keeping the two lists aligned.
			cmd.Append("               STBPatientGroup_ID) \n");
			cmd.Append("  VALUES     (@ActorID, \n");
			cmd.Append("              @SpecialDisease, \n");
			cmd.Append("              @SubscriptionID, \n");
			cmd.Append("              @FreePrescriptionCardNo, \n");
			cmd.Append("              @FreePrescriptionCardDate, \n");
			cmd.Append("              @PatientClass, \n");
			cmd.Append("              @CountryCode, \n");
			cmd.Append("              @HealthGroup, \n");
			cmd.Append("              @School_ID, \n");
			cmd.Append("              @Class, \n");
			cmd.Append("              @FreePrescriptionCardDateEnd, \n");
			cmd.Append("              @GreenCard, \n");
			cmd.Append("              @CertificateNr, \n");
			cmd.Append("              @PreliminaryAssessmentNr, \n");
			cmd.Append("              @SpecialCondition, \n");
			cmd.Append("              @LastSubscriptionRisk, \n");
			cmd.Append("              @CareModel, \n");
			// The lists now have eighteen entries each, and @STBPatientGroup_ID is the last value,
			// matching the last column.
			cmd.Append("              @STBPatientGroup_ID) \n");
			cmd.Append(" \n");
			// The paediatric branch logic is unchanged from the earlier scripts.
			cmd.Append("  IF ( @PostalCode IN (SELECT Area \n");
			cmd.Append("                       FROM   AnnouncementArea) \n");
			cmd.Append("       AND ( Datepart(YEAR, @BirthDate) > ( Datepart(YEAR, Getdate()) - 20 ) ) ) \n");
			cmd.Append("    BEGIN \n");
			cmd.Append("        INSERT INTO SePediatricResponsibility \n");
			cmd.Append("                    ([PatientActor_ID], \n");
			cmd.Append("                     [Active], \n");
			cmd.Append("                     [RegDate], \n");
			cmd.Append("                     [ChangedCode], \n");
			cmd.Append("                     [IsInCatchmentarea]) \n");
			cmd.Append("        VALUES      (@ActorID, \n");
			cmd.Append("                     1, \n");
			cmd.Append("                     Getdate(), \n");
			cmd.Append("                     4, \n");
			cmd.Append("                     1) \n");
			cmd.Append("    END \n");
			cmd.Append("  ELSE \n");
			cmd.Append("    IF ( Datepart(YEAR, @BirthDate) > ( Datepart(YEAR, Getdate()) - 20 ) ) \n");
			cmd.Append("      BEGIN \n");
			cmd.Append("          INSERT INTO SePediatricResponsibility \n");
			cmd.Append("                      ([PatientActor_ID], \n");
			cmd.Append("                       [Active], \n");
			cmd.Append("                       [RegDate], \n");
			cmd.Append("                       [ChangedCode], \n");
			cmd.Append("                       [IsInCatchmentarea]) \n");
			cmd.Append("          VALUES      (@ActorID, \n");
			cmd.Append("                       1, \n");
			cmd.Append("                       Getdate(), \n");
			cmd.Append("                       4, \n");
			cmd.Append("                       0) \n");
			cmd.Append("      END \n");
			cmd.Append(" \n");
			// In this version the flag is written exactly as received, and a NULL passed by the
			// caller is stored as NULL.
			cmd.Append("  UPDATE MainActor SET HasSamordNumber = @HasSamordNumber WHERE ActorId = @ActorID");
			cmd.Append(" \n");
			// The select still runs after the update, so the returned patient shows the value just
			// written.
			cmd.Append("  EXEC Selectpatientbyid @ActorID \n");
			cmd.Append(" \n");
			cmd.Append("  RETURN ");
			// The returned SP carries this script and the 2033 to 2090 pair.
			sp.CommandLine=cmd.ToString();
			return sp;
		}

		/// <summary>
		/// This script continues the chain from 2090 up to 2240.
		/// </summary>
		[OpusDB("InsertPatientSe",486,OpusAppVer.Opus71,2090,OPUS.Main.OpusBuild.Sweden,OpusAppVer.Opus71,2240)]
		public SP InsertPatientSe2240() {
			// This pair, 2090 to 2240, must match the attribute, and it starts where the 2090
			// script ended.
			SP sp=new SP("InsertPatientSe",OpusAppVer.Opus71,2090, "",OpusAppVer.Opus71,2240);
			System.Text.StringBuilder cmd=new System.Text.StringBuilder();
			cmd.Append("CREATE PROCEDURE [dbo].[Insertpatientse](@ActorID                     INT, \n");
			cmd.Append("                                         @SpecialDisease              BIT, \n");
			cmd.Append("                                         @SubscriptionID              INT, \n");
			cmd.Append("                                         @FreePrescriptionCardNo      VARCHAR(16), \n");
			cmd.Append("                                         @FreePrescriptionCardDate    DATETIME, \n");
			cmd.Append("                                         @PatientClass                TINYINT, \n");
			cmd.Append("                                         @CountryCode                 VARCHAR(2), \n");
			cmd.Append("                                         @HealthGroup                 VARCHAR(2), \n");
			cmd.Append("                                         @School_ID                   INT, \n");
			cmd.Append("                                         @Class                       VARCHAR(3), \n");
			cmd.Append("                                         @FreePrescriptionCardDateEnd DATETIME, \n");
			cmd.Append("                                         @GreenCard                   VARCHAR(200), \n");
			cmd.Append("                                         @CertificateNr               VARCHAR(200), \n");
			cmd.Append("                                         @PreliminaryAssessmentNr     VARCHAR(200), \n");
			cmd.Append("                                         @SpecialCondition            VARCHAR(50), \n");
			cmd.Append("                                         @LastSubscriptionRisk        SMALLINT, \n");
			cmd.Append("                                         @PostalCode                  VARCHAR(10), \n");
			cmd.Append("                                         @BirthDate                   SMALLDATETIME, \n");
			// The default of 0 applies only when the parameter is left out. An explicit NULL still
			// arrives as NULL, which is why it is checked again below.
			cmd.Append("\t                                     @HasSamordNumber             BIT = 0, \n");
			// @CareModel keeps its NULL default. The required @STBPatientGroup_ID and
			// @NotSendToSkaPa after it still force positional callers to supply a value for it.
			cmd.Append("\t                                     @CareModel                   VARCHAR(100) = NULL, \n");
			// @STBPatientGroup_ID still has no default and must always be passed.
			cmd.Append("\t                                     @STBPatientGroup_ID             INT, \n");
			// @NotSendToSkaPa has no default and must always be supplied, like
			// @STBPatientGroup_ID.
			cmd.Append("\t                                     @NotSendToSkaPa              BIT) \n");
			cmd.Append("AS /* SET NOCOUNT ON */ \n");
			cmd.Append("  INSERT INTO SePatientActor \n");
			cmd.Append("              (ActorID, \n");
			cmd.Append("               SpecialDisease, \n");
			cmd.Append("               SubscriptionID, \n");
			cmd.Append("               FreePrescriptionCardNo, \n");
			cmd.Append("               FreePrescriptionCardDate, \n");
			cmd.Append("               PatientClass, \n");
			cmd.Append("               CountryCode, \n");
			cmd.Append("               HealthGroup, \n");
			cmd.Append("               School_ID, \n");
			cmd.Append("               Class, \n");
			cmd.Append("               FreePrescriptionCardDateEnd, \n");
			cmd.Append("               GreenCard, \n");
			cmd.Append("               CertificateNr, \n");
			cmd.Append("               PreliminaryAssessmentNr, \n");
			cmd.Append("               SpecialCondition, \n");
			cmd.Append("               LastSubscriptionRisk, \n");
			cmd.Append("               CareModel, \n");
			cmd.Append("               STBPatientGroup_ID, \n");
			// The column list now has nineteen entries, with NotSendToSkaPa last, and the VALUES
			// list below ends with @NotSendToSkaPa to match it.
			cmd.Append("               NotSendToSkaPa) \n");
			cmd.Append("  VALUES     (@ActorID, \n");
			cmd.Append("              @SpecialDisease, \n");
			cmd.Append("              @SubscriptionID, \n");
			cmd.Append("              @FreePrescriptionCardNo, \n");
			cmd.Append("              @FreePrescriptionCardDate, \n");
			cmd.Append("              @PatientClass, \n");
			cmd.Append("              @CountryCode, \n");
			cmd.Append("              @HealthGroup, \n");
			cmd.Append("              @School_ID, \n");
			cmd.Append("              @Class, \n");
			cmd.Append("              @FreePrescriptionCardDateEnd, \n");
			cmd.Append("              @GreenCard, \n");
			cmd.Append("              @CertificateNr, \n");
			cmd.Append("              @PreliminaryAssessmentNr, \n");
			cmd.Append("              @SpecialCondition, \n");
			cmd.Append("              @LastSubscriptionRisk, \n");
			cmd.Append("              @CareModel, \n");
			cmd.Append("              @STBPatientGroup_ID, \n");
			// As with the other new columns, @NotSendToSkaPa is inserted exactly as passed, and
			// nothing in this procedure replaces a NULL here.
			cmd.Append("              @NotSendToSkaPa) \n");
			cmd.Append(" \n");
			// The paediatric branch logic is unchanged from the earlier scripts.
			cmd.Append("  IF ( @PostalCode IN (SELECT Area \n");
			cmd.Append("                       FROM   AnnouncementArea) \n");
			cmd.Append("       AND ( Datepart(YEAR, @BirthDate) > ( Datepart(YEAR, Getdate()) - 20 ) ) ) \n");
			cmd.Append("    BEGIN \n");
			cmd.Append("        INSERT INTO SePediatricResponsibility \n");
			cmd.Append("                    ([PatientActor_ID], \n");
			cmd.Append("                     [Active], \n");
			cmd.Append("                     [RegDate], \n");
			cmd.Append("                     [ChangedCode], \n");
			cmd.Append("                     [IsInCatchmentarea]) \n");
			cmd.Append("        VALUES      (@ActorID, \n");
			cmd.Append("                     1, \n");
			cmd.Append("                     Getdate(), \n");
			cmd.Append("                     4, \n");
			cmd.Append("                     1) \n");
			cmd.Append("    END \n");
			cmd.Append("  ELSE \n");
			cmd.Append("    IF ( Datepart(YEAR, @BirthDate) > ( Datepart(YEAR, Getdate()) - 20 ) ) \n");
			cmd.Append("      BEGIN \n");
			cmd.Append("          INSERT INTO SePediatricResponsibility \n");
			cmd.Append("                      ([PatientActor_ID], \n");
			cmd.Append("                       [Active], \n");
			cmd.Append("                       [RegDate], \n");
			cmd.Append("                       [ChangedCode], \n");
			cmd.Append("                       [IsInCatchmentarea]) \n");
			cmd.Append("          VALUES      (@ActorID, \n");
			cmd.Append("                       1, \n");
			cmd.Append("                       Getdate(), \n");
			cmd.Append("                       4, \n");
			cmd.Append("                       0) \n");
			cmd.Append("      END \n");
			cmd.Append(" \n");
			// AppendLine adds the line break here, so these three lines stay separate statements.
			// A NULL flag is turned into 0 before it is written.
			cmd.AppendLine("IF(@HasSamordNumber IS NULL) BEGIN");
			// Assigning to the parameter changes only its value inside this procedure call. The
			// caller's own value is not affected.
			cmd.AppendLine("    SET @HasSamordNumber = 0");
			cmd.AppendLine("END");
			// This runs after the NULL check, so MainActor.HasSamordNumber is always written as 0
			// or 1, never NULL.
			cmd.Append("  UPDATE MainActor SET HasSamordNumber = @HasSamordNumber WHERE ActorId = @ActorID");
			// Each script keeps this separate Append as the line break after the UPDATE.
			cmd.Append(" \n");
			// The select comes last, so the returned patient shows the final flag value and any
			// paediatric responsibility row inserted above.
			cmd.Append("  EXEC Selectpatientbyid @ActorID \n");
			cmd.Append(" \n");
			// RETURN without a value again ends the procedure with status 0 after the select.
			cmd.Append("  RETURN ");
			// The finished text is stored on the SP object together with its 2090 to 2240 pair.
			sp.CommandLine=cmd.ToString();
			return sp;
		}
	}
}
