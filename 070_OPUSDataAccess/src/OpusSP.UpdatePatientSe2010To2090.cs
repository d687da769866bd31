#pragma warning disable 1591

namespace OPUS.DataAccess
{
    using System.Xml.Serialization;
    using OPUS;
    using OPUS.Main;
    using System.Text;
	using System.Linq;

using OPUS.DataAccess;

    partial class OpusSP
    {
/// <summary>
/// This attribute registers the script as the UpdatePatientSe step that takes the schema from build
/// 1870 to 2010 under Opus71. The SP constructor below must carry the same from/to pair.
/// </summary>
[OpusDB("UpdatePatientSe", 489, OpusAppVer.Opus71, 1870, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2010)]
    public SP UpdatePatientSe2010()
    {
        // The from/to build numbers here mirror the attribute above. If they are changed
        // independently, the script will be matched to the wrong upgrade step.
        SP sp = new SP("UpdatePatientSe", OpusAppVer.Opus71, 1870, "", OpusAppVer.Opus71, 2010);

        // Every fragment ends in a space and a newline, so keywords in consecutive Append calls
        // never fuse into one token; any fragment added later needs the same ending to keep the
        // SQL parseable.
        StringBuilder s = new StringBuilder();
        // The order of the nineteen parameters declared here is the order positional callers must
        // use; @ActorID is the key for every lookup and write in the body below.
        s.Append("CREATE PROCEDURE [dbo].[Updatepatientse] (@ActorID                     INT, \n");
        s.Append("                                          @SpecialDisease              BIT, \n");
        s.Append("                                          @SubscriptionID              INT, \n");
        // Declared lengths cap the values the procedure sees: SQL Server truncates a longer string
        // passed to a VARCHAR parameter without an error, so a seventeen-character card number
        // arrives as its first sixteen characters.
        s.Append("                                          @FreePrescriptionCardNo      VARCHAR(16), \n");
        s.Append("                                          @FreePrescriptionCardDate    DATETIME, \n");
        s.Append("                                          @PatientClass                TINYINT, \n");
        s.Append("                                          @CountryCode                 VARCHAR(2), \n");
        s.Append("                                          @HealthGroup                 VARCHAR(2), \n");
        s.Append("                                          @School_ID                   INT, \n");
        s.Append("                                          @Class                       VARCHAR(3), \n");
        s.Append("                                          @FreePrescriptionCardDateEnd DATETIME, \n");
        s.Append("                                          @GreenCard                   VARCHAR(200), \n");
        s.Append("                                          @CertificateNr               VARCHAR(200), \n");
        s.Append("                                          @PreliminaryAssessmentNr     VARCHAR(200), \n");
        s.Append("                                          @SpecialCondition            VARCHAR(50), \n");
        s.Append("                                          @LastSubscriptionRisk        SMALLINT, \n");
        // @PostalCode is never written to SePatientActor in the update path; it only reaches
        // Insertpatientse for new patients and drives the catchment test further down.
        s.Append("                                          @PostalCode                  VARCHAR(10), \n");
        // SMALLDATETIME has a narrower range than DATETIME and stores only whole minutes, so a
        // birth date outside its range fails conversion when the procedure is called; like
        // @PostalCode, it is not in the UPDATE column list.
        s.Append("                                          @BirthDate                   SMALLDATETIME, \n");
        // This line begins with a tab; the whitespace has no effect on the procedure text as SQL
        // Server parses it.
        s.Append("\t                                      @HasSamordNumber             BIT) \n");
        // There is no BEGIN and END around the body, so everything after AS up to the end of the
        // string belongs to the procedure.
        s.Append("AS \n");
        // This is an upsert. An existing SePatientActor row is overwritten in full, and a missing
        // one is delegated to Insertpatientse, which receives the same values in the same
        // positional order.
        s.Append("  IF EXISTS (SELECT ActorID \n");
        // The existence test looks only at SePatientActor; whether a Patient or MainActor row
        // exists for @ActorID is not checked before either branch runs.
        s.Append("             FROM   SePatientActor \n");
        s.Append("             WHERE  ActorID = @ActorID) \n");
        s.Append("    BEGIN \n");
        // Every listed column is assigned from its parameter, and none of these parameters has a
        // default, so passing NULL for any of them clears that column rather than leaving it
        // unchanged.
        s.Append("        UPDATE SePatientActor \n");
        s.Append("        SET    SpecialDisease = @SpecialDisease, \n");
        s.Append("               SubscriptionID = @SubscriptionID, \n");
        s.Append("               FreePrescriptionCardNo = @FreePrescriptionCardNo, \n");
        s.Append("               FreePrescriptionCardDate = @FreePrescriptionCardDate, \n");
        s.Append("               PatientClass = @PatientClass, \n");
        s.Append("               CountryCode = @CountryCode, \n");
        s.Append("               HealthGroup = @HealthGroup, \n");
        s.Append("               School_ID = @School_ID, \n");
        s.Append("               Class = @Class, \n");
        s.Append("               FreePrescriptionCardDateEnd = @FreePrescriptionCardDateEnd, \n");
        s.Append("               GreenCard = @GreenCard, \n");
        s.Append("               CertificateNr = @CertificateNr, \n");
        s.Append("               PreliminaryAssessmentNr = @PreliminaryAssessmentNr, \n");
        s.Append("               SpecialCondition = @SpecialCondition, \n");
        // LastSubscriptionRisk is the final SET item and has no trailing comma; adding a column
        // means adding a comma to this line first, as UpdatePatientSe2033 does.
        s.Append("               LastSubscriptionRisk = @LastSubscriptionRisk \n");
        s.Append("        WHERE  ActorID = @ActorID \n");
        s.Append("    END \n");
        s.Append("  ELSE \n");
        s.Append("    BEGIN \n");
        // Insertpatientse is called with positional arguments, so this list must match that
        // procedure's parameter order exactly. Adding a field here requires the matching change to
        // that procedure at the same schema version.
        s.Append("        EXEC Insertpatientse \n");
        s.Append("          @ActorID, \n");
        s.Append("          @SpecialDisease, \n");
        s.Append("          @SubscriptionID, \n");
        s.Append("          @FreePrescriptionCardNo, \n");
        s.Append("          @FreePrescriptionCardDate, \n");
        s.Append("          @PatientClass, \n");
        s.Append("          @CountryCode, \n");
        s.Append("          @HealthGroup, \n");
        s.Append("          @School_ID, \n");
        s.Append("          @Class, \n");
        s.Append("          @FreePrescriptionCardDateEnd, \n");
        s.Append("          @GreenCard, \n");
        s.Append("          @CertificateNr, \n");
        s.Append("          @PreliminaryAssessmentNr, \n");
        s.Append("          @SpecialCondition, \n");
        s.Append("          @LastSubscriptionRisk, \n");
        s.Append("          @PostalCode, \n");
        s.Append("          @BirthDate, \n");
        // The last argument carries no comma. The argument count, nineteen, equals the declared
        // parameter count, and @PostalCode, @BirthDate and @HasSamordNumber are passed here even
        // though the update branch does not store them in SePatientActor.
        s.Append("          @HasSamordNumber \n");
        s.Append("    END \n");
        // The pediatric responsibility section that follows runs after both branches, so it fires
        // when an existing patient is updated as well as when a new one is inserted.
        s.Append(" \n");
        // The branch is chosen by whether @PostalCode appears among AnnouncementArea.Area. If it
        // does, the new row carries IsInCatchmentArea = 1; the ELSE branch repeats the same age
        // test and writes 0. A NULL @PostalCode never matches IN, so such a patient falls to the 0
        // branch.
        s.Append("  IF ( @PostalCode IN (SELECT Area \n");
        // Area values are matched against @PostalCode by plain equality, so a code written with
        // different spacing or formatting in AnnouncementArea counts as outside the area.
        s.Append("                       FROM   AnnouncementArea) \n");
        // The age test compares calendar years only, not full birth dates. For example, in 2024
        // the cutoff is 2024 - 20 = 2004, so a patient born in January 2005 qualifies and one born
        // in December 2004 does not. A NULL @BirthDate makes the comparison unknown, so neither
        // insert branch runs.
        s.Append("       AND ( Datepart(YEAR, @BirthDate) > ( Datepart(YEAR, Getdate()) - 20 ) ) ) \n");
        s.Append("    BEGIN \n");
        // No check is made for an existing row with the same content, so each call that passes the
        // tests appends another row; saving the same qualifying patient twice adds two rows.
        s.Append("        INSERT INTO SePediatricResponsibility \n");
        s.Append("                    ([PatientActor_ID], \n");
        s.Append("                     [User_ID], \n");
        s.Append("                     [Business_ID], \n");
        s.Append("                     [Active], \n");
        s.Append("                     [RegDate], \n");
        s.Append("                     [ChangedCode], \n");
        s.Append("                     [IsInCatchmentarea], \n");
        s.Append("                     [ListedStartDate], \n");
        s.Append("                     [ListedEndDate], \n");
        s.Append("                     [NotListedCode]) \n");
        // The row source is Patient filtered to @ActorID, so if no Patient row exists for that ID
        // the SELECT returns nothing and no responsibility row is added, even though
        // SePatientActor was written above.
        s.Append("        SELECT Patient.ActorID, \n");
        s.Append("               [User_ID], \n");
        s.Append("               Business_ID, \n");
        // The new row is marked active whatever the copied row's own Active value was, and earlier
        // rows for the patient are not touched here, so they keep their existing state.
        s.Append("               1         AS Active, \n");
        // RegDate takes the server clock at execution time, so it records when this procedure ran,
        // not when the copied row was created.
        s.Append("               Getdate() AS RegDate, \n");
        // ChangedCode is fixed at 4 for every row this procedure appends. Both branches must keep
        // the same value.
        s.Append("               4         AS ChangedCode, \n");
        s.Append("               1         AS IsInCatchmentArea, \n");
        // The listing dates and NotListedCode are carried over unchanged from the newest existing
        // row.
        s.Append("               ListedStartDate, \n");
        s.Append("               ListedEndDate, \n");
        s.Append("               NotListedCode \n");
        s.Append("        FROM   Patient \n");
        // The LEFT JOIN yields one row for each existing responsibility row of the patient, or a
        // single row of NULLs when there are none; the filter below reduces this to one row.
        s.Append("               LEFT JOIN [SePediatricResponsibility] \n");
        s.Append("                 ON Patient.ActorID = [SePediatricResponsibility].PatientActor_ID \n");
        s.Append("        WHERE  Patient.ActorID = @ActorID \n");
        // Only the newest responsibility row per patient is copied forward, so each run appends
        // one row based on the latest state rather than one per historical row. Max is taken per
        // PatientActor_ID across the whole table, and the outer filter on @ActorID narrows it to
        // this patient.
        s.Append("               AND ( PediatricResponsibilityID IN (SELECT Max(PediatricResponsibilityID) \n");
        s.Append("                                                   FROM   SePediatricResponsibility \n");
        // For example, if patient 7 owns rows 3 and 9 and patient 8 owns row 12, the subquery
        // yields 9 and 12; of patient 7's joined rows only row 9 passes, so exactly one row is
        // copied.
        s.Append("                                                   GROUP  BY PatientActor_ID) \n");
        // A patient with no responsibility rows still gets one inserted, because the LEFT JOIN
        // yields NULL for PediatricResponsibilityID; User_ID, Business_ID and the listing columns
        // then come through as NULL.
        s.Append("                      OR PediatricResponsibilityID IS NULL ) \n");
        s.Append("    END \n");
        // This ELSE is reached when the postal code is not in AnnouncementArea, when either part
        // of the first test is unknown because of a NULL, or when the birth year misses the
        // cutoff.
        s.Append("  ELSE \n");
        // This repeats the age condition from the first branch, so patients at or past the cutoff
        // year get no responsibility row at all, whatever their postal code.
        s.Append("    IF ( Datepart(YEAR, @BirthDate) > ( Datepart(YEAR, Getdate()) - 20 ) ) \n");
        s.Append("      BEGIN \n");
        // This INSERT differs from the first branch only in its IsInCatchmentArea value, so any
        // change to the column list, ChangedCode or the row filter has to be made in both blocks.
        s.Append("          INSERT INTO SePediatricResponsibility \n");
        s.Append("                      ([PatientActor_ID], \n");
        s.Append("                       [User_ID], \n");
        s.Append("                       [Business_ID], \n");
        s.Append("                       [Active], \n");
        s.Append("                       [RegDate], \n");
        s.Append("                       [ChangedCode], \n");
        s.Append("                       [IsInCatchmentarea], \n");
        s.Append("                       [ListedStartDate], \n");
        s.Append("                       [ListedEndDate], \n");
        s.Append("                       [NotListedCode]) \n");
        s.Append("          SELECT Patient.ActorID, \n");
        s.Append("                 [User_ID], \n");
        s.Append("                 Business_ID, \n");
        s.Append("                 1         AS Active, \n");
        s.Append("                 Getdate() AS RegDate, \n");
        s.Append("                 4         AS ChangedCode, \n");
        // Zero marks an under-age patient whose postal code is missing from AnnouncementArea or is
        // NULL.
        s.Append("                 0         AS IsInCatchmentArea, \n");
        s.Append("                 ListedStartDate, \n");
        s.Append("                 ListedEndDate, \n");
        s.Append("                 NotListedCode \n");
        s.Append("          FROM   Patient \n");
        s.Append("                 LEFT JOIN [SePediatricResponsibility] \n");
        s.Append("                   ON Patient.ActorID = [SePediatricResponsibility].PatientActor_ID \n");
        s.Append("          WHERE  Patient.ActorID = @ActorID \n");
        s.Append("                 AND ( PediatricResponsibilityID IN (SELECT Max(PediatricResponsibilityID) \n");
        s.Append("                                                     FROM   SePediatricResponsibility \n");
        s.Append("                                                     GROUP  BY PatientActor_ID) \n");
        s.Append("                        OR PediatricResponsibilityID IS NULL ) \n");
        s.Append("      END \n");
        // The blank fragment only separates sections in the stored text; the MainActor write below
        // runs whichever insert branch was taken, or none.
        s.Append(" \n");
        // HasSamordNumber lives on MainActor rather than SePatientActor, so it is written in both
        // the update and the insert path. Zero rows are affected if no MainActor row exists for
        // @ActorID.
        s.Append("  UPDATE MainActor SET HasSamordNumber = @HasSamordNumber WHERE ActorId = @ActorID  \n");
        // The procedure ends by returning the refreshed patient as its result set, so callers read
        // the patient back from this EXEC rather than from a return value.
        s.Append("  EXEC Selectpatientbyid @ActorID");
        s.Append(" \n");
        // A bare RETURN gives status 0; the patient data reaches callers only through the
        // preceding result set.
        s.Append("  RETURN ");
        // CommandLine holds the entire CREATE PROCEDURE text as one batch. No GO separators may be
        // added, because the whole string is submitted as a single command.
        sp.CommandLine = s.ToString();
        // The SP returned here carries the procedure name and build range from its constructor and
        // the text assigned to CommandLine just above.
        return sp;
    }
        /// <summary>
        /// This is the next step in the chain, from build 2010 to 2033. Its start build must equal
        /// the end build of UpdatePatientSe2010 so the versions apply in sequence.
        /// </summary>
        [OpusDB("UpdatePatientSe", 489, OpusAppVer.Opus71, 2010, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2033)]
    public SP UpdatePatientSe2033()
    {
        // The constructor repeats this method's attribute pair, 2010 to 2033; apart from that
        // range, its arguments match those in UpdatePatientSe2010.
        SP sp = new SP("UpdatePatientSe", OpusAppVer.Opus71, 2010, "", OpusAppVer.Opus71, 2033);

        // The text is written out in full again rather than derived from UpdatePatientSe2010, so a
        // change to shared logic, such as the age test or ChangedCode, must be repeated in every
        // method of this chain.
        StringBuilder s = new StringBuilder();
        s.Append("CREATE PROCEDURE [dbo].[Updatepatientse] (@ActorID                     INT, \n");
        s.Append("                                          @SpecialDisease              BIT, \n");
        s.Append("                                          @SubscriptionID              INT, \n");
        s.Append("                                          @FreePrescriptionCardNo      VARCHAR(16), \n");
        s.Append("                                          @FreePrescriptionCardDate    DATETIME, \n");
        s.Append("                                          @PatientClass                TINYINT, \n");
        s.Append("                                          @CountryCode                 VARCHAR(2), \n");
        s.Append("                                          @HealthGroup                 VARCHAR(2), \n");
        s.Append("                                          @School_ID                   INT, \n");
        s.Append("                                          @Class                       VARCHAR(3), \n");
        s.Append("                                          @FreePrescriptionCardDateEnd DATETIME, \n");
        s.Append("                                          @GreenCard                   VARCHAR(200), \n");
        s.Append("                                          @CertificateNr               VARCHAR(200), \n");
        s.Append("                                          @PreliminaryAssessmentNr     VARCHAR(200), \n");
        s.Append("                                          @SpecialCondition            VARCHAR(50), \n");
        s.Append("                                          @LastSubscriptionRisk        SMALLINT, \n");
        s.Append("                                          @PostalCode                  VARCHAR(10), \n");
        s.Append("                                          @BirthDate                   SMALLDATETIME, \n");
        // @HasSamordNumber now ends in a comma rather than the closing parenthesis, because
        // @CareModel follows it.
        s.Append("\t                                      @HasSamordNumber             BIT, \n");
        // @CareModel defaults to NULL, so callers built against the 2010 signature still bind.
        // Omitting it, however, overwrites an existing CareModel with NULL in the update path.
        s.Append("\t                                      @CareModel                   VARCHAR(100) = NULL) \n");
        s.Append("AS \n");
        s.Append("  IF EXISTS (SELECT ActorID \n");
        s.Append("             FROM   SePatientActor \n");
        s.Append("             WHERE  ActorID = @ActorID) \n");
        s.Append("    BEGIN \n");
        s.Append("        UPDATE SePatientActor \n");
        // The update branch is the one from UpdatePatientSe2010 with CareModel appended; the
        // earlier columns and their order are unchanged.
        s.Append("        SET    SpecialDisease = @SpecialDisease, \n");
        s.Append("               SubscriptionID = @SubscriptionID, \n");
        s.Append("               FreePrescriptionCardNo = @FreePrescriptionCardNo, \n");
        s.Append("               FreePrescriptionCardDate = @FreePrescriptionCardDate, \n");
        s.Append("               PatientClass = @PatientClass, \n");
        s.Append("               CountryCode = @CountryCode, \n");
        s.Append("               HealthGroup = @HealthGroup, \n");
        s.Append("               School_ID = @School_ID, \n");
        s.Append("               Class = @Class, \n");
        s.Append("               FreePrescriptionCardDateEnd = @FreePrescriptionCardDateEnd, \n");
        s.Append("               GreenCard = @GreenCard, \n");
        s.Append("               CertificateNr = @CertificateNr, \n");
        s.Append("               PreliminaryAssessmentNr = @PreliminaryAssessmentNr, \n");
        s.Append("               SpecialCondition = @SpecialCondition, \n");
        // The comma added to this item is what lets CareModel follow it in the SET list.
        s.Append("               LastSubscriptionRisk = @LastSubscriptionRisk, \n");
        // CareModel is always assigned, so a NULL parameter clears the stored value rather than
        // leaving it unchanged.
        s.Append("               CareModel = @CareModel \n");
        s.Append("        WHERE  ActorID = @ActorID \n");
        s.Append("    END \n");
        s.Append("  ELSE \n");
        s.Append("    BEGIN \n");
        // As in UpdatePatientSe2010, this call runs only when no SePatientActor row exists, so a
        // new patient gets CareModel through Insertpatientse rather than through the UPDATE above.
        s.Append("        EXEC Insertpatientse \n");
        s.Append("          @ActorID, \n");
        s.Append("          @SpecialDisease, \n");
        s.Append("          @SubscriptionID, \n");
        s.Append("          @FreePrescriptionCardNo, \n");
        s.Append("          @FreePrescriptionCardDate, \n");
        s.Append("          @PatientClass, \n");
        s.Append("          @CountryCode, \n");
        s.Append("          @HealthGroup, \n");
        s.Append("          @School_ID, \n");
        s.Append("          @Class, \n");
        s.Append("          @FreePrescriptionCardDateEnd, \n");
        s.Append("          @GreenCard, \n");
        s.Append("          @CertificateNr, \n");
        s.Append("          @PreliminaryAssessmentNr, \n");
        s.Append("          @SpecialCondition, \n");
        s.Append("          @LastSubscriptionRisk, \n");
        s.Append("          @PostalCode, \n");
        s.Append("          @BirthDate, \n");
        s.Append("          @HasSamordNumber, \n");
        // The positional argument list grows here in step with Insertpatientse, which at this
        // build must accept CareModel as its twentieth parameter.
        s.Append("          @CareModel \n");
        s.Append("    END \n");
        s.Append(" \n");
        // CareModel plays no part in the catchment and age tests, so this section behaves exactly
        // as in UpdatePatientSe2010.
        s.Append("  IF ( @PostalCode IN (SELECT Area \n");
        s.Append("                       FROM   AnnouncementArea) \n");
        // DATEPART returns an integer year, so the test is plain integer arithmetic: with a
        // current year Y, every birth year from Y - 19 upward passes, including a birth year later
        // than Y.
        s.Append("       AND ( Datepart(YEAR, @BirthDate) > ( Datepart(YEAR, Getdate()) - 20 ) ) ) \n");
        s.Append("    BEGIN \n");
        s.Append("        INSERT INTO SePediatricResponsibility \n");
        s.Append("                    ([PatientActor_ID], \n");
        s.Append("                     [User_ID], \n");
        s.Append("                     [Business_ID], \n");
        s.Append("                     [Active], \n");
        s.Append("                     [RegDate], \n");
        s.Append("                     [ChangedCode], \n");
        s.Append("                     [IsInCatchmentarea], \n");
        s.Append("                     [ListedStartDate], \n");
        s.Append("                     [ListedEndDate], \n");
        s.Append("                     [NotListedCode]) \n");
        s.Append("        SELECT Patient.ActorID, \n");
        s.Append("               [User_ID], \n");
        s.Append("               Business_ID, \n");
        s.Append("               1         AS Active, \n");
        s.Append("               Getdate() AS RegDate, \n");
        s.Append("               4         AS ChangedCode, \n");
        s.Append("               1         AS IsInCatchmentArea, \n");
        s.Append("               ListedStartDate, \n");
        s.Append("               ListedEndDate, \n");
        s.Append("               NotListedCode \n");
        s.Append("        FROM   Patient \n");
        s.Append("               LEFT JOIN [SePediatricResponsibility] \n");
        s.Append("                 ON Patient.ActorID = [SePediatricResponsibility].PatientActor_ID \n");
        s.Append("        WHERE  Patient.ActorID = @ActorID \n");
        s.Append("               AND ( PediatricResponsibilityID IN (SELECT Max(PediatricResponsibilityID) \n");
        s.Append("                                                   FROM   SePediatricResponsibility \n");
        s.Append("                                                   GROUP  BY PatientActor_ID) \n");
        s.Append("                      OR PediatricResponsibilityID IS NULL ) \n");
        s.Append("    END \n");
        s.Append("  ELSE \n");
        // This inner IF has no ELSE, so a patient who fails the age test goes straight on to the
        // MainActor update.
        s.Append("    IF ( Datepart(YEAR, @BirthDate) > ( Datepart(YEAR, Getdate()) - 20 ) ) \n");
        s.Append("      BEGIN \n");
        s.Append("          INSERT INTO SePediatricResponsibility \n");
        s.Append("                      ([PatientActor_ID], \n");
        s.Append("                       [User_ID], \n");
        s.Append("                       [Business_ID], \n");
        s.Append("                       [Active], \n");
        s.Append("                       [RegDate], \n");
        s.Append("                       [ChangedCode], \n");
        s.Append("                       [IsInCatchmentarea], \n");
        s.Append("                       [ListedStartDate], \n");
        s.Append("                       [ListedEndDate], \n");
        s.Append("                       [NotListedCode]) \n");
        s.Append("          SELECT Patient.ActorID, \n");
        s.Append("                 [User_ID], \n");
        s.Append("                 Business_ID, \n");
        s.Append("                 1         AS Active, \n");
        s.Append("                 Getdate() AS RegDate, \n");
        s.Append("                 4         AS ChangedCode, \n");
        // Zero here, against one in the block above, is the only value that records which branch
        // produced the row.
        s.Append("                 0         AS IsInCatchmentArea, \n");
        s.Append("                 ListedStartDate, \n");
        s.Append("                 ListedEndDate, \n");
        s.Append("                 NotListedCode \n");
        s.Append("          FROM   Patient \n");
        s.Append("                 LEFT JOIN [SePediatricResponsibility] \n");
        s.Append("                   ON Patient.ActorID = [SePediatricResponsibility].PatientActor_ID \n");
        s.Append("          WHERE  Patient.ActorID = @ActorID \n");
        s.Append("                 AND ( PediatricResponsibilityID IN (SELECT Max(PediatricResponsibilityID) \n");
        s.Append("                                                     FROM   SePediatricResponsibility \n");
        s.Append("                                                     GROUP  BY PatientActor_ID) \n");
        s.Append("                        OR PediatricResponsibilityID IS NULL ) \n");
        s.Append("      END \n");
        s.Append(" \n");
        // This statement sits outside both IF blocks, so it runs after whichever path was taken
        // above.
        s.Append("  UPDATE MainActor SET HasSamordNumber = @HasSamordNumber WHERE ActorId = @ActorID  \n");
        // Selectpatientbyid is called after every write in this body, so anything it reads already
        // sees the changes made earlier in the same call.
        s.Append("  EXEC Selectpatientbyid @ActorID");
        s.Append(" \n");
        s.Append("  RETURN ");
        // CommandLine is set once, after the final Append; a fragment appended after this line
        // would not reach the SP.
        sp.CommandLine = s.ToString();
        return sp;
    }
        /// <summary>
        /// This attribute extends the chain from build 2033 to 2090 and repeats the procedure name
        /// and the value 489 used by the two attributes above; its 2033 start must match the end of
        /// UpdatePatientSe2033.
        /// </summary>
        [OpusDB("UpdatePatientSe", 489, OpusAppVer.Opus71, 2033, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2090)]
    public SP UpdatePatientSe2090()
    {
        // The constructor repeats the attribute's pair, 2033 to 2090, in the same way the other
        // two methods pair theirs.
        SP sp = new SP("UpdatePatientSe", OpusAppVer.Opus71, 2033, "", OpusAppVer.Opus71, 2090);

        // The body is the UpdatePatientSe2033 text with @STBPatientGroup_ID added to the parameter
        // list, the SET list and the Insertpatientse call; every other section is unchanged.
        StringBuilder s = new StringBuilder();
        s.Append("CREATE PROCEDURE [dbo].[Updatepatientse] (@ActorID                     INT, \n");
        s.Append("                                          @SpecialDisease              BIT, \n");
        s.Append("                                          @SubscriptionID              INT, \n");
        s.Append("                                          @FreePrescriptionCardNo      VARCHAR(16), \n");
        s.Append("                                          @FreePrescriptionCardDate    DATETIME, \n");
        s.Append("                                          @PatientClass                TINYINT, \n");
        s.Append("                                          @CountryCode                 VARCHAR(2), \n");
        s.Append("                                          @HealthGroup                 VARCHAR(2), \n");
        s.Append("                                          @School_ID                   INT, \n");
        s.Append("                                          @Class                       VARCHAR(3), \n");
        s.Append("                                          @FreePrescriptionCardDateEnd DATETIME, \n");
        s.Append("                                          @GreenCard                   VARCHAR(200), \n");
        s.Append("                                          @CertificateNr               VARCHAR(200), \n");
        s.Append("                                          @PreliminaryAssessmentNr     VARCHAR(200), \n");
        s.Append("                                          @SpecialCondition            VARCHAR(50), \n");
        s.Append("                                          @LastSubscriptionRisk        SMALLINT, \n");
        s.Append("                                          @PostalCode                  VARCHAR(10), \n");
        s.Append("                                          @BirthDate                   SMALLDATETIME, \n");
        s.Append("\t                                      @HasSamordNumber             BIT, \n");
        // @CareModel keeps its NULL default, but its line now ends with a comma because another
        // parameter follows.
        s.Append("\t                                      @CareModel                   VARCHAR(100) = NULL, \n");
        // @STBPatientGroup_ID has no default, unlike @CareModel, so every caller must now pass it.
        // Because it follows a defaulted parameter, positional callers must also supply @CareModel
        // explicitly.
        s.Append("\t                                      @STBPatientGroup_ID          INT) \n");
        s.Append("AS \n");
        s.Append("  IF EXISTS (SELECT ActorID \n");
        s.Append("             FROM   SePatientActor \n");
        s.Append("             WHERE  ActorID = @ActorID) \n");
        s.Append("    BEGIN \n");
        // Both newer columns are assigned in this UPDATE on every run of the branch, so an
        // existing patient saved with NULL for either one loses the stored value.
        s.Append("        UPDATE SePatientActor \n");
        s.Append("        SET    SpecialDisease = @SpecialDisease, \n");
        s.Append("               SubscriptionID = @SubscriptionID, \n");
        s.Append("               FreePrescriptionCardNo = @FreePrescriptionCardNo, \n");
        s.Append("               FreePrescriptionCardDate = @FreePrescriptionCardDate, \n");
        s.Append("               PatientClass = @PatientClass, \n");
        s.Append("               CountryCode = @CountryCode, \n");
        s.Append("               HealthGroup = @HealthGroup, \n");
        s.Append("               School_ID = @School_ID, \n");
        s.Append("               Class = @Class, \n");
        s.Append("               FreePrescriptionCardDateEnd = @FreePrescriptionCardDateEnd, \n");
        s.Append("               GreenCard = @GreenCard, \n");
        s.Append("               CertificateNr = @CertificateNr, \n");
        s.Append("               PreliminaryAssessmentNr = @PreliminaryAssessmentNr, \n");
        s.Append("               SpecialCondition = @SpecialCondition, \n");
        s.Append("               LastSubscriptionRisk = @LastSubscriptionRisk, \n");
        s.Append("               CareModel = @CareModel, \n");
        // STBPatientGroup_ID is now the last SET item, so it carries no trailing comma, and it is
        // copied from the INT parameter as given.
        s.Append("               STBPatientGroup_ID = @STBPatientGroup_ID \n");
        s.Append("        WHERE  ActorID = @ActorID \n");
        s.Append("    END \n");
        s.Append("  ELSE \n");
        s.Append("    BEGIN \n");
        // The call now passes twenty-one arguments, the full parameter list of this procedure in
        // declaration order.
        s.Append("        EXEC Insertpatientse \n");
        s.Append("          @ActorID, \n");
        s.Append("          @SpecialDisease, \n");
        s.Append("          @SubscriptionID, \n");
        s.Append("          @FreePrescriptionCardNo, \n");
        s.Append("          @FreePrescriptionCardDate, \n");
        s.Append("          @PatientClass, \n");
        s.Append("          @CountryCode, \n");
        s.Append("          @HealthGroup, \n");
        s.Append("          @School_ID, \n");
        s.Append("          @Class, \n");
        s.Append("          @FreePrescriptionCardDateEnd, \n");
        s.Append("          @GreenCard, \n");
        s.Append("          @CertificateNr, \n");
        s.Append("          @PreliminaryAssessmentNr, \n");
        s.Append("          @SpecialCondition, \n");
        s.Append("          @LastSubscriptionRisk, \n");
        s.Append("          @PostalCode, \n");
        s.Append("          @BirthDate, \n");
        s.Append("          @HasSamordNumber, \n");
        s.Append("          @CareModel, \n");
        // Insertpatientse must take STBPatientGroup_ID as its twenty-first positional parameter at
        // this build.
        s.Append("          @STBPatientGroup_ID \n");
        s.Append("    END \n");
        s.Append(" \n");
        // From here to the end, the text matches UpdatePatientSe2033 line for line; neither newer
        // parameter affects which responsibility row is appended.
        s.Append("  IF ( @PostalCode IN (SELECT Area \n");
        s.Append("                       FROM   AnnouncementArea) \n");
        s.Append("       AND ( Datepart(YEAR, @BirthDate) > ( Datepart(YEAR, Getdate()) - 20 ) ) ) \n");
        s.Append("    BEGIN \n");
        s.Append("        INSERT INTO SePediatricResponsibility \n");
        s.Append("                    ([PatientActor_ID], \n");
        s.Append("                     [User_ID], \n");
        s.Append("                     [Business_ID], \n");
        s.Append("                     [Active], \n");
        s.Append("                     [RegDate], \n");
        s.Append("                     [ChangedCode], \n");
        s.Append("                     [IsInCatchmentarea], \n");
        s.Append("                     [ListedStartDate], \n");
        s.Append("                     [ListedEndDate], \n");
        s.Append("                     [NotListedCode]) \n");
        s.Append("        SELECT Patient.ActorID, \n");
        s.Append("               [User_ID], \n");
        s.Append("               Business_ID, \n");
        s.Append("               1         AS Active, \n");
        s.Append("               Getdate() AS RegDate, \n");
        s.Append("               4         AS ChangedCode, \n");
        s.Append("               1         AS IsInCatchmentArea, \n");
        s.Append("               ListedStartDate, \n");
        s.Append("               ListedEndDate, \n");
        s.Append("               NotListedCode \n");
        s.Append("        FROM   Patient \n");
        s.Append("               LEFT JOIN [SePediatricResponsibility] \n");
        s.Append("                 ON Patient.ActorID = [SePediatricResponsibility].PatientActor_ID \n");
        s.Append("        WHERE  Patient.ActorID = @ActorID \n");
        // Per-patient example: if this patient's rows are 4, 11 and 15, only 15 survives the
        // filter, and its User_ID, Business_ID and listing columns are copied into the new row.
        s.Append("               AND ( PediatricResponsibilityID IN (SELECT Max(PediatricResponsibilityID) \n");
        s.Append("                                                   FROM   SePediatricResponsibility \n");
        s.Append("                                                   GROUP  BY PatientActor_ID) \n");
        s.Append("                      OR PediatricResponsibilityID IS NULL ) \n");
        s.Append("    END \n");
        s.Append("  ELSE \n");
        s.Append("    IF ( Datepart(YEAR, @BirthDate) > ( Datepart(YEAR, Getdate()) - 20 ) ) \n");
        s.Append("      BEGIN \n");
        s.Append("          INSERT INTO SePediatricResponsibility \n");
        s.Append("                      ([PatientActor_ID], \n");
        s.Append("                       [User_ID], \n");
        s.Append("                       [Business_ID], \n");
        s.Append("                       [Active], \n");
        s.Append("                       [RegDate], \n");
        s.Append("                       [ChangedCode], \n");
        s.Append("                       [IsInCatchmentarea], \n");
        s.Append("                       [ListedStartDate], \n");
        s.Append("                       [ListedEndDate], \n");
        s.Append("                       [NotListedCode]) \n");
        s.Append("          SELECT Patient.ActorID, \n");
        s.Append("                 [User_ID], \n");
        s.Append("                 Business_ID, \n");
        s.Append("                 1         AS Active, \n");
        s.Append("                 Getdate() AS RegDate, \n");
        s.Append("                 4         AS ChangedCode, \n");
        // The zero-valued copy is produced for under-age patients outside the listed areas,
        // including those whose @PostalCode is NULL.
        s.Append("                 0         AS IsInCatchmentArea, \n");
        s.Append("                 ListedStartDate, \n");
        s.Append("                 ListedEndDate, \n");
        s.Append("                 NotListedCode \n");
        s.Append("          FROM   Patient \n");
        s.Append("                 LEFT JOIN [SePediatricResponsibility] \n");
        s.Append("                   ON Patient.ActorID = [SePediatricResponsibility].PatientActor_ID \n");
        s.Append("          WHERE  Patient.ActorID = @ActorID \n");
        s.Append("                 AND ( PediatricResponsibilityID IN (SELECT Max(PediatricResponsibilityID) \n");
        s.Append("                                                     FROM   SePediatricResponsibility \n");
        s.Append("                                                     GROUP  BY PatientActor_ID) \n");
        s.Append("                        OR PediatricResponsibilityID IS NULL ) \n");
        s.Append("      END \n");
        s.Append(" \n");
        // ActorId here differs in case from ActorID elsewhere; the two names refer to the same
        // column only when the database collation is case-insensitive.
        s.Append("  UPDATE MainActor SET HasSamordNumber = @HasSamordNumber WHERE ActorId = @ActorID  \n");
        s.Append("  EXEC Selectpatientbyid @ActorID");
        s.Append(" \n");
        s.Append("  RETURN ");
        // Of the three methods, this one sets the text with the highest target build, 2090.
        sp.CommandLine = s.ToString();
        // As in the other two methods, the SP is returned with its name, build range and procedure
        // text filled in.
        return sp;
    }
    }
}
#pragma warning restore 1591
