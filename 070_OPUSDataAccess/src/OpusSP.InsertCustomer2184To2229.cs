/*
 * Builds two successive texts of the dbo.Insertcustomer stored procedure as plain strings and
 * returns each inside an SP object whose CommandLine holds the script. Each script opens a
 * transaction and fills in a customer number and registration and revision dates when they are
 * NULL. It then inserts a MainActor row and uses that row's identity value as the key for a
 * CustomerActor row, an optional Address row and, for actor type -7, a CountyActor row, before
 * committing and returning the customer through Selectcustomer. The two methods differ only in the
 * InvoiceExportID parameter and column, and their version numbers chain, the second starting where
 * the first ends. Neither method runs any SQL itself.
 */
using System.Linq;
using System.Text;


namespace OPUS.DataAccess
{
    internal partial class OpusSP
    {
        /// <summary>
        /// The numbers in this attribute repeat the ones passed to the SP constructor below (Opus71
        /// 2009 to Opus71 2184). The next method's attribute starts at 2184, so the two entries
        /// form a chain, and the pairs must be kept in step when a further text of InsertCustomer
        /// is added.
        /// </summary>
        [OpusDB("InsertCustomer", 2540, OpusAppVer.Opus71, 2009, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2184)]
        public SP InsertCustomer2184()
        {
            // The SP object carries the same procedure name and version pair as the attribute, and
            // the empty fourth argument is passed as-is. The object is returned with only
            // CommandLine set afterwards.
            SP sp = new SP("InsertCustomer", OpusAppVer.Opus71, 2009, "", OpusAppVer.Opus71, 2184);
            // The script is accumulated line by line. Every fragment ends in a space and a
            // newline, so the result keeps one T-SQL statement or list item per line and keeps
            // tokens from running into each other.
            StringBuilder sc = new StringBuilder();
            // The text is CREATE PROCEDURE rather than ALTER, so it can only succeed where no
            // dbo.Insertcustomer exists at the moment it is executed. Parameters declared without
            // a default, such as @ActorType here, must be supplied by every caller, even if only
            // as NULL.
            sc.Append("CREATE PROCEDURE dbo.Insertcustomer (@ActorType                    INT, \n");
            sc.Append("                                     @ClassicID                    INT, \n");
            // @RegDate and @RevDate default to NULL and are replaced by the current date and time
            // further down. SMALLDATETIME keeps only whole minutes, so a value such as 10:15:42 is
            // stored as 10:16.
            sc.Append("                                     @RegDate                      SMALLDATETIME = NULL, \n");
            sc.Append("                                     @RevDate                      SMALLDATETIME = NULL, \n");
            sc.Append("                                     @Active                       BIT, \n");
            // Values longer than the declared VARCHAR lengths are cut to that length when bound to
            // these parameters. For example, a 2500-character note arrives in the procedure as its
            // first 2000 characters.
            sc.Append("                                     @Notes                        VARCHAR(2000), \n");
            sc.Append("                                     @CreationType                 TINYINT, \n");
            sc.Append("                                     @Country                      VARCHAR(50), \n");
            sc.Append("                                     @HaveNBActor                  BIT, \n");
            sc.Append("                                     @Email                        VARCHAR(50), \n");
            sc.Append("                                     @CompanyName                  VARCHAR(50), \n");
            sc.Append("                                     @OrgNo                        VARCHAR(50), \n");
            sc.Append("                                     @Title                        VARCHAR(20), \n");
            sc.Append("                                     @FirstName                    VARCHAR(50), \n");
            sc.Append("                                     @LastName                     VARCHAR(50), \n");
            sc.Append("                                     @Initials                     VARCHAR(6), \n");
            sc.Append("                                     @BirthDate                    SMALLDATETIME, \n");
            sc.Append("                                     @PersonalNo                   VARCHAR(40), \n");
            sc.Append("                                     @Sex                          TINYINT, \n");
            sc.Append("                                     @Profession                   VARCHAR(50), \n");
            sc.Append("                                     @Home                         VARCHAR(30), \n");
            sc.Append("                                     @Work                         VARCHAR(30), \n");
            sc.Append("                                     @Fax                          VARCHAR(30), \n");
            sc.Append("                                     @Mobile                       VARCHAR(30), \n");
            sc.Append("                                     @Address1                     VARCHAR(50), \n");
            sc.Append("                                     @Address2                     VARCHAR(50), \n");
            sc.Append("                                     @PostalCode                   VARCHAR(10), \n");
            sc.Append("                                     @City                         VARCHAR(50), \n");
            sc.Append("                                     @MunicipalityCode             VARCHAR(4), \n");
            sc.Append("                                     @AddressDiffer                BIT, \n");
            sc.Append("                                     @AccountNumber                VARCHAR(20), \n");
            sc.Append("                                     @AccountType                  SMALLINT, \n");
            sc.Append("                                     @RespEmployee_ID              INT, \n");
            sc.Append("                                     @CustomerNo                   INT, \n");
            sc.Append("                                     @Protected                    BIT, \n");
            sc.Append("                                     @Speciality                   INT, \n");
            sc.Append("                                     @SocialSecurityOfficeNo       VARCHAR(16), \n");
            sc.Append("                                     @InvoicingRefNo               VARCHAR(16), \n");
            sc.Append("                                     @Locked                       BIT, \n");
            sc.Append("                                     @EmailExtranet                VARCHAR(300), \n");
            sc.Append("                                     @AlternativeID                INT, \n");
            // From here to the end of the list every parameter has a NULL default. These feed only
            // the CountyActor insert, so callers creating other actor types can leave all of them
            // out.
            sc.Append("                                     @DentistFee                   INT = NULL, \n");
            sc.Append("                                     @HygienistFee                 INT = NULL, \n");
            sc.Append("                                     @CountyPriceList              UNIQUEIDENTIFIER = NULL, \n");
            sc.Append("                                     @CountyTreatmentListDentist   UNIQUEIDENTIFIER = NULL, \n");
            sc.Append("                                     @CountyTreatmentListHygienist UNIQUEIDENTIFIER = NULL, \n");
            sc.Append("                                     @DemandCertificateNr          BIT = NULL, \n");
            sc.Append("                                     @CheckCertificateNr           BIT = NULL, \n");
            sc.Append("                                     @RegExCertificateNr           VARCHAR(50) = NULL, \n");
            sc.Append("                                     @PreliminaryAssessmentLevel   INT = NULL, \n");
            sc.Append("                                     @WarningLevel                 INT = NULL, \n");
            // The closing parenthesis of the parameter list sits on this last parameter. Any
            // parameter added later has to move it and gain a comma here, as the next method does.
            sc.Append("                                     @PeriodStart                  SMALLINT = NULL) \n");
            sc.Append("AS \n");
            // With NOCOUNT OFF, each INSERT below reports its row count to the client before
            // Selectcustomer's result arrives. A caller reading results therefore sees those
            // counts ahead of the customer data.
            sc.Append("    SET NOCOUNT OFF \n");
            // XACT_ABORT ON makes any runtime error roll back the whole open transaction and stop
            // the batch. A failed CustomerActor or Address insert therefore also removes the
            // MainActor row written before it.
            sc.Append("    SET XACT_ABORT ON \n");
            // The transaction spans the customer number lookup and all four possible inserts.
            // Either all the rows for the new actor are written, or none are.
            sc.Append("    BEGIN TRAN \n");
            sc.Append(" \n");
            // @ActorID links the rows: it is set from the MainActor insert and reused as the
            // foreign key in every later insert.
            sc.Append("    DECLARE @ActorID INT \n");
            sc.Append(" \n");
            // The number is generated only when the caller passes NULL explicitly, because
            // @CustomerNo has no default and cannot be omitted. A non-NULL value is written to
            // CustomerActor unchanged.
            sc.Append("    IF ( @CustomerNo IS NULL ) \n");
            sc.Append("      BEGIN \n");
            // Selectnewcustomerno returns the new number through its OUTPUT parameter. It runs
            // inside the open transaction, so any changes it makes are rolled back together with
            // the inserts on failure.
            sc.Append("          EXEC Selectnewcustomerno \n");
            sc.Append("            @CustomerNo output, \n");
            // The literal -9 and the responsible employee are passed positionally, so their order
            // must match the callee's parameter list.
            sc.Append("            -9, \n");
            sc.Append("            @RespEmployee_ID \n");
            sc.Append(" \n");
            sc.Append("          SET @CustomerNo = @CustomerNo \n");
            sc.Append("      END \n");
            sc.Append(" \n");
            // Getdate() supplies the server's current date and time. A caller passing NULL, or
            // omitting the date entirely, gets the moment of insertion rounded to the minute.
            sc.Append("    IF ( @RegDate IS NULL ) \n");
            sc.Append("      SET @RegDate = Getdate() \n");
            sc.Append(" \n");
            sc.Append("    IF ( @RevDate IS NULL ) \n");
            sc.Append("      SET @RevDate = Getdate() \n");
            sc.Append(" \n");
            // MainActor receives the contact and identity fields shared by every actor. The column
            // list and the VALUES list below must stay in the same order, since values are matched
            // by position.
            sc.Append("    INSERT INTO MainActor \n");
            sc.Append("                (ActorType, \n");
            sc.Append("                 Country, \n");
            sc.Append("                 RegDate, \n");
            sc.Append("                 RevDate, \n");
            sc.Append("                 Active, \n");
            sc.Append("                 Notes, \n");
            sc.Append("                 CreationType, \n");
            sc.Append("                 HaveNBActor, \n");
            sc.Append("                 Email, \n");
            sc.Append("                 Title, \n");
            sc.Append("                 FirstName, \n");
            sc.Append("                 LastName, \n");
            sc.Append("                 Initials, \n");
            sc.Append("                 BirthDate, \n");
            sc.Append("                 PersonalNo, \n");
            sc.Append("                 Sex, \n");
            sc.Append("                 Profession, \n");
            sc.Append("                 CompanyName, \n");
            sc.Append("                 OrgNo, \n");
            sc.Append("                 AccountNumber, \n");
            sc.Append("                 AccountType, \n");
            sc.Append("                 Home, \n");
            sc.Append("                 Work, \n");
            sc.Append("                 Fax, \n");
            sc.Append("                 Mobile, \n");
            sc.Append("                 EmailExtranet) \n");
            // Each value here lines up with the column at the same position above. For example,
            // the fourth value, @RevDate, goes to the fourth column, RevDate.
            sc.Append("    VALUES      (@ActorType, \n");
            sc.Append("                 @Country, \n");
            sc.Append("                 @RegDate, \n");
            sc.Append("                 @RevDate, \n");
            sc.Append("                 @Active, \n");
            sc.Append("                 @Notes, \n");
            sc.Append("                 @CreationType, \n");
            sc.Append("                 @HaveNBActor, \n");
            sc.Append("                 @Email, \n");
            sc.Append("                 @Title, \n");
            sc.Append("                 @FirstName, \n");
            sc.Append("                 @LastName, \n");
            sc.Append("                 @Initials, \n");
            sc.Append("                 @BirthDate, \n");
            sc.Append("                 @PersonalNo, \n");
            sc.Append("                 @Sex, \n");
            sc.Append("                 @Profession, \n");
            sc.Append("                 @CompanyName, \n");
            sc.Append("                 @OrgNo, \n");
            sc.Append("                 @AccountNumber, \n");
            sc.Append("                 @AccountType, \n");
            sc.Append("                 @Home, \n");
            sc.Append("                 @Work, \n");
            sc.Append("                 @Fax, \n");
            sc.Append("                 @Mobile, \n");
            sc.Append("                 @EmailExtranet) \n");
            // @@IDENTITY returns the last identity value generated in the current session, which
            // here is the one produced by the MainActor insert just above. Nothing may be inserted
            // between that insert and this line.
            sc.Append("    SET @ActorID = @@IDENTITY \n");
            sc.Append(" \n");
            // CustomerActor holds the customer-specific fields and is keyed by the MainActor
            // identity. So every actor created through this procedure gets exactly one
            // CustomerActor row.
            sc.Append("    INSERT INTO CustomerActor \n");
            sc.Append("                (ActorID, \n");
            sc.Append("                 RespEmployee_ID, \n");
            sc.Append("                 CustomerNo, \n");
            sc.Append("                 Protected, \n");
            sc.Append("                 Speciality, \n");
            sc.Append("                 SocialSecurityOfficeNo, \n");
            sc.Append("                 InvoicingRefNo, \n");
            sc.Append("                 Locked, \n");
            sc.Append("                 AlternativeID) \n");
            sc.Append("    VALUES      (@ActorID, \n");
            sc.Append("                 @RespEmployee_ID, \n");
            sc.Append("                 @CustomerNo, \n");
            sc.Append("                 @Protected, \n");
            sc.Append("                 @Speciality, \n");
            sc.Append("                 @SocialSecurityOfficeNo, \n");
            sc.Append("                 @InvoicingRefNo, \n");
            sc.Append("                 @Locked, \n");
            sc.Append("                 @AlternativeID) \n");
            // An address row is written only if at least one of the four address text fields is
            // non-NULL. MunicipalityCode or AddressDiffer supplied alone do not trigger it. For
            // example, a caller passing only @City gets an Address row with NULL Address1,
            // Address2 and PostalCode.
            sc.Append("    IF ( @Address1 IS NOT NULL \n");
            sc.Append("          OR @Address2 IS NOT NULL \n");
            sc.Append("          OR @PostalCode IS NOT NULL \n");
            sc.Append("          OR @City IS NOT NULL ) \n");
            sc.Append("      BEGIN \n");
            // At most one Address row is created per call. Its Actor_ID comes from @ActorID, which
            // ties it to the MainActor row.
            sc.Append("          INSERT INTO Address \n");
            sc.Append("                      (Priority, \n");
            sc.Append("                       Name, \n");
            sc.Append("                       Address1, \n");
            sc.Append("                       Address2, \n");
            sc.Append("                       PostalCode, \n");
            sc.Append("                       City, \n");
            sc.Append("                       MunicipalityCode, \n");
            sc.Append("                       AddressDiffer, \n");
            sc.Append("                       Actor_ID) \n");
            // Priority is always written as 1, and Name gets a fixed literal instead of a
            // parameter. Neither value can be set by the caller.
            sc.Append("          VALUES      (1, \n");
            sc.Append("                       N'', \n");
            sc.Append("                       @Address1, \n");
            sc.Append("                       @Address2, \n");
            sc.Append("                       @PostalCode, \n");
            sc.Append("                       @City, \n");
            sc.Append("                       @MunicipalityCode, \n");
            sc.Append("                       @AddressDiffer, \n");
            sc.Append("                       @ActorID) \n");
            sc.Append("      END \n");
            sc.Append(" \n");
            // Only an @ActorType of -7 writes a CountyActor row. For any other type, the county
            // parameters are accepted and then discarded. A call with type -7 and an address
            // therefore writes four rows, while other types without an address write two.
            sc.Append("    IF ( @ActorType = -7 ) \n");
            sc.Append("      BEGIN \n");
            // Like CustomerActor, the CountyActor row uses @ActorID as its key, so it can only be
            // written after the MainActor insert has set that value.
            sc.Append("          INSERT INTO [CountyActor] \n");
            sc.Append("                      ([ActorID], \n");
            sc.Append("                       [DentistFee], \n");
            sc.Append("                       [HygienistFee], \n");
            sc.Append("                       [CountyPriceList_GUID], \n");
            sc.Append("                       [CountyTreatmentListDentist_GUID], \n");
            sc.Append("                       [CountyTreatmentListHygienist_GUID], \n");
            sc.Append("                       [DemandCertificateNr], \n");
            sc.Append("                       [CheckCertificateNr], \n");
            sc.Append("                       [RegExCertificateNr], \n");
            sc.Append("                       [PreliminaryAssessmentLevel], \n");
            sc.Append("                       [WarningLevel], \n");
            sc.Append("                       [PeriodStart]) \n");
            sc.Append("          VALUES      (@ActorID, \n");
            sc.Append("                       @DentistFee, \n");
            sc.Append("                       @HygienistFee, \n");
            sc.Append("                       @CountyPriceList, \n");
            sc.Append("                       @CountyTreatmentListDentist, \n");
            sc.Append("                       @CountyTreatmentListHygienist, \n");
            sc.Append("                       @DemandCertificateNr, \n");
            sc.Append("                       @CheckCertificateNr, \n");
            sc.Append("                       @RegExCertificateNr, \n");
            sc.Append("                       @PreliminaryAssessmentLevel, \n");
            sc.Append("                       @WarningLevel, \n");
            sc.Append("                       @PeriodStart) \n");
            sc.Append("      END \n");
            sc.Append(" \n");
            // The commit comes before the final EXEC, so the new rows are already durable when
            // Selectcustomer reads them.
            sc.Append("    COMMIT TRAN \n");
            sc.Append(" \n");
            // The last fragment has no trailing newline because nothing follows it.
            // Selectcustomer's result set, looked up by the new actor ID, is what callers of the
            // procedure receive as the inserted customer.
            sc.Append("    EXEC Selectcustomer @ActorID ");
            // The finished script is stored on the SP object as a single string and is not run
            // here.
            sp.CommandLine = sc.ToString();
            // A new SP and a new StringBuilder are created on each call, so repeated calls return
            // independent objects with identical text.
            return sp;
        }

        /// <summary>
        /// This entry starts at 2184, the number where InsertCustomer2184 ends, and ends at 2229.
        /// It is the next step in the same chain for the InsertCustomer procedure.
        /// </summary>
        [OpusDB("InsertCustomer", 2540, OpusAppVer.Opus71, 2184, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2229)]
        public SP InsertCustomer2229()
        {
            // The constructor arguments mirror the attribute's version pair (2184 to 2229), just
            // as the previous method's arguments mirror its own attribute.
            SP sp = new SP("InsertCustomer", OpusAppVer.Opus71, 2184, "", OpusAppVer.Opus71, 2229);
            StringBuilder sc = new StringBuilder();
            // Up to @PeriodStart, the parameter list is identical to the previous text. The only
            // additions are the InvoiceExportID parameter and column, so callers written against
            // the earlier signature still bind positionally and by name.
            sc.Append("CREATE PROCEDURE dbo.Insertcustomer (@ActorType                    INT, \n");
            sc.Append("                                     @ClassicID                    INT, \n");
            sc.Append("                                     @RegDate                      SMALLDATETIME = NULL, \n");
            sc.Append("                                     @RevDate                      SMALLDATETIME = NULL, \n");
            sc.Append("                                     @Active                       BIT, \n");
            sc.Append("                                     @Notes                        VARCHAR(2000), \n");
            sc.Append("                                     @CreationType                 TINYINT, \n");
            sc.Append("                                     @Country                      VARCHAR(50), \n");
            sc.Append("                                     @HaveNBActor                  BIT, \n");
            sc.Append("                                     @Email                        VARCHAR(50), \n");
            sc.Append("                                     @CompanyName                  VARCHAR(50), \n");
            sc.Append("                                     @OrgNo                        VARCHAR(50), \n");
            sc.Append("                                     @Title                        VARCHAR(20), \n");
            sc.Append("                                     @FirstName                    VARCHAR(50), \n");
            sc.Append("                                     @LastName                     VARCHAR(50), \n");
            sc.Append("                                     @Initials                     VARCHAR(6), \n");
            sc.Append("                                     @BirthDate                    SMALLDATETIME, \n");
            sc.Append("                                     @PersonalNo                   VARCHAR(40), \n");
            sc.Append("                                     @Sex                          TINYINT, \n");
            sc.Append("                                     @Profession                   VARCHAR(50), \n");
            sc.Append("                                     @Home                         VARCHAR(30), \n");
            sc.Append("                                     @Work                         VARCHAR(30), \n");
            sc.Append("                                     @Fax                          VARCHAR(30), \n");
            sc.Append("                                     @Mobile                       VARCHAR(30), \n");
            sc.Append("                                     @Address1                     VARCHAR(50), \n");
            sc.Append("                                     @Address2                     VARCHAR(50), \n");
            sc.Append("                                     @PostalCode                   VARCHAR(10), \n");
            sc.Append("                                     @City                         VARCHAR(50), \n");
            sc.Append("                                     @MunicipalityCode             VARCHAR(4), \n");
            sc.Append("                                     @AddressDiffer                BIT, \n");
            sc.Append("                                     @AccountNumber                VARCHAR(20), \n");
            sc.Append("                                     @AccountType                  SMALLINT, \n");
            sc.Append("                                     @RespEmployee_ID              INT, \n");
            sc.Append("                                     @CustomerNo                   INT, \n");
            sc.Append("                                     @Protected                    BIT, \n");
            sc.Append("                                     @Speciality                   INT, \n");
            sc.Append("                                     @SocialSecurityOfficeNo       VARCHAR(16), \n");
            sc.Append("                                     @InvoicingRefNo               VARCHAR(16), \n");
            sc.Append("                                     @Locked                       BIT, \n");
            sc.Append("                                     @EmailExtranet                VARCHAR(300), \n");
            sc.Append("                                     @AlternativeID                INT, \n");
            sc.Append("                                     @DentistFee                   INT = NULL, \n");
            sc.Append("                                     @HygienistFee                 INT = NULL, \n");
            sc.Append("                                     @CountyPriceList              UNIQUEIDENTIFIER = NULL, \n");
            sc.Append("                                     @CountyTreatmentListDentist   UNIQUEIDENTIFIER = NULL, \n");
            sc.Append("                                     @CountyTreatmentListHygienist UNIQUEIDENTIFIER = NULL, \n");
            sc.Append("                                     @DemandCertificateNr          BIT = NULL, \n");
            sc.Append("                                     @CheckCertificateNr           BIT = NULL, \n");
            sc.Append("                                     @RegExCertificateNr           VARCHAR(50) = NULL, \n");
            sc.Append("                                     @PreliminaryAssessmentLevel   INT = NULL, \n");
            sc.Append("                                     @WarningLevel                 INT = NULL, \n");
            sc.Append("                                     @PeriodStart                  SMALLINT = NULL, \n");
            // The new parameter has a NULL default, so calls that omit it keep working and store
            // NULL in the new column. It is used only in the CountyActor insert, meaning it has no
            // effect unless @ActorType is -7.
            sc.Append("                                     @InvoiceExportID                  SMALLINT = NULL) \n");
            sc.Append("AS \n");
            // The session settings and the transaction are the same as in the previous text. Row
            // counts are reported, and any runtime error rolls back every row written so far.
            sc.Append("    SET NOCOUNT OFF \n");
            sc.Append("    SET XACT_ABORT ON \n");
            sc.Append("    BEGIN TRAN \n");
            sc.Append(" \n");
            sc.Append("    DECLARE @ActorID INT \n");
            sc.Append(" \n");
            // As before, the customer number is drawn from Selectnewcustomerno only when the
            // caller passes NULL. An explicit number is stored as given, whether or not it is
            // already in use.
            sc.Append("    IF ( @CustomerNo IS NULL ) \n");
            sc.Append("      BEGIN \n");
            sc.Append("          EXEC Selectnewcustomerno \n");
            sc.Append("            @CustomerNo output, \n");
            sc.Append("            -9, \n");
            sc.Append("            @RespEmployee_ID \n");
            sc.Append(" \n");
            sc.Append("          SET @CustomerNo = @CustomerNo \n");
            sc.Append("      END \n");
            sc.Append(" \n");
            sc.Append("    IF ( @RegDate IS NULL ) \n");
            sc.Append("      SET @RegDate = Getdate() \n");
            sc.Append(" \n");
            sc.Append("    IF ( @RevDate IS NULL ) \n");
            sc.Append("      SET @RevDate = Getdate() \n");
            sc.Append(" \n");
            sc.Append("    INSERT INTO MainActor \n");
            sc.Append("                (ActorType, \n");
            sc.Append("                 Country, \n");
            sc.Append("                 RegDate, \n");
            sc.Append("                 RevDate, \n");
            sc.Append("                 Active, \n");
            sc.Append("                 Notes, \n");
            sc.Append("                 CreationType, \n");
            sc.Append("                 HaveNBActor, \n");
            sc.Append("                 Email, \n");
            sc.Append("                 Title, \n");
            sc.Append("                 FirstName, \n");
            sc.Append("                 LastName, \n");
            sc.Append("                 Initials, \n");
            sc.Append("                 BirthDate, \n");
            sc.Append("                 PersonalNo, \n");
            sc.Append("                 Sex, \n");
            sc.Append("                 Profession, \n");
            sc.Append("                 CompanyName, \n");
            sc.Append("                 OrgNo, \n");
            sc.Append("                 AccountNumber, \n");
            sc.Append("                 AccountType, \n");
            sc.Append("                 Home, \n");
            sc.Append("                 Work, \n");
            sc.Append("                 Fax, \n");
            sc.Append("                 Mobile, \n");
            sc.Append("                 EmailExtranet) \n");
            sc.Append("    VALUES      (@ActorType, \n");
            sc.Append("                 @Country, \n");
            sc.Append("                 @RegDate, \n");
            sc.Append("                 @RevDate, \n");
            sc.Append("                 @Active, \n");
            sc.Append("                 @Notes, \n");
            sc.Append("                 @CreationType, \n");
            sc.Append("                 @HaveNBActor, \n");
            sc.Append("                 @Email, \n");
            sc.Append("                 @Title, \n");
            sc.Append("                 @FirstName, \n");
            sc.Append("                 @LastName, \n");
            sc.Append("                 @Initials, \n");
            sc.Append("                 @BirthDate, \n");
            sc.Append("                 @PersonalNo, \n");
            sc.Append("                 @Sex, \n");
            sc.Append("                 @Profession, \n");
            sc.Append("                 @CompanyName, \n");
            sc.Append("                 @OrgNo, \n");
            sc.Append("                 @AccountNumber, \n");
            sc.Append("                 @AccountType, \n");
            sc.Append("                 @Home, \n");
            sc.Append("                 @Work, \n");
            sc.Append("                 @Fax, \n");
            sc.Append("                 @Mobile, \n");
            sc.Append("                 @EmailExtranet) \n");
            // The identity captured here keys the CustomerActor, Address and CountyActor rows
            // written below, so this assignment has to stay directly after the MainActor insert.
            sc.Append("    SET @ActorID = @@IDENTITY \n");
            sc.Append(" \n");
            sc.Append("    INSERT INTO CustomerActor \n");
            sc.Append("                (ActorID, \n");
            sc.Append("                 RespEmployee_ID, \n");
            sc.Append("                 CustomerNo, \n");
            sc.Append("                 Protected, \n");
            sc.Append("                 Speciality, \n");
            sc.Append("                 SocialSecurityOfficeNo, \n");
            sc.Append("                 InvoicingRefNo, \n");
            sc.Append("                 Locked, \n");
            sc.Append("                 AlternativeID) \n");
            sc.Append("    VALUES      (@ActorID, \n");
            sc.Append("                 @RespEmployee_ID, \n");
            sc.Append("                 @CustomerNo, \n");
            sc.Append("                 @Protected, \n");
            sc.Append("                 @Speciality, \n");
            sc.Append("                 @SocialSecurityOfficeNo, \n");
            sc.Append("                 @InvoicingRefNo, \n");
            sc.Append("                 @Locked, \n");
            sc.Append("                 @AlternativeID) \n");
            // The address condition is unchanged: any one of Address1, Address2, PostalCode or
            // City being non-NULL creates a single Address row with priority 1.
            sc.Append("    IF ( @Address1 IS NOT NULL \n");
            sc.Append("          OR @Address2 IS NOT NULL \n");
            sc.Append("          OR @PostalCode IS NOT NULL \n");
            sc.Append("          OR @City IS NOT NULL ) \n");
            sc.Append("      BEGIN \n");
            sc.Append("          INSERT INTO Address \n");
            sc.Append("                      (Priority, \n");
            sc.Append("                       Name, \n");
            sc.Append("                       Address1, \n");
            sc.Append("                       Address2, \n");
            sc.Append("                       PostalCode, \n");
            sc.Append("                       City, \n");
            sc.Append("                       MunicipalityCode, \n");
            sc.Append("                       AddressDiffer, \n");
            sc.Append("                       Actor_ID) \n");
            sc.Append("          VALUES      (1, \n");
            sc.Append("                       N'', \n");
            sc.Append("                       @Address1, \n");
            sc.Append("                       @Address2, \n");
            sc.Append("                       @PostalCode, \n");
            sc.Append("                       @City, \n");
            sc.Append("                       @MunicipalityCode, \n");
            sc.Append("                       @AddressDiffer, \n");
            sc.Append("                       @ActorID) \n");
            sc.Append("      END \n");
            sc.Append(" \n");
            // The county branch is still selected by @ActorType = -7 alone, and it now writes
            // twelve columns instead of eleven.
            sc.Append("    IF ( @ActorType = -7 ) \n");
            sc.Append("      BEGIN \n");
            sc.Append("          INSERT INTO [CountyActor] \n");
            sc.Append("                      ([ActorID], \n");
            sc.Append("                       [DentistFee], \n");
            sc.Append("                       [HygienistFee], \n");
            sc.Append("                       [CountyPriceList_GUID], \n");
            sc.Append("                       [CountyTreatmentListDentist_GUID], \n");
            sc.Append("                       [CountyTreatmentListHygienist_GUID], \n");
            sc.Append("                       [DemandCertificateNr], \n");
            sc.Append("                       [CheckCertificateNr], \n");
            sc.Append("                       [RegExCertificateNr], \n");
            sc.Append("                       [PreliminaryAssessmentLevel], \n");
            sc.Append("                       [WarningLevel], \n");
            sc.Append("                       [PeriodStart], \n");
            // The new InvoiceExportID column is placed last, and its value is placed last in
            // VALUES below, which keeps the positional pairing of columns and values intact.
            sc.Append("                       [InvoiceExportID]) \n");
            sc.Append("          VALUES      (@ActorID, \n");
            sc.Append("                       @DentistFee, \n");
            sc.Append("                       @HygienistFee, \n");
            sc.Append("                       @CountyPriceList, \n");
            sc.Append("                       @CountyTreatmentListDentist, \n");
            sc.Append("                       @CountyTreatmentListHygienist, \n");
            sc.Append("                       @DemandCertificateNr, \n");
            sc.Append("                       @CheckCertificateNr, \n");
            sc.Append("                       @RegExCertificateNr, \n");
            sc.Append("                       @PreliminaryAssessmentLevel, \n");
            sc.Append("                       @WarningLevel, \n");
            sc.Append("                       @PeriodStart, \n");
            // The new last value carries the parameter's SMALLINT value, or NULL if the caller
            // left it out.
            sc.Append("                       @InvoiceExportID) \n");
            sc.Append("      END \n");
            sc.Append(" \n");
            // The transaction is committed only after every insert has succeeded. Under
            // XACT_ABORT, an error earlier in the script means this line is never reached.
            sc.Append("    COMMIT TRAN \n");
            sc.Append(" \n");
            // The script ends by returning the customer through Selectcustomer, called outside the
            // committed transaction. This is the same result shape as in the previous text.
            sc.Append("    EXEC Selectcustomer @ActorID ");
            // The complete procedure text becomes the CommandLine of the SP tagged with the 2184
            // to 2229 version pair.
            sp.CommandLine = sc.ToString();
            // The returned SP holds only the script and its version data, and executing it is left
            // to the caller.
            return sp;
        }
    }
}
