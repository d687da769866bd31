/*
 * Builds the text of two successive definitions of the SQL Server stored procedure
 * dbo.Updatecustomer, each wrapped in an SP object tagged with a version range. Each method
 * appends the T-SQL line by line to a StringBuilder, stores the finished text in CommandLine and
 * returns the SP without running it. The procedure first checks the caller's TIMESTAMP against
 * MainActor. It then updates MainActor and CustomerActor, and updates or inserts the Address row.
 * For actors with ActorType -7 it also updates or inserts a CountyActor row, all in one
 * transaction, and then returns the customer through Selectcustomer. The second range starts at
 * 2229, where the first ends, and its procedure differs only by the added @DemandSpecialCondition
 * parameter and column.
 */
using System.Text;

namespace OPUS.DataAccess
{
    internal partial class OpusSP
    {
        #region UpdateCustomer (old & classic)

        /// <summary>
        /// Returns the procedure definition for the range 2009 to 2229. The attribute carries the
        /// same procedure name and version number pairs that the SP constructor below receives.
        /// </summary>
        [OpusDB("UpdateCustomer", 2541, OpusAppVer.Opus71, 2009, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2229)]
        public SP UpdateCustomer2229()
        {
            // The SP is created first with its name and range and gets its command text only at
            // the end, when CommandLine is set from the builder.
            SP sp = new SP("UpdateCustomer", OpusAppVer.Opus71, 2009, "", OpusAppVer.Opus71, 2229);
            StringBuilder s = new StringBuilder();

            // Each Append adds one line ending in a space and a newline, so tokens on neighbouring
            // lines never run together. The script is a CREATE PROCEDURE, so it defines the
            // procedure rather than altering an existing one.
            s.Append("CREATE PROCEDURE dbo.Updatecustomer (@ActorID                      INT, \n");
            s.Append("                                     @TS_MainActor                 TIMESTAMP, \n");
            s.Append("                                     @ClassicID                    INT, \n");
            s.Append("                                     @Active                       BIT, \n");
            s.Append("                                     @Notes                        VARCHAR(2000), \n");
            s.Append("                                     @Country                      VARCHAR(50), \n");
            s.Append("                                     @HaveNBActor                  BIT, \n");
            s.Append("                                     @Email                        VARCHAR(50), \n");
            s.Append("                                     @CompanyName                  VARCHAR(50), \n");
            s.Append("                                     @OrgNo                        VARCHAR(50), \n");
            s.Append("                                     @Title                        VARCHAR(20), \n");
            s.Append("                                     @FirstName                    VARCHAR(50), \n");
            s.Append("                                     @LastName                     VARCHAR(50), \n");
            s.Append("                                     @Initials                     VARCHAR(6), \n");
            s.Append("                                     @BirthDate                    SMALLDATETIME, \n");
            s.Append("                                     @PersonalNo                   VARCHAR(40), \n");
            s.Append("                                     @Sex                          TINYINT, \n");
            s.Append("                                     @Profession                   VARCHAR(50), \n");
            s.Append("                                     @Home                         VARCHAR(30), \n");
            s.Append("                                     @Work                         VARCHAR(30), \n");
            s.Append("                                     @Fax                          VARCHAR(30), \n");
            s.Append("                                     @Mobile                       VARCHAR(30), \n");
            s.Append("                                     @Address1                     VARCHAR(50), \n");
            s.Append("                                     @Address2                     VARCHAR(50), \n");
            s.Append("                                     @PostalCode                   VARCHAR(10), \n");
            s.Append("                                     @City                         VARCHAR(50), \n");
            s.Append("                                     @MunicipalityCode             VARCHAR(4), \n");
            s.Append("                                     @AddressDiffer                BIT, \n");
            s.Append("                                     @AccountNumber                VARCHAR(20), \n");
            s.Append("                                     @AccountType                  SMALLINT, \n");
            s.Append("                                     @RespEmployee_ID              INT, \n");
            s.Append("                                     @CustomerNo                   INT, \n");
            s.Append("                                     @Protected                    BIT, \n");
            s.Append("                                     @speciality                   INT, \n");
            s.Append("                                     @SocialSecurityOfficeNo       VARCHAR(16), \n");
            s.Append("                                     @InvoicingRefNo               VARCHAR(16), \n");
            s.Append("                                     @Locked                       BIT, \n");
            s.Append("                                     @EmailExtranet                VARCHAR(300), \n");
            s.Append("                                     @AlternativeID                INT, \n");
            // From here on every parameter defaults to NULL, so callers for non-county customers
            // can leave the county values out. Every parameter above has no default and must be
            // supplied on each call.
            s.Append("                                     @DentistFee                   INT = NULL, \n");
            s.Append("                                     @HygienistFee                 INT = NULL, \n");
            s.Append("                                     @CountyPriceList              UNIQUEIDENTIFIER = NULL, \n");
            s.Append("                                     @CountyTreatmentListDentist   UNIQUEIDENTIFIER = NULL, \n");
            s.Append("                                     @CountyTreatmentListHygienist UNIQUEIDENTIFIER = NULL, \n");
            s.Append("                                     @DemandCertificateNr          BIT = NULL, \n");
            s.Append("                                     @CheckCertificateNr           BIT = NULL, \n");
            s.Append("                                     @RegExCertificateNr           VARCHAR(50) = NULL, \n");
            s.Append("                                     @PreliminaryAssessmentLevel   INT = NULL, \n");
            s.Append("                                     @WarningLevel                 INT = NULL, \n");
            s.Append("                                     @PeriodStart                  SMALLINT = NULL, \n");
            // @InvoiceExportID closes the parameter list in this definition; the next definition
            // adds one more parameter after it.
            s.Append("                                     @InvoiceExportID              SMALLINT = NULL) \n");
            s.Append("AS \n");
            // With NOCOUNT OFF the server reports the row count of each UPDATE and INSERT to the
            // client, ahead of the customer result set returned at the end.
            s.Append("    SET NOCOUNT OFF \n");
            // All writes below run in one explicit transaction that is committed after the guarded
            // block, whether or not the timestamp check let any of them happen.
            s.Append("    BEGIN TRAN \n");
            s.Append(" \n");
            // Optimistic concurrency: the guarded block runs only if the MainActor row still
            // carries the TIMESTAMP value the caller read. Example: the caller read value A,
            // another session saved the row so it now holds value B; EXISTS is false, nothing is
            // written and execution goes straight to COMMIT and Selectcustomer.
            s.Append("    IF EXISTS (SELECT TS_MainActor \n");
            s.Append("               FROM   MainActor \n");
            s.Append("               WHERE  ActorID = @ActorID \n");
            s.Append("                      AND TS_MainActor = @TS_MainActor) \n");
            s.Append("      BEGIN \n");
            // When no customer number is passed, Selectnewcustomerno fills @CustomerNo through its
            // OUTPUT parameter, called with -9 and the responsible employee. This happens before
            // the CustomerActor update writes the number. A supplied number is written unchanged.
            s.Append("          IF ( @CustomerNo IS NULL ) \n");
            s.Append("            BEGIN \n");
            s.Append("                EXEC Selectnewcustomerno \n");
            s.Append("                  @CustomerNo output, \n");
            s.Append("                  -9, \n");
            s.Append("                  @RespEmployee_ID \n");
            s.Append(" \n");
            s.Append("                SET @CustomerNo = @CustomerNo \n");
            s.Append("            END \n");
            s.Append(" \n");
            // Every listed MainActor column is overwritten with its parameter, so a NULL parameter
            // clears that column rather than keeping the stored value. Because TS_MainActor is a
            // rowversion column, this update changes it, so the caller's old value no longer
            // matches and must be read again before the next update.
            s.Append("          UPDATE MainActor \n");
            s.Append("          SET    Active = @Active, \n");
            s.Append("                 Notes = @Notes, \n");
            s.Append("                 Country = @Country, \n");
            s.Append("                 HaveNBActor = @HaveNBActor, \n");
            s.Append("                 Email = @Email, \n");
            // RevDate takes the database server's clock at execution time, not a value from the
            // caller.
            s.Append("                 RevDate = Getdate(), \n");
            s.Append("                 Title = @Title, \n");
            s.Append("                 FirstName = @FirstName, \n");
            s.Append("                 LastName = @LastName, \n");
            s.Append("                 Initials = @Initials, \n");
            s.Append("                 PersonalNo = @PersonalNo, \n");
            s.Append("                 Sex = @Sex, \n");
            s.Append("                 CompanyName = @CompanyName, \n");
            s.Append("                 OrgNo = @OrgNo, \n");
            s.Append("                 Profession = @Profession, \n");
            s.Append("                 BirthDate = @BirthDate, \n");
            s.Append("                 AccountNumber = @AccountNumber, \n");
            s.Append("                 AccountType = @AccountType, \n");
            s.Append("                 Home = @Home, \n");
            s.Append("                 Work = @Work, \n");
            s.Append("                 Fax = @Fax, \n");
            s.Append("                 Mobile = @Mobile, \n");
            s.Append("                 EmailExtranet = @EmailExtranet \n");
            s.Append("          WHERE  ActorID = @ActorID \n");
            s.Append(" \n");
            // CustomerActor is updated by the same ActorID with no existence check. If no
            // CustomerActor row exists, the UPDATE affects zero rows and no row is created here.
            s.Append("          UPDATE CustomerActor \n");
            s.Append("          SET    RespEmployee_ID = @RespEmployee_ID, \n");
            s.Append("                 CustomerNo = @CustomerNo, \n");
            s.Append("                 Protected = @Protected, \n");
            s.Append("                 Speciality = @Speciality, \n");
            s.Append("                 SocialSecurityOfficeNo = @SocialSecurityOfficeNo, \n");
            s.Append("                 InvoicingRefNo = @InvoicingRefNo, \n");
            s.Append("                 Locked = @Locked, \n");
            s.Append("                 AlternativeID = @AlternativeID \n");
            s.Append("          WHERE  ActorID = @ActorID \n");
            s.Append(" \n");
            // The address is upserted by hand: if any Address row exists for the actor it is
            // updated, and if several rows share the Actor_ID, the UPDATE changes all of them.
            s.Append("          IF EXISTS (SELECT Actor_ID \n");
            s.Append("                     FROM   Address \n");
            s.Append("                     WHERE  Actor_ID = @ActorID) \n");
            s.Append("            BEGIN \n");
            s.Append("                UPDATE Address \n");
            s.Append("                SET    Address1 = @Address1, \n");
            s.Append("                       Address2 = @Address2, \n");
            s.Append("                       PostalCode = @PostalCode, \n");
            s.Append("                       City = @City, \n");
            s.Append("                       MunicipalityCode = @MunicipalityCode, \n");
            s.Append("                       AddressDiffer = @AddressDiffer \n");
            s.Append("                WHERE  Address.Actor_ID = @ActorID \n");
            s.Append("            END \n");
            // A new Address row is inserted only when at least one of Address1, Address2,
            // PostalCode or City is non-NULL. Example: all four NULL with AddressDiffer = 1 and a
            // MunicipalityCode given inserts nothing, so those two values are dropped.
            s.Append("          ELSE IF ( @Address1 IS NOT NULL \n");
            s.Append("                OR @Address2 IS NOT NULL \n");
            s.Append("                OR @PostalCode IS NOT NULL \n");
            s.Append("                OR @City IS NOT NULL ) \n");
            s.Append("            BEGIN \n");
            s.Append("                INSERT INTO Address \n");
            s.Append("                            (Priority, \n");
            s.Append("                             Name, \n");
            s.Append("                             Address1, \n");
            s.Append("                             Address2, \n");
            s.Append("                             PostalCode, \n");
            s.Append("                             City, \n");
            s.Append("                             MunicipalityCode, \n");
            s.Append("                             AddressDiffer, \n");
            s.Append("                             Actor_ID) \n");
            // Priority and Name are not procedure parameters, so a new row gets Priority 1 and a
            // fixed Name literal.
            s.Append("                VALUES      (1, \n");
            s.Append("                             N'', \n");
            s.Append("                             @Address1, \n");
            s.Append("                             @Address2, \n");
            s.Append("                             @PostalCode, \n");
            s.Append("                             @City, \n");
            s.Append("                             @MunicipalityCode, \n");
            s.Append("                             @AddressDiffer, \n");
            s.Append("                             @ActorID) \n");
            s.Append("            END \n");
            s.Append(" \n");
            // The county payer block sits inside the timestamp check above. It runs only when the
            // customer update went through and the actor has ActorType -7.
            s.Append("    IF EXISTS(SELECT ActorID \n");
            s.Append("              FROM   [MainActor] \n");
            s.Append("              WHERE  ActorID = @ActorID \n");
            // The ActorType test reads MainActor after the update above. That update does not set
            // ActorType, so the test gives the same result as before it.
            s.Append("                     AND ActorType = -7) \n");
            s.Append("      BEGIN \n");
            // This is the same hand-made upsert as for Address: an existing CountyActor row is
            // updated, otherwise one is inserted, so a type -7 actor has a CountyActor row after
            // any call that passes the timestamp check.
            s.Append("          IF EXISTS (SELECT ActorID \n");
            s.Append("                     FROM   [CountyActor] \n");
            s.Append("                     WHERE  ActorID = @ActorID) \n");
            s.Append("            BEGIN \n");
            // Every county column is set from its parameter, so leaving out a defaulted parameter
            // writes NULL over the stored value instead of keeping it. ActorID is assigned the
            // value it already has, because the WHERE clause selects on it.
            s.Append("                UPDATE [dbo].[CountyActor] \n");
            s.Append("                SET    [ActorID] = @ActorID, \n");
            s.Append("                       [DentistFee] = @DentistFee, \n");
            s.Append("                       [HygienistFee] = @HygienistFee, \n");
            s.Append("                       [CountyPriceList_GUID] = @CountyPriceList, \n");
            s.Append("                       [CountyTreatmentListDentist_GUID] = @CountyTreatmentListDentist, \n");
            s.Append("                       [CountyTreatmentListHygienist_GUID] = @CountyTreatmentListHygienist, \n");
            s.Append("                       [DemandCertificateNr] = @DemandCertificateNr, \n");
            s.Append("                       [CheckCertificateNr] = @CheckCertificateNr, \n");
            s.Append("                       [RegExCertificateNr] = @RegExCertificateNr, \n");
            s.Append("                       [PreliminaryAssessmentLevel] = @PreliminaryAssessmentLevel, \n");
            s.Append("                       [WarningLevel] = @WarningLevel, \n");
            s.Append("                       [PeriodStart] = @PeriodStart, \n");
            s.Append("                       [InvoiceExportID] = @InvoiceExportID \n");
            s.Append("                WHERE  ActorID = @ActorID \n");
            s.Append("            END \n");
            s.Append("          ELSE \n");
            s.Append("            BEGIN \n");
            // The insert supplies ActorID explicitly, taking the key from MainActor rather than
            // generating a new one. The column list and the VALUES list pair up by position.
            s.Append("                INSERT INTO [CountyActor] \n");
            s.Append("                            ([ActorID], \n");
            s.Append("                             [DentistFee], \n");
            s.Append("                             [HygienistFee], \n");
            s.Append("                             [CountyPriceList_GUID], \n");
            s.Append("                             [CountyTreatmentListDentist_GUID], \n");
            s.Append("                             [CountyTreatmentListHygienist_GUID], \n");
            s.Append("                             [DemandCertificateNr], \n");
            s.Append("                             [CheckCertificateNr], \n");
            s.Append("                             [RegExCertificateNr], \n");
            s.Append("                             [PreliminaryAssessmentLevel], \n");
            s.Append("                             [WarningLevel], \n");
            s.Append("                             [PeriodStart], \n");
            s.Append("                             [InvoiceExportID]) \n");
            s.Append("                VALUES      (@ActorID, \n");
            s.Append("                             @DentistFee, \n");
            s.Append("                             @HygienistFee, \n");
            s.Append("                             @CountyPriceList, \n");
            s.Append("                             @CountyTreatmentListDentist, \n");
            s.Append("                             @CountyTreatmentListHygienist, \n");
            s.Append("                             @DemandCertificateNr, \n");
            s.Append("                             @CheckCertificateNr, \n");
            s.Append("                             @RegExCertificateNr, \n");
            s.Append("                             @PreliminaryAssessmentLevel, \n");
            s.Append("                             @WarningLevel, \n");
            s.Append("                             @PeriodStart, \n");
            s.Append("                             @InvoiceExportID) \n");
            s.Append("            END \n");
            // The first END closes the ActorType -7 block and the second closes the timestamp
            // block opened after BEGIN TRAN. Moving either END changes which writes the timestamp
            // check guards.
            s.Append("      END \n");
            s.Append("      END \n");
            s.Append(" \n");
            // On a timestamp mismatch this commits a transaction that contains no writes.
            s.Append("    COMMIT TRAN \n");
            s.Append(" \n");
            // Runs after the commit, so the customer returned reflects the saved state. On a
            // timestamp mismatch it returns the unchanged stored state.
            s.Append("    EXEC Selectcustomer @ActorID ");

            // The complete script becomes the SP's command text and is returned; nothing is
            // executed against the database in this method.
            sp.CommandLine = s.ToString();
            return sp;
        }

        /// <summary>
        /// Returns the next definition in the chain, for the range 2229 to 2279. Its start matches
        /// the number where UpdateCustomer2229 ends, and the attribute and SP constructor again
        /// carry matching pairs.
        /// </summary>
        [OpusDB("UpdateCustomer", 2541, OpusAppVer.Opus71, 2229, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2279)]
        public SP UpdateCustomer2279()
        {
            // Only the range differs from the earlier SP construction. The name stays
            // UpdateCustomer, so both methods describe the same database procedure.
            SP sp = new SP("UpdateCustomer", OpusAppVer.Opus71, 2229, "", OpusAppVer.Opus71, 2279);
            StringBuilder s = new StringBuilder();

            // The parameter list is the same as the earlier definition up to @InvoiceExportID,
            // which now ends with a comma because one more parameter follows.
            s.Append("CREATE PROCEDURE dbo.Updatecustomer (@ActorID                      INT, \n");
            s.Append("                                     @TS_MainActor                 TIMESTAMP, \n");
            s.Append("                                     @ClassicID                    INT, \n");
            s.Append("                                     @Active                       BIT, \n");
            s.Append("                                     @Notes                        VARCHAR(2000), \n");
            s.Append("                                     @Country                      VARCHAR(50), \n");
            s.Append("                                     @HaveNBActor                  BIT, \n");
            s.Append("                                     @Email                        VARCHAR(50), \n");
            s.Append("                                     @CompanyName                  VARCHAR(50), \n");
            s.Append("                                     @OrgNo                        VARCHAR(50), \n");
            s.Append("                                     @Title                        VARCHAR(20), \n");
            s.Append("                                     @FirstName                    VARCHAR(50), \n");
            s.Append("                                     @LastName                     VARCHAR(50), \n");
            s.Append("                                     @Initials                     VARCHAR(6), \n");
            s.Append("                                     @BirthDate                    SMALLDATETIME, \n");
            s.Append("                                     @PersonalNo                   VARCHAR(40), \n");
            s.Append("                                     @Sex                          TINYINT, \n");
            s.Append("                                     @Profession                   VARCHAR(50), \n");
            s.Append("                                     @Home                         VARCHAR(30), \n");
            s.Append("                                     @Work                         VARCHAR(30), \n");
            s.Append("                                     @Fax                          VARCHAR(30), \n");
            s.Append("                                     @Mobile                       VARCHAR(30), \n");
            s.Append("                                     @Address1                     VARCHAR(50), \n");
            s.Append("                                     @Address2                     VARCHAR(50), \n");
            s.Append("                                     @PostalCode                   VARCHAR(10), \n");
            s.Append("                                     @City                         VARCHAR(50), \n");
            s.Append("                                     @MunicipalityCode             VARCHAR(4), \n");
            s.Append("                                     @AddressDiffer                BIT, \n");
            s.Append("                                     @AccountNumber                VARCHAR(20), \n");
            s.Append("                                     @AccountType                  SMALLINT, \n");
            s.Append("                                     @RespEmployee_ID              INT, \n");
            s.Append("                                     @CustomerNo                   INT, \n");
            s.Append("                                     @Protected                    BIT, \n");
            s.Append("                                     @speciality                   INT, \n");
            s.Append("                                     @SocialSecurityOfficeNo       VARCHAR(16), \n");
            s.Append("                                     @InvoicingRefNo               VARCHAR(16), \n");
            s.Append("                                     @Locked                       BIT, \n");
            s.Append("                                     @EmailExtranet                VARCHAR(300), \n");
            s.Append("                                     @AlternativeID                INT, \n");
            s.Append("                                     @DentistFee                   INT = NULL, \n");
            s.Append("                                     @HygienistFee                 INT = NULL, \n");
            s.Append("                                     @CountyPriceList              UNIQUEIDENTIFIER = NULL, \n");
            s.Append("                                     @CountyTreatmentListDentist   UNIQUEIDENTIFIER = NULL, \n");
            s.Append("                                     @CountyTreatmentListHygienist UNIQUEIDENTIFIER = NULL, \n");
            s.Append("                                     @DemandCertificateNr          BIT = NULL, \n");
            s.Append("                                     @CheckCertificateNr           BIT = NULL, \n");
            s.Append("                                     @RegExCertificateNr           VARCHAR(50) = NULL, \n");
            s.Append("                                     @PreliminaryAssessmentLevel   INT = NULL, \n");
            s.Append("                                     @WarningLevel                 INT = NULL, \n");
            s.Append("                                     @PeriodStart                  SMALLINT = NULL, \n");
            s.Append("                                     @InvoiceExportID              SMALLINT = NULL, \n");
            // The new @DemandSpecialCondition comes last and defaults to NULL, so calls built for
            // the earlier parameter list still bind, by name or by position. It is used only in
            // the county block below.
            s.Append("                                     @DemandSpecialCondition          BIT = NULL) \n");
            s.Append("AS \n");
            // Row counts stay on, and the single transaction spans every write, exactly as in the
            // earlier definition.
            s.Append("    SET NOCOUNT OFF \n");
            s.Append("    BEGIN TRAN \n");
            s.Append(" \n");
            // The timestamp check works the same as in the earlier version. On a mismatch, the
            // customer, CustomerActor, address and county changes are skipped without an error.
            s.Append("    IF EXISTS (SELECT TS_MainActor \n");
            s.Append("               FROM   MainActor \n");
            s.Append("               WHERE  ActorID = @ActorID \n");
            s.Append("                      AND TS_MainActor = @TS_MainActor) \n");
            s.Append("      BEGIN \n");
            // This customer number step is unchanged: a NULL @CustomerNo is replaced by the output
            // of Selectnewcustomerno before it reaches CustomerActor.
            s.Append("          IF ( @CustomerNo IS NULL ) \n");
            s.Append("            BEGIN \n");
            s.Append("                EXEC Selectnewcustomerno \n");
            s.Append("                  @CustomerNo output, \n");
            s.Append("                  -9, \n");
            s.Append("                  @RespEmployee_ID \n");
            s.Append(" \n");
            s.Append("                SET @CustomerNo = @CustomerNo \n");
            s.Append("            END \n");
            s.Append(" \n");
            // The MainActor update is the same as before: each column takes its parameter, NULL
            // included, RevDate comes from the server clock, and the rowversion changes with the
            // write.
            s.Append("          UPDATE MainActor \n");
            s.Append("          SET    Active = @Active, \n");
            s.Append("                 Notes = @Notes, \n");
            s.Append("                 Country = @Country, \n");
            s.Append("                 HaveNBActor = @HaveNBActor, \n");
            s.Append("                 Email = @Email, \n");
            s.Append("                 RevDate = Getdate(), \n");
            s.Append("                 Title = @Title, \n");
            s.Append("                 FirstName = @FirstName, \n");
            s.Append("                 LastName = @LastName, \n");
            s.Append("                 Initials = @Initials, \n");
            s.Append("                 PersonalNo = @PersonalNo, \n");
            s.Append("                 Sex = @Sex, \n");
            s.Append("                 CompanyName = @CompanyName, \n");
            s.Append("                 OrgNo = @OrgNo, \n");
            s.Append("                 Profession = @Profession, \n");
            s.Append("                 BirthDate = @BirthDate, \n");
            s.Append("                 AccountNumber = @AccountNumber, \n");
            s.Append("                 AccountType = @AccountType, \n");
            s.Append("                 Home = @Home, \n");
            s.Append("                 Work = @Work, \n");
            s.Append("                 Fax = @Fax, \n");
            s.Append("                 Mobile = @Mobile, \n");
            s.Append("                 EmailExtranet = @EmailExtranet \n");
            s.Append("          WHERE  ActorID = @ActorID \n");
            s.Append(" \n");
            // CustomerActor receives the supplied or newly generated customer number. As before, a
            // missing CustomerActor row is not created.
            s.Append("          UPDATE CustomerActor \n");
            s.Append("          SET    RespEmployee_ID = @RespEmployee_ID, \n");
            s.Append("                 CustomerNo = @CustomerNo, \n");
            s.Append("                 Protected = @Protected, \n");
            s.Append("                 Speciality = @Speciality, \n");
            s.Append("                 SocialSecurityOfficeNo = @SocialSecurityOfficeNo, \n");
            s.Append("                 InvoicingRefNo = @InvoicingRefNo, \n");
            s.Append("                 Locked = @Locked, \n");
            s.Append("                 AlternativeID = @AlternativeID \n");
            s.Append("          WHERE  ActorID = @ActorID \n");
            s.Append(" \n");
            // Address handling matches the earlier version. Every existing row for the actor is
            // updated. Otherwise a row is inserted only if an address line, postal code or city is
            // given.
            s.Append("          IF EXISTS (SELECT Actor_ID \n");
            s.Append("                     FROM   Address \n");
            s.Append("                     WHERE  Actor_ID = @ActorID) \n");
            s.Append("            BEGIN \n");
            s.Append("                UPDATE Address \n");
            s.Append("                SET    Address1 = @Address1, \n");
            s.Append("                       Address2 = @Address2, \n");
            s.Append("                       PostalCode = @PostalCode, \n");
            s.Append("                       City = @City, \n");
            s.Append("                       MunicipalityCode = @MunicipalityCode, \n");
            s.Append("                       AddressDiffer = @AddressDiffer \n");
            s.Append("                WHERE  Address.Actor_ID = @ActorID \n");
            s.Append("            END \n");
            s.Append("          ELSE IF ( @Address1 IS NOT NULL \n");
            s.Append("                OR @Address2 IS NOT NULL \n");
            s.Append("                OR @PostalCode IS NOT NULL \n");
            s.Append("                OR @City IS NOT NULL ) \n");
            s.Append("            BEGIN \n");
            s.Append("                INSERT INTO Address \n");
            s.Append("                            (Priority, \n");
            s.Append("                             Name, \n");
            s.Append("                             Address1, \n");
            s.Append("                             Address2, \n");
            s.Append("                             PostalCode, \n");
            s.Append("                             City, \n");
            s.Append("                             MunicipalityCode, \n");
            s.Append("                             AddressDiffer, \n");
            s.Append("                             Actor_ID) \n");
            s.Append("                VALUES      (1, \n");
            s.Append("                             N'', \n");
            s.Append("                             @Address1, \n");
            s.Append("                             @Address2, \n");
            s.Append("                             @PostalCode, \n");
            s.Append("                             @City, \n");
            s.Append("                             @MunicipalityCode, \n");
            s.Append("                             @AddressDiffer, \n");
            s.Append("                             @ActorID) \n");
            s.Append("            END \n");
            s.Append(" \n");
            // The county block still runs inside the timestamp check, whenever the actor has
            // ActorType -7.
            s.Append("    IF EXISTS(SELECT ActorID \n");
            s.Append("              FROM   [MainActor] \n");
            s.Append("              WHERE  ActorID = @ActorID \n");
            s.Append("                     AND ActorType = -7) \n");
            s.Append("      BEGIN \n");
            // The upsert decision is unchanged. It updates an existing CountyActor row, or inserts
            // one for a type -7 actor that has none.
            s.Append("          IF EXISTS (SELECT ActorID \n");
            s.Append("                     FROM   [CountyActor] \n");
            s.Append("                     WHERE  ActorID = @ActorID) \n");
            s.Append("            BEGIN \n");
            s.Append("                UPDATE [dbo].[CountyActor] \n");
            s.Append("                SET    [ActorID] = @ActorID, \n");
            s.Append("                       [DentistFee] = @DentistFee, \n");
            s.Append("                       [HygienistFee] = @HygienistFee, \n");
            s.Append("                       [CountyPriceList_GUID] = @CountyPriceList, \n");
            s.Append("                       [CountyTreatmentListDentist_GUID] = @CountyTreatmentListDentist, \n");
            s.Append("                       [CountyTreatmentListHygienist_GUID] = @CountyTreatmentListHygienist, \n");
            s.Append("                       [DemandCertificateNr] = @DemandCertificateNr, \n");
            s.Append("                       [CheckCertificateNr] = @CheckCertificateNr, \n");
            s.Append("                       [RegExCertificateNr] = @RegExCertificateNr, \n");
            s.Append("                       [PreliminaryAssessmentLevel] = @PreliminaryAssessmentLevel, \n");
            s.Append("                       [WarningLevel] = @WarningLevel, \n");
            s.Append("                       [PeriodStart] = @PeriodStart, \n");
            s.Append("                       [InvoiceExportID] = @InvoiceExportID, \n");
            // The earlier definition never wrote this column. Here every update of an existing
            // county row writes it, and stores NULL when the caller omits the parameter.
            s.Append("                       [DemandSpecialCondition] = @DemandSpecialCondition \n");
            s.Append("                WHERE  ActorID = @ActorID \n");
            s.Append("            END \n");
            s.Append("          ELSE \n");
            s.Append("            BEGIN \n");
            // The insert now lists DemandSpecialCondition last in both the column list and the
            // VALUES list. The two lists must stay in the same order, because values are matched
            // to columns by position.
            s.Append("                INSERT INTO [CountyActor] \n");
            s.Append("                            ([ActorID], \n");
            s.Append("                             [DentistFee], \n");
            s.Append("                             [HygienistFee], \n");
            s.Append("                             [CountyPriceList_GUID], \n");
            s.Append("                             [CountyTreatmentListDentist_GUID], \n");
            s.Append("                             [CountyTreatmentListHygienist_GUID], \n");
            s.Append("                             [DemandCertificateNr], \n");
            s.Append("                             [CheckCertificateNr], \n");
            s.Append("                             [RegExCertificateNr], \n");
            s.Append("                             [PreliminaryAssessmentLevel], \n");
            s.Append("                             [WarningLevel], \n");
            s.Append("                             [PeriodStart], \n");
            s.Append("                             [InvoiceExportID], \n");
            s.Append("                             [DemandSpecialCondition]) \n");
            s.Append("                VALUES      (@ActorID, \n");
            s.Append("                             @DentistFee, \n");
            s.Append("                             @HygienistFee, \n");
            s.Append("                             @CountyPriceList, \n");
            s.Append("                             @CountyTreatmentListDentist, \n");
            s.Append("                             @CountyTreatmentListHygienist, \n");
            s.Append("                             @DemandCertificateNr, \n");
            s.Append("                             @CheckCertificateNr, \n");
            s.Append("                             @RegExCertificateNr, \n");
            s.Append("                             @PreliminaryAssessmentLevel, \n");
            s.Append("                             @WarningLevel, \n");
            s.Append("                             @PeriodStart, \n");
            s.Append("                             @InvoiceExportID, \n");
            s.Append("                             @DemandSpecialCondition) \n");
            s.Append("            END \n");
            // The nesting is the same as before: the first END closes the ActorType -7 block and
            // the second closes the timestamp-guarded block.
            s.Append("      END \n");
            s.Append("      END \n");
            s.Append(" \n");
            // The commit happens whether the guarded writes ran or were skipped by the timestamp
            // check.
            s.Append("    COMMIT TRAN \n");
            s.Append(" \n");
            // The result set is the customer read back after the commit, which shows the new
            // values or, on a mismatch, the values already stored.
            s.Append("    EXEC Selectcustomer @ActorID ");

            // The finished script is attached to the SP and returned for the caller to apply; this
            // method runs nothing.
            sp.CommandLine = s.ToString();
            return sp;
        }
        #endregion
    }
}
