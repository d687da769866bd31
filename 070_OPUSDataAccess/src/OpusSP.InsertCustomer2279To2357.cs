/*
 * Builds two variants of a T-SQL CREATE PROCEDURE script for dbo.Insertcustomer as text and
 * returns each one wrapped in a new SP object whose CommandLine holds the script. Each method is
 * tagged by the OpusDB attribute with the same name and a build range, and the two ranges meet at
 * 2279. The generated procedure runs one transaction. It fills in a missing customer number and
 * missing dates, inserts a MainActor row, reads its identity, and uses that ActorID for a
 * CustomerActor row, an optional Address row and, for ActorType -7 only, a CountyActor row. It
 * then commits and returns the customer through Selectcustomer. The 2357 variant differs only in
 * the added CareModel parameter and column, and the methods share no state.
 */
using System.Text;
using OPUS.Main;

namespace OPUS.DataAccess
{
    internal partial class OpusSP
    {
        #region SP's
        #region <<<<<<<<<<<<<<<<<<<<<<<<<<        Customer        >>>>>>>>>>>>>>>>>>>>>>>>>>>>>
        #region InsertCustomer - Build 2279
        /// <summary>
        /// This attribute and the SP constructor below carry the same name and build pair (2229 and
        /// 2279), so change them together. The next version starts at 2279, where this one ends,
        /// and the two ranges meet at that number.
        /// </summary>
        [OpusDB("InsertCustomer", 2540, OpusAppVer.Opus71, 2229, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2279)]
        public SP InsertCustomer2279()
        {
            // The empty string passed to the SP constructor is left as it stands. The generated
            // text is assigned to CommandLine at the end of the method, so this object carries the
            // CREATE PROCEDURE script, not a call to it.
            SP Query = new SP("InsertCustomer", OpusAppVer.Opus71, 2229, "", OpusAppVer.Opus71, 2279); StringBuilder CreateScript = new StringBuilder();

            // The script builds a whole CREATE PROCEDURE statement. The parameter names here must
            // match the names callers bind, and the order matters to any caller that passes values
            // by position.
            CreateScript.Append("CREATE PROCEDURE dbo.Insertcustomer (@ActorType                    INT, \n");
            // Every Append ends with a space and a newline, so the finished CommandLine is a
            // multi-line script. The column padding inside each string only lines the text up and
            // has no effect on how SQL Server parses the procedure.
            CreateScript.Append("                                     @ClassicID                    INT, \n");
            // RegDate and RevDate default to NULL so callers can leave them out. The body then
            // replaces a NULL with the current server time.
            CreateScript.Append("                                     @RegDate                      SMALLDATETIME = NULL, \n");
            CreateScript.Append("                                     @RevDate                      SMALLDATETIME = NULL, \n");
            // Parameters declared without a default, such as this one, must be supplied on every
            // call, even if the value is NULL. SQL Server rejects a call that leaves one out,
            // unlike the defaulted date and county parameters.
            CreateScript.Append("                                     @Active                       BIT, \n");
            // SQL Server silently truncates a longer string passed to a VARCHAR procedure
            // parameter. A 2100-character note would arrive in the body as its first 2000
            // characters, with no error raised.
            CreateScript.Append("                                     @Notes                        VARCHAR(2000), \n");
            // TINYINT only holds 0 to 255, so a creation type outside that range cannot be passed
            // in. The same limit applies to @Sex below.
            CreateScript.Append("                                     @CreationType                 TINYINT, \n");
            CreateScript.Append("                                     @Country                      VARCHAR(50), \n");
            CreateScript.Append("                                     @HaveNBActor                  BIT, \n");
            // These are VARCHAR, not NVARCHAR, parameters. Characters outside the database code
            // page may not survive the conversion. @EmailExtranet, further down, is declared much
            // wider than this @Email.
            CreateScript.Append("                                     @Email                        VARCHAR(50), \n");
            CreateScript.Append("                                     @CompanyName                  VARCHAR(50), \n");
            CreateScript.Append("                                     @OrgNo                        VARCHAR(50), \n");
            CreateScript.Append("                                     @Title                        VARCHAR(20), \n");
            CreateScript.Append("                                     @FirstName                    VARCHAR(50), \n");
            CreateScript.Append("                                     @LastName                     VARCHAR(50), \n");
            CreateScript.Append("                                     @Initials                     VARCHAR(6), \n");
            // BirthDate has no default, so callers must pass it explicitly, as NULL if unknown.
            // Unlike RegDate and RevDate, the body never fills it in. SMALLDATETIME keeps no
            // seconds and has a narrower range than DATETIME.
            CreateScript.Append("                                     @BirthDate                    SMALLDATETIME, \n");
            CreateScript.Append("                                     @PersonalNo                   VARCHAR(40), \n");
            CreateScript.Append("                                     @Sex                          TINYINT, \n");
            CreateScript.Append("                                     @Profession                   VARCHAR(50), \n");
            CreateScript.Append("                                     @Home                         VARCHAR(30), \n");
            CreateScript.Append("                                     @Work                         VARCHAR(30), \n");
            CreateScript.Append("                                     @Fax                          VARCHAR(30), \n");
            CreateScript.Append("                                     @Mobile                       VARCHAR(30), \n");
            // The four address parameters from here to @City decide whether an Address row is
            // written at all. MunicipalityCode and AddressDiffer, which follow, are only stored
            // when that row is written.
            CreateScript.Append("                                     @Address1                     VARCHAR(50), \n");
            CreateScript.Append("                                     @Address2                     VARCHAR(50), \n");
            CreateScript.Append("                                     @PostalCode                   VARCHAR(10), \n");
            CreateScript.Append("                                     @City                         VARCHAR(50), \n");
            CreateScript.Append("                                     @MunicipalityCode             VARCHAR(4), \n");
            CreateScript.Append("                                     @AddressDiffer                BIT, \n");
            CreateScript.Append("                                     @AccountNumber                VARCHAR(20), \n");
            // SMALLINT holds -32768 to 32767. An account type outside that range fails conversion
            // before the body runs.
            CreateScript.Append("                                     @AccountType                  SMALLINT, \n");
            // RespEmployee_ID is used twice in the body. It is passed to Selectnewcustomerno when
            // a number must be generated, and it is also stored in the CustomerActor row.
            CreateScript.Append("                                     @RespEmployee_ID              INT, \n");
            // CustomerNo has no default, so a caller that wants a generated number must pass NULL
            // explicitly. For example, passing 1500 stores 1500, while passing NULL lets
            // Selectnewcustomerno fill the value in before the CustomerActor insert.
            CreateScript.Append("                                     @CustomerNo                   INT, \n");
            CreateScript.Append("                                     @Protected                    BIT, \n");
            CreateScript.Append("                                     @Speciality                   INT, \n");
            CreateScript.Append("                                     @SocialSecurityOfficeNo       VARCHAR(16), \n");
            CreateScript.Append("                                     @InvoicingRefNo               VARCHAR(16), \n");
            CreateScript.Append("                                     @Locked                       BIT, \n");
            CreateScript.Append("                                     @EmailExtranet                VARCHAR(300), \n");
            CreateScript.Append("                                     @AlternativeID                INT, \n");
            // The county fields from here on default to NULL. A caller that registers any actor
            // type other than -7 can skip them, because only the -7 branch reads them.
            CreateScript.Append("                                     @DentistFee                   INT = NULL, \n");
            // For ActorType -7, each county parameter the caller omits is inserted as NULL into
            // its CountyActor column. For example, a call that sets only @DentistFee writes that
            // fee and leaves the other county columns NULL.
            CreateScript.Append("                                     @HygienistFee                 INT = NULL, \n");
            // The three UNIQUEIDENTIFIER parameters must receive GUID values. A string that is not
            // in GUID form fails conversion, and the call is rejected.
            CreateScript.Append("                                     @CountyPriceList              UNIQUEIDENTIFIER = NULL, \n");
            CreateScript.Append("                                     @CountyTreatmentListDentist   UNIQUEIDENTIFIER = NULL, \n");
            CreateScript.Append("                                     @CountyTreatmentListHygienist UNIQUEIDENTIFIER = NULL, \n");
            // As BIT parameters, any nonzero number passed here is stored as 1. For example, 5
            // becomes 1, and 0 stays 0.
            CreateScript.Append("                                     @DemandCertificateNr          BIT = NULL, \n");
            CreateScript.Append("                                     @CheckCertificateNr           BIT = NULL, \n");
            CreateScript.Append("                                     @RegExCertificateNr           VARCHAR(50) = NULL, \n");
            CreateScript.Append("                                     @PreliminaryAssessmentLevel   INT = NULL, \n");
            CreateScript.Append("                                     @WarningLevel                 INT = NULL, \n");
            CreateScript.Append("                                     @PeriodStart                  SMALLINT = NULL, \n");
            // The wider gap before the type only changes spacing in the generated text. The 2357
            // script aligns this line with the others.
            CreateScript.Append("                                     @InvoiceExportID                  SMALLINT = NULL, \n");
            // This is the last parameter in this version. The 2357 script adds CareModel after it,
            // so callers that pass values by position stay valid with both versions.
            CreateScript.Append("                                     @DemandSpecialCondition          BIT = NULL) \n");
            // T-SQL requires CREATE PROCEDURE to be the first statement in its batch. Everything
            // after AS, up to the end of this string, becomes the procedure body, so CommandLine
            // has to be sent as a batch of its own.
            CreateScript.Append("AS \n");
            // NOCOUNT stays OFF, so row-count messages are still sent for each insert before the
            // result set from Selectcustomer.
            CreateScript.Append("    SET NOCOUNT OFF \n");
            // All the inserts below run inside one transaction. The MainActor, CustomerActor,
            // Address and CountyActor rows for a customer are committed together at COMMIT TRAN.
            CreateScript.Append("    SET XACT_ABORT ON \n");
            // With XACT_ABORT ON, a runtime error in any later insert aborts the batch and rolls
            // the whole transaction back. For example, if the CustomerActor insert fails on a
            // constraint, the MainActor row written just before it is undone as well, and no
            // partial customer remains.
            CreateScript.Append("    BEGIN TRAN \n");
            CreateScript.Append(" \n");
            // @ActorID is local to each execution. Once it has been set from the MainActor insert,
            // it is the only link between the rows written in this call.
            CreateScript.Append("    DECLARE @ActorID INT \n");
            CreateScript.Append(" \n");
            // A customer number is generated only when the caller passes NULL. A number the caller
            // supplies is stored as given and is not checked here for duplicates.
            CreateScript.Append("    IF ( @CustomerNo IS NULL ) \n");
            CreateScript.Append("      BEGIN \n");
            // Selectnewcustomerno returns the number through its OUTPUT parameter. The -9 and
            // @RespEmployee_ID arguments are passed through unchanged, so their meaning belongs to
            // that procedure.
            CreateScript.Append("          EXEC Selectnewcustomerno \n");
            // The OUTPUT keyword is what carries the generated number back into @CustomerNo.
            // Without it, the value would stay NULL and be stored that way in CustomerActor.
            CreateScript.Append("            @CustomerNo output, \n");
            // The arguments are positional, so their order must match the parameter order of
            // Selectnewcustomerno.
            CreateScript.Append("            -9, \n");
            CreateScript.Append("            @RespEmployee_ID \n");
            CreateScript.Append(" \n");
            CreateScript.Append("          SET @CustomerNo = @CustomerNo \n");
            CreateScript.Append("      END \n");
            CreateScript.Append(" \n");
            // A NULL RegDate falls back to the current server time. For example, a call made at
            // 10:15 that omits RegDate stores 10:15 on the server clock, and SMALLDATETIME rounds
            // this to the minute.
            CreateScript.Append("    IF ( @RegDate IS NULL ) \n");
            CreateScript.Append("      SET @RegDate = Getdate() \n");
            CreateScript.Append(" \n");
            // RegDate and RevDate each take their own Getdate() value, so they can differ. If the
            // first call returns 10:15:29.997 and the second returns 10:15:30.003, SMALLDATETIME
            // rounding stores 10:15 and 10:16.
            CreateScript.Append("    IF ( @RevDate IS NULL ) \n");
            CreateScript.Append("      SET @RevDate = Getdate() \n");
            CreateScript.Append(" \n");
            // MainActor is inserted first because its identity value becomes the key for every
            // later row. The order of the column list must match the VALUES list one for one.
            CreateScript.Append("    INSERT INTO MainActor \n");
            // Only the actor-level fields go into MainActor. The customer-specific fields go to
            // CustomerActor, and the address fields go to Address, further down.
            CreateScript.Append("                (ActorType, \n");
            CreateScript.Append("                 Country, \n");
            CreateScript.Append("                 RegDate, \n");
            CreateScript.Append("                 RevDate, \n");
            CreateScript.Append("                 Active, \n");
            CreateScript.Append("                 Notes, \n");
            CreateScript.Append("                 CreationType, \n");
            CreateScript.Append("                 HaveNBActor, \n");
            CreateScript.Append("                 Email, \n");
            CreateScript.Append("                 Title, \n");
            CreateScript.Append("                 FirstName, \n");
            CreateScript.Append("                 LastName, \n");
            CreateScript.Append("                 Initials, \n");
            CreateScript.Append("                 BirthDate, \n");
            CreateScript.Append("                 PersonalNo, \n");
            CreateScript.Append("                 Sex, \n");
            CreateScript.Append("                 Profession, \n");
            // Columns are listed in their own order, not in the order of the procedure signature.
            // Pairing is by position, so the 18th column, CompanyName, takes the 18th value,
            // @CompanyName. Inserting a column in one list without the other shifts every value
            // after it.
            CreateScript.Append("                 CompanyName, \n");
            CreateScript.Append("                 OrgNo, \n");
            CreateScript.Append("                 AccountNumber, \n");
            CreateScript.Append("                 AccountType, \n");
            CreateScript.Append("                 Home, \n");
            CreateScript.Append("                 Work, \n");
            CreateScript.Append("                 Fax, \n");
            CreateScript.Append("                 Mobile, \n");
            CreateScript.Append("                 EmailExtranet) \n");
            // This VALUES list mirrors the column list above, entry for entry, and holds the same
            // 25 items in the same order.
            CreateScript.Append("    VALUES      (@ActorType, \n");
            CreateScript.Append("                 @Country, \n");
            CreateScript.Append("                 @RegDate, \n");
            CreateScript.Append("                 @RevDate, \n");
            CreateScript.Append("                 @Active, \n");
            CreateScript.Append("                 @Notes, \n");
            CreateScript.Append("                 @CreationType, \n");
            CreateScript.Append("                 @HaveNBActor, \n");
            CreateScript.Append("                 @Email, \n");
            CreateScript.Append("                 @Title, \n");
            CreateScript.Append("                 @FirstName, \n");
            CreateScript.Append("                 @LastName, \n");
            CreateScript.Append("                 @Initials, \n");
            CreateScript.Append("                 @BirthDate, \n");
            CreateScript.Append("                 @PersonalNo, \n");
            CreateScript.Append("                 @Sex, \n");
            CreateScript.Append("                 @Profession, \n");
            CreateScript.Append("                 @CompanyName, \n");
            CreateScript.Append("                 @OrgNo, \n");
            CreateScript.Append("                 @AccountNumber, \n");
            CreateScript.Append("                 @AccountType, \n");
            CreateScript.Append("                 @Home, \n");
            CreateScript.Append("                 @Work, \n");
            CreateScript.Append("                 @Fax, \n");
            CreateScript.Append("                 @Mobile, \n");
            CreateScript.Append("                 @EmailExtranet) \n");
            // This reads the identity produced by the MainActor insert just above. It must come
            // straight after that insert, before any other insert in the transaction.
            CreateScript.Append("    SET @ActorID = @@IDENTITY \n");
            CreateScript.Append(" \n");
            // CustomerActor takes the new ActorID, which links it one to one with the MainActor
            // row.
            CreateScript.Append("    INSERT INTO CustomerActor \n");
            // ActorID is the first column here. It takes the identity captured from MainActor, so
            // this insert cannot run before @ActorID has been set.
            CreateScript.Append("                (ActorID, \n");
            CreateScript.Append("                 RespEmployee_ID, \n");
            // This stores either the number the caller passed or the one produced by
            // Selectnewcustomerno in the NULL branch above.
            CreateScript.Append("                 CustomerNo, \n");
            CreateScript.Append("                 Protected, \n");
            CreateScript.Append("                 Speciality, \n");
            CreateScript.Append("                 SocialSecurityOfficeNo, \n");
            CreateScript.Append("                 InvoicingRefNo, \n");
            CreateScript.Append("                 Locked, \n");
            CreateScript.Append("                 AlternativeID) \n");
            CreateScript.Append("    VALUES      (@ActorID, \n");
            CreateScript.Append("                 @RespEmployee_ID, \n");
            CreateScript.Append("                 @CustomerNo, \n");
            CreateScript.Append("                 @Protected, \n");
            CreateScript.Append("                 @Speciality, \n");
            CreateScript.Append("                 @SocialSecurityOfficeNo, \n");
            CreateScript.Append("                 @InvoicingRefNo, \n");
            CreateScript.Append("                 @Locked, \n");
            CreateScript.Append("                 @AlternativeID) \n");
            // An Address row is written only when at least one of Address1, Address2, PostalCode
            // or City is not NULL. If all four are NULL, no Address row is written, even when
            // MunicipalityCode or AddressDiffer carry values.
            CreateScript.Append("    IF ( @Address1 IS NOT NULL \n");
            // The test checks NULL only. For example, a call that sets only @City still writes an
            // Address row, with NULL in Address1, Address2 and PostalCode.
            CreateScript.Append("          OR @Address2 IS NOT NULL \n");
            CreateScript.Append("          OR @PostalCode IS NOT NULL \n");
            CreateScript.Append("          OR @City IS NOT NULL ) \n");
            CreateScript.Append("      BEGIN \n");
            CreateScript.Append("          INSERT INTO Address \n");
            CreateScript.Append("                      (Priority, \n");
            CreateScript.Append("                       Name, \n");
            CreateScript.Append("                       Address1, \n");
            CreateScript.Append("                       Address2, \n");
            CreateScript.Append("                       PostalCode, \n");
            CreateScript.Append("                       City, \n");
            CreateScript.Append("                       MunicipalityCode, \n");
            CreateScript.Append("                       AddressDiffer, \n");
            CreateScript.Append("                       Actor_ID) \n");
            // A new customer's first address is always stored with Priority 1 and an empty Name.
            CreateScript.Append("          VALUES      (1, \n");
            CreateScript.Append("                       N'', \n");
            CreateScript.Append("                       @Address1, \n");
            CreateScript.Append("                       @Address2, \n");
            CreateScript.Append("                       @PostalCode, \n");
            CreateScript.Append("                       @City, \n");
            CreateScript.Append("                       @MunicipalityCode, \n");
            CreateScript.Append("                       @AddressDiffer, \n");
            // Actor_ID ties the address to the new MainActor row, using the same @ActorID as
            // CustomerActor.
            CreateScript.Append("                       @ActorID) \n");
            CreateScript.Append("      END \n");
            CreateScript.Append(" \n");
            // County data is written only for ActorType -7. For any other type the fee, price list
            // and certificate parameters are accepted but not stored.
            CreateScript.Append("    IF ( @ActorType = -7 ) \n");
            CreateScript.Append("      BEGIN \n");
            // The Opus7.1 build 2279 schema expects this column list. CareModel is not in it; the
            // 2357 version adds it.
            CreateScript.Append("          INSERT INTO [CountyActor] \n");
            // CountyActor is keyed on the same @ActorID, so a -7 actor ends up with MainActor,
            // CustomerActor and CountyActor rows sharing one id.
            CreateScript.Append("                      ([ActorID], \n");
            CreateScript.Append("                       [DentistFee], \n");
            CreateScript.Append("                       [HygienistFee], \n");
            // The three GUID parameters are named without the _GUID suffix that their columns
            // carry. They are matched by position in the VALUES list, not by name.
            CreateScript.Append("                       [CountyPriceList_GUID], \n");
            CreateScript.Append("                       [CountyTreatmentListDentist_GUID], \n");
            CreateScript.Append("                       [CountyTreatmentListHygienist_GUID], \n");
            CreateScript.Append("                       [DemandCertificateNr], \n");
            CreateScript.Append("                       [CheckCertificateNr], \n");
            CreateScript.Append("                       [RegExCertificateNr], \n");
            CreateScript.Append("                       [PreliminaryAssessmentLevel], \n");
            CreateScript.Append("                       [WarningLevel], \n");
            CreateScript.Append("                       [PeriodStart], \n");
            CreateScript.Append("                       [InvoiceExportID], \n");
            // DemandSpecialCondition closes the 2279 column list. It pairs with the last entry of
            // the VALUES list below.
            CreateScript.Append("                       [DemandSpecialCondition]) \n");
            CreateScript.Append("          VALUES      (@ActorID, \n");
            CreateScript.Append("                       @DentistFee, \n");
            CreateScript.Append("                       @HygienistFee, \n");
            CreateScript.Append("                       @CountyPriceList, \n");
            CreateScript.Append("                       @CountyTreatmentListDentist, \n");
            CreateScript.Append("                       @CountyTreatmentListHygienist, \n");
            CreateScript.Append("                       @DemandCertificateNr, \n");
            CreateScript.Append("                       @CheckCertificateNr, \n");
            CreateScript.Append("                       @RegExCertificateNr, \n");
            CreateScript.Append("                       @PreliminaryAssessmentLevel, \n");
            CreateScript.Append("                       @WarningLevel, \n");
            CreateScript.Append("                       @PeriodStart, \n");
            CreateScript.Append("                       @InvoiceExportID, \n");
            CreateScript.Append("                       @DemandSpecialCondition) \n");
            CreateScript.Append("      END \n");
            CreateScript.Append(" \n");
            // The commit comes before the final select, so the result set reflects the committed
            // rows.
            CreateScript.Append("    COMMIT TRAN \n");
            // Because COMMIT TRAN comes before the final EXEC, an error raised inside
            // Selectcustomer happens after the commit, and the rows inserted by this call remain.
            CreateScript.Append(" \n");
            // The procedure ends by returning the new customer through Selectcustomer, so callers
            // read the stored row, including a generated CustomerNo, from this result.
            CreateScript.Append("    EXEC Selectcustomer @ActorID ");

            // Only the finished script text is handed back. Nothing here runs it against the
            // database.
            Query.CommandLine = CreateScript.ToString();

            // Each call creates a fresh StringBuilder and a fresh SP, so every caller gets its own
            // object and nothing is cached or shared between calls.
            return Query;
        }
        #endregion
        #region InsertCustomer - Build 2357
        /// <summary>
        /// This version covers builds from 2279 up to 2357 and takes over where InsertCustomer2279
        /// stops. The attribute and the SP constructor must carry the same pair of build numbers.
        /// </summary>
        [OpusDB("InsertCustomer", 2540, OpusAppVer.Opus71, 2279, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2357)]
        public SP InsertCustomer2357()
        {
            // This is the same construction as the 2279 version. Only the build range and the
            // CareModel additions differ.
            SP Query = new SP("InsertCustomer", OpusAppVer.Opus71, 2279, "", OpusAppVer.Opus71, 2357); StringBuilder CreateScript = new StringBuilder();

            // Both methods generate CREATE, not ALTER, for the same dbo.Insertcustomer name.
            // Running this script where any version of the procedure already exists fails with an
            // object-exists error.
            CreateScript.Append("CREATE PROCEDURE dbo.Insertcustomer (@ActorType                    INT, \n");
            CreateScript.Append("                                     @ClassicID                    INT, \n");
            CreateScript.Append("                                     @RegDate                      SMALLDATETIME = NULL, \n");
            CreateScript.Append("                                     @RevDate                      SMALLDATETIME = NULL, \n");
            CreateScript.Append("                                     @Active                       BIT, \n");
            CreateScript.Append("                                     @Notes                        VARCHAR(2000), \n");
            CreateScript.Append("                                     @CreationType                 TINYINT, \n");
            CreateScript.Append("                                     @Country                      VARCHAR(50), \n");
            CreateScript.Append("                                     @HaveNBActor                  BIT, \n");
            CreateScript.Append("                                     @Email                        VARCHAR(50), \n");
            CreateScript.Append("                                     @CompanyName                  VARCHAR(50), \n");
            CreateScript.Append("                                     @OrgNo                        VARCHAR(50), \n");
            CreateScript.Append("                                     @Title                        VARCHAR(20), \n");
            CreateScript.Append("                                     @FirstName                    VARCHAR(50), \n");
            CreateScript.Append("                                     @LastName                     VARCHAR(50), \n");
            CreateScript.Append("                                     @Initials                     VARCHAR(6), \n");
            CreateScript.Append("                                     @BirthDate                    SMALLDATETIME, \n");
            CreateScript.Append("                                     @PersonalNo                   VARCHAR(40), \n");
            CreateScript.Append("                                     @Sex                          TINYINT, \n");
            CreateScript.Append("                                     @Profession                   VARCHAR(50), \n");
            CreateScript.Append("                                     @Home                         VARCHAR(30), \n");
            CreateScript.Append("                                     @Work                         VARCHAR(30), \n");
            CreateScript.Append("                                     @Fax                          VARCHAR(30), \n");
            CreateScript.Append("                                     @Mobile                       VARCHAR(30), \n");
            CreateScript.Append("                                     @Address1                     VARCHAR(50), \n");
            CreateScript.Append("                                     @Address2                     VARCHAR(50), \n");
            CreateScript.Append("                                     @PostalCode                   VARCHAR(10), \n");
            CreateScript.Append("                                     @City                         VARCHAR(50), \n");
            CreateScript.Append("                                     @MunicipalityCode             VARCHAR(4), \n");
            CreateScript.Append("                                     @AddressDiffer                BIT, \n");
            CreateScript.Append("                                     @AccountNumber                VARCHAR(20), \n");
            CreateScript.Append("                                     @AccountType                  SMALLINT, \n");
            CreateScript.Append("                                     @RespEmployee_ID              INT, \n");
            CreateScript.Append("                                     @CustomerNo                   INT, \n");
            CreateScript.Append("                                     @Protected                    BIT, \n");
            CreateScript.Append("                                     @Speciality                   INT, \n");
            CreateScript.Append("                                     @SocialSecurityOfficeNo       VARCHAR(16), \n");
            CreateScript.Append("                                     @InvoicingRefNo               VARCHAR(16), \n");
            CreateScript.Append("                                     @Locked                       BIT, \n");
            CreateScript.Append("                                     @EmailExtranet                VARCHAR(300), \n");
            CreateScript.Append("                                     @AlternativeID                INT, \n");
            CreateScript.Append("                                     @DentistFee                   INT = NULL, \n");
            CreateScript.Append("                                     @HygienistFee                 INT = NULL, \n");
            CreateScript.Append("                                     @CountyPriceList              UNIQUEIDENTIFIER = NULL, \n");
            CreateScript.Append("                                     @CountyTreatmentListDentist   UNIQUEIDENTIFIER = NULL, \n");
            CreateScript.Append("                                     @CountyTreatmentListHygienist UNIQUEIDENTIFIER = NULL, \n");
            CreateScript.Append("                                     @DemandCertificateNr          BIT = NULL, \n");
            CreateScript.Append("                                     @CheckCertificateNr           BIT = NULL, \n");
            CreateScript.Append("                                     @RegExCertificateNr           VARCHAR(50) = NULL, \n");
            CreateScript.Append("                                     @PreliminaryAssessmentLevel   INT = NULL, \n");
            CreateScript.Append("                                     @WarningLevel                 INT = NULL, \n");
            CreateScript.Append("                                     @PeriodStart                  SMALLINT = NULL, \n");
            // The parameters up to here have the same names, types and defaults as in the 2279
            // script. Only this line's spacing differs.
            CreateScript.Append("                                     @InvoiceExportID              SMALLINT = NULL, \n");
            // In this version DemandSpecialCondition ends with a comma rather than the closing
            // parenthesis, because CareModel follows it.
            CreateScript.Append("                                     @DemandSpecialCondition       BIT = NULL, \n");
            // CareModel is added as the last parameter with a default of NULL. Callers built for
            // the 2279 signature can still call this procedure without it.
            CreateScript.Append("                                     @CareModel                    VARCHAR(100) = NULL) \n");
            CreateScript.Append("AS \n");
            // The session settings, transaction start and @ActorID declaration match the 2279
            // body. A failure in any later insert, including the CareModel one, rolls back every
            // row written in this call.
            CreateScript.Append("    SET NOCOUNT OFF \n");
            CreateScript.Append("    SET XACT_ABORT ON \n");
            CreateScript.Append("    BEGIN TRAN \n");
            CreateScript.Append(" \n");
            CreateScript.Append("    DECLARE @ActorID INT \n");
            CreateScript.Append(" \n");
            CreateScript.Append("    IF ( @CustomerNo IS NULL ) \n");
            CreateScript.Append("      BEGIN \n");
            // Number generation works as in the 2279 version. Passing NULL for @CustomerNo asks
            // Selectnewcustomerno for a value, and any other value is used as given.
            CreateScript.Append("          EXEC Selectnewcustomerno \n");
            CreateScript.Append("            @CustomerNo output, \n");
            CreateScript.Append("            -9, \n");
            CreateScript.Append("            @RespEmployee_ID \n");
            CreateScript.Append(" \n");
            // The body up to the CountyActor insert is the same as in the 2279 script. A change
            // made to one version is not picked up by the other.
            CreateScript.Append("          SET @CustomerNo = @CustomerNo \n");
            CreateScript.Append("      END \n");
            CreateScript.Append(" \n");
            // The same NULL fallback to Getdate() applies here to both RegDate and RevDate.
            CreateScript.Append("    IF ( @RegDate IS NULL ) \n");
            CreateScript.Append("      SET @RegDate = Getdate() \n");
            CreateScript.Append(" \n");
            CreateScript.Append("    IF ( @RevDate IS NULL ) \n");
            CreateScript.Append("      SET @RevDate = Getdate() \n");
            CreateScript.Append(" \n");
            // This MainActor insert carries the same 25 columns in the same order as the 2279
            // script. CareModel does not reach this table.
            CreateScript.Append("    INSERT INTO MainActor \n");
            CreateScript.Append("                (ActorType, \n");
            CreateScript.Append("                 Country, \n");
            CreateScript.Append("                 RegDate, \n");
            CreateScript.Append("                 RevDate, \n");
            CreateScript.Append("                 Active, \n");
            CreateScript.Append("                 Notes, \n");
            CreateScript.Append("                 CreationType, \n");
            CreateScript.Append("                 HaveNBActor, \n");
            CreateScript.Append("                 Email, \n");
            CreateScript.Append("                 Title, \n");
            CreateScript.Append("                 FirstName, \n");
            CreateScript.Append("                 LastName, \n");
            CreateScript.Append("                 Initials, \n");
            CreateScript.Append("                 BirthDate, \n");
            CreateScript.Append("                 PersonalNo, \n");
            CreateScript.Append("                 Sex, \n");
            CreateScript.Append("                 Profession, \n");
            CreateScript.Append("                 CompanyName, \n");
            CreateScript.Append("                 OrgNo, \n");
            CreateScript.Append("                 AccountNumber, \n");
            CreateScript.Append("                 AccountType, \n");
            CreateScript.Append("                 Home, \n");
            CreateScript.Append("                 Work, \n");
            CreateScript.Append("                 Fax, \n");
            CreateScript.Append("                 Mobile, \n");
            CreateScript.Append("                 EmailExtranet) \n");
            CreateScript.Append("    VALUES      (@ActorType, \n");
            CreateScript.Append("                 @Country, \n");
            CreateScript.Append("                 @RegDate, \n");
            CreateScript.Append("                 @RevDate, \n");
            CreateScript.Append("                 @Active, \n");
            CreateScript.Append("                 @Notes, \n");
            CreateScript.Append("                 @CreationType, \n");
            CreateScript.Append("                 @HaveNBActor, \n");
            CreateScript.Append("                 @Email, \n");
            CreateScript.Append("                 @Title, \n");
            CreateScript.Append("                 @FirstName, \n");
            CreateScript.Append("                 @LastName, \n");
            CreateScript.Append("                 @Initials, \n");
            CreateScript.Append("                 @BirthDate, \n");
            CreateScript.Append("                 @PersonalNo, \n");
            CreateScript.Append("                 @Sex, \n");
            CreateScript.Append("                 @Profession, \n");
            CreateScript.Append("                 @CompanyName, \n");
            CreateScript.Append("                 @OrgNo, \n");
            CreateScript.Append("                 @AccountNumber, \n");
            CreateScript.Append("                 @AccountType, \n");
            CreateScript.Append("                 @Home, \n");
            CreateScript.Append("                 @Work, \n");
            CreateScript.Append("                 @Fax, \n");
            CreateScript.Append("                 @Mobile, \n");
            CreateScript.Append("                 @EmailExtranet) \n");
            // This reads the identity from the MainActor insert. No insert may be placed between
            // the two lines.
            CreateScript.Append("    SET @ActorID = @@IDENTITY \n");
            CreateScript.Append(" \n");
            // This CustomerActor insert matches the 2279 version column for column.
            CreateScript.Append("    INSERT INTO CustomerActor \n");
            CreateScript.Append("                (ActorID, \n");
            CreateScript.Append("                 RespEmployee_ID, \n");
            CreateScript.Append("                 CustomerNo, \n");
            CreateScript.Append("                 Protected, \n");
            CreateScript.Append("                 Speciality, \n");
            CreateScript.Append("                 SocialSecurityOfficeNo, \n");
            CreateScript.Append("                 InvoicingRefNo, \n");
            CreateScript.Append("                 Locked, \n");
            CreateScript.Append("                 AlternativeID) \n");
            CreateScript.Append("    VALUES      (@ActorID, \n");
            CreateScript.Append("                 @RespEmployee_ID, \n");
            CreateScript.Append("                 @CustomerNo, \n");
            CreateScript.Append("                 @Protected, \n");
            CreateScript.Append("                 @Speciality, \n");
            CreateScript.Append("                 @SocialSecurityOfficeNo, \n");
            CreateScript.Append("                 @InvoicingRefNo, \n");
            CreateScript.Append("                 @Locked, \n");
            CreateScript.Append("                 @AlternativeID) \n");
            // An Address row is written only when at least one of the four main address fields is
            // not NULL.
            CreateScript.Append("    IF ( @Address1 IS NOT NULL \n");
            CreateScript.Append("          OR @Address2 IS NOT NULL \n");
            CreateScript.Append("          OR @PostalCode IS NOT NULL \n");
            CreateScript.Append("          OR @City IS NOT NULL ) \n");
            CreateScript.Append("      BEGIN \n");
            // This Address insert also matches the 2279 version. It uses Priority 1, an empty Name
            // and the new @ActorID.
            CreateScript.Append("          INSERT INTO Address \n");
            CreateScript.Append("                      (Priority, \n");
            CreateScript.Append("                       Name, \n");
            CreateScript.Append("                       Address1, \n");
            CreateScript.Append("                       Address2, \n");
            CreateScript.Append("                       PostalCode, \n");
            CreateScript.Append("                       City, \n");
            CreateScript.Append("                       MunicipalityCode, \n");
            CreateScript.Append("                       AddressDiffer, \n");
            CreateScript.Append("                       Actor_ID) \n");
            CreateScript.Append("          VALUES      (1, \n");
            CreateScript.Append("                       N'', \n");
            CreateScript.Append("                       @Address1, \n");
            CreateScript.Append("                       @Address2, \n");
            CreateScript.Append("                       @PostalCode, \n");
            CreateScript.Append("                       @City, \n");
            CreateScript.Append("                       @MunicipalityCode, \n");
            CreateScript.Append("                       @AddressDiffer, \n");
            CreateScript.Append("                       @ActorID) \n");
            CreateScript.Append("      END \n");
            CreateScript.Append(" \n");
            // CareModel is stored only for ActorType -7, together with the other county settings.
            // For other types it is ignored.
            CreateScript.Append("    IF ( @ActorType = -7 ) \n");
            CreateScript.Append("      BEGIN \n");
            // In this version the CountyActor column list gains a fifteenth entry, CareModel, so
            // the target table must have that column, or the -7 branch fails.
            CreateScript.Append("          INSERT INTO [CountyActor] \n");
            CreateScript.Append("                      ([ActorID], \n");
            CreateScript.Append("                       [DentistFee], \n");
            CreateScript.Append("                       [HygienistFee], \n");
            CreateScript.Append("                       [CountyPriceList_GUID], \n");
            CreateScript.Append("                       [CountyTreatmentListDentist_GUID], \n");
            CreateScript.Append("                       [CountyTreatmentListHygienist_GUID], \n");
            CreateScript.Append("                       [DemandCertificateNr], \n");
            CreateScript.Append("                       [CheckCertificateNr], \n");
            CreateScript.Append("                       [RegExCertificateNr], \n");
            CreateScript.Append("                       [PreliminaryAssessmentLevel], \n");
            CreateScript.Append("                       [WarningLevel], \n");
            CreateScript.Append("                       [PeriodStart], \n");
            CreateScript.Append("                       [InvoiceExportID], \n");
            CreateScript.Append("                       [DemandSpecialCondition], \n");
            // The CareModel column is expected on CountyActor from build 2357 onward. It pairs
            // with the @CareModel value at the end of the VALUES list.
            CreateScript.Append("                       [CareModel]) \n");
            // The VALUES list must grow in step with the column list, and it ends with @CareModel
            // to match [CareModel].
            CreateScript.Append("          VALUES      (@ActorID, \n");
            CreateScript.Append("                       @DentistFee, \n");
            CreateScript.Append("                       @HygienistFee, \n");
            CreateScript.Append("                       @CountyPriceList, \n");
            CreateScript.Append("                       @CountyTreatmentListDentist, \n");
            CreateScript.Append("                       @CountyTreatmentListHygienist, \n");
            CreateScript.Append("                       @DemandCertificateNr, \n");
            CreateScript.Append("                       @CheckCertificateNr, \n");
            CreateScript.Append("                       @RegExCertificateNr, \n");
            CreateScript.Append("                       @PreliminaryAssessmentLevel, \n");
            CreateScript.Append("                       @WarningLevel, \n");
            CreateScript.Append("                       @PeriodStart, \n");
            CreateScript.Append("                       @InvoiceExportID, \n");
            CreateScript.Append("                       @DemandSpecialCondition, \n");
            // For a -7 actor called without CareModel, the column is written as NULL through the
            // parameter default.
            CreateScript.Append("                       @CareModel) \n");
            CreateScript.Append("      END \n");
            CreateScript.Append(" \n");
            // The commit covers every row in this call, CountyActor included, before the result
            // set is produced.
            CreateScript.Append("    COMMIT TRAN \n");
            CreateScript.Append(" \n");
            // This returns the newly created customer row through Selectcustomer.
            CreateScript.Append("    EXEC Selectcustomer @ActorID ");

            // As in the 2279 method, only the text is stored. The caller decides when this CREATE
            // PROCEDURE script is executed.
            Query.CommandLine = CreateScript.ToString();

            // The returned SP carries the 2279 to 2357 range from its constructor, which matches
            // the OpusDB attribute on this method.
            return Query;
        }
        #endregion 
        #endregion
        #endregion
    }
}
