/*
 * Builds the text of two CREATE PROCEDURE scripts for dbo.Insertcustomer and returns each one in
 * an SP object that carries the same numbers as the OpusDB attribute on its method. Each script
 * fills in a customer number and the two dates when they are NULL. It then writes a MainActor row
 * and a CustomerActor row, an Address row when any address field is given, and a CountyActor row
 * when ActorType is -7. All of this runs in one transaction, and the script then returns whatever
 * Selectcustomer yields for the new actor. The two methods differ only in the BuyersReference
 * parameter and column. The end number of the first method, 2918, is the start number of the
 * second.
 */
using OPUS.DataAccess;
using OPUS.Main;
using System.Text;
namespace OPUS.DataAccess {
  using OPUS.Main;
  using System.Xml.XPath;
  using OPUS.DataAccess;
  using OPUS.BusinessLogic;
  using System.Text;
  using System.Windows.Forms;

  internal partial class OpusSP {
    
    #region Insertcustomer

    /// <summary>
    /// This attribute repeats the numbers passed to the SP constructor below: OpusAppVer.Opus71
    /// with 2357, and OpusAppVer.Opus71 with 2918. It adds 2540 and OpusBuild.General, which the
    /// constructor does not take. If one set of numbers is edited, the other has to be edited to
    /// match, or the attribute and the returned SP will disagree.
    /// </summary>
    [OpusDB("InsertCustomer", 2540, OpusAppVer.Opus71, 2357, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2918)]
    public SP InsertCustomer2918() {
      // The SP holds the procedure name and the 2357 to 2918 pair. Its CommandLine is assigned
      // only at the end, once the whole script has been appended.
      var sp = new SP("InsertCustomer", OpusAppVer.Opus71, 2357, "", OpusAppVer.Opus71, 2918);
      // Each Append adds one script line ending in a space and a newline, so the procedure text
      // stored on the server keeps the layout written here.
      var content = new StringBuilder();
      // CREATE PROCEDURE must be the first statement in its batch, so nothing may be appended
      // ahead of this line. Because the script uses CREATE and not ALTER, running it where
      // dbo.Insertcustomer already exists raises an error.
      content.Append("CREATE PROCEDURE dbo.Insertcustomer (@ActorType                    INT, \n");
      content.Append("                                     @ClassicID                    INT, \n");
      // Only parameters declared with = NULL may be left out of a call. Every other parameter,
      // such as @Active or @Notes, must be supplied, although NULL may be supplied for it.
      // @RegDate and @RevDate are replaced by the current time further down when they arrive as
      // NULL.
      content.Append("                                     @RegDate                      SMALLDATETIME = NULL, \n");
      content.Append("                                     @RevDate                      SMALLDATETIME = NULL, \n");
      content.Append("                                     @Active                       BIT, \n");
      // A VARCHAR parameter silently cuts longer input to its declared length when the procedure
      // is called. A 2,100-character note therefore arrives as its first 2,000 characters.
      // Widening the Notes column alone does not change that; the length here must be raised as
      // well.
      content.Append("                                     @Notes                        VARCHAR(2000), \n");
      content.Append("                                     @CreationType                 TINYINT, \n");
      content.Append("                                     @Country                      VARCHAR(50), \n");
      content.Append("                                     @HaveNBActor                  BIT, \n");
      content.Append("                                     @Email                        VARCHAR(50), \n");
      content.Append("                                     @CompanyName                  VARCHAR(50), \n");
      content.Append("                                     @OrgNo                        VARCHAR(50), \n");
      content.Append("                                     @Title                        VARCHAR(20), \n");
      content.Append("                                     @FirstName                    VARCHAR(50), \n");
      content.Append("                                     @LastName                     VARCHAR(50), \n");
      content.Append("                                     @Initials                     VARCHAR(6), \n");
      // SMALLDATETIME covers a narrower range of years than DATETIME and keeps only whole minutes.
      // A birth date outside that range makes the call fail with an out-of-range error before any
      // insert runs.
      content.Append("                                     @BirthDate                    SMALLDATETIME, \n");
      content.Append("                                     @PersonalNo                   VARCHAR(40), \n");
      content.Append("                                     @Sex                          TINYINT, \n");
      content.Append("                                     @Profession                   VARCHAR(50), \n");
      content.Append("                                     @Home                         VARCHAR(30), \n");
      content.Append("                                     @Work                         VARCHAR(30), \n");
      content.Append("                                     @Fax                          VARCHAR(30), \n");
      content.Append("                                     @Mobile                       VARCHAR(30), \n");
      content.Append("                                     @Address1                     VARCHAR(50), \n");
      content.Append("                                     @Address2                     VARCHAR(50), \n");
      content.Append("                                     @PostalCode                   VARCHAR(10), \n");
      content.Append("                                     @City                         VARCHAR(50), \n");
      content.Append("                                     @MunicipalityCode             VARCHAR(4), \n");
      content.Append("                                     @AddressDiffer                BIT, \n");
      content.Append("                                     @AccountNumber                VARCHAR(20), \n");
      content.Append("                                     @AccountType                  SMALLINT, \n");
      content.Append("                                     @RespEmployee_ID              INT, \n");
      // @CustomerNo has no default, so a caller has to pass it. Passing NULL is what makes the
      // procedure draw a fresh number from Selectnewcustomerno below.
      content.Append("                                     @CustomerNo                   INT, \n");
      content.Append("                                     @Protected                    BIT, \n");
      content.Append("                                     @Speciality                   INT, \n");
      content.Append("                                     @SocialSecurityOfficeNo       VARCHAR(16), \n");
      content.Append("                                     @InvoicingRefNo               VARCHAR(16), \n");
      content.Append("                                     @Locked                       BIT, \n");
      content.Append("                                     @EmailExtranet                VARCHAR(300), \n");
      content.Append("                                     @AlternativeID                INT, \n");
      // The fourteen parameters from @DentistFee to @CareModel all default to NULL. They are
      // stored only when @ActorType is -7. For any other actor type they are accepted and then
      // ignored.
      content.Append("                                     @DentistFee                   INT = NULL, \n");
      content.Append("                                     @HygienistFee                 INT = NULL, \n");
      content.Append("                                     @CountyPriceList              UNIQUEIDENTIFIER = NULL, \n");
      content.Append("                                     @CountyTreatmentListDentist   UNIQUEIDENTIFIER = NULL, \n");
      content.Append("                                     @CountyTreatmentListHygienist UNIQUEIDENTIFIER = NULL, \n");
      content.Append("                                     @DemandCertificateNr          BIT = NULL, \n");
      content.Append("                                     @CheckCertificateNr           BIT = NULL, \n");
      content.Append("                                     @RegExCertificateNr           VARCHAR(50) = NULL, \n");
      content.Append("                                     @PreliminaryAssessmentLevel   INT = NULL, \n");
      content.Append("                                     @WarningLevel                 INT = NULL, \n");
      content.Append("                                     @PeriodStart                  SMALLINT = NULL, \n");
      content.Append("                                     @InvoiceExportID              SMALLINT = NULL, \n");
      content.Append("                                     @DemandSpecialCondition       BIT = NULL, \n");
      // The closing parenthesis of the parameter list sits on this line. Any new parameter has to
      // go before it, with a comma added to the line above.
      content.Append("                                     @CareModel                    VARCHAR(100) = NULL) \n");
      content.Append("AS \n");
      // With NOCOUNT OFF, the server sends a rows-affected count for each INSERT as well as the
      // final result set. A client that reads messages and results will see those counts too.
      content.Append("    SET NOCOUNT OFF \n");
      // XACT_ABORT ON makes a run-time error, such as a key violation during any insert, roll back
      // the whole transaction and end the procedure. A failed CustomerActor or Address insert
      // therefore also removes the MainActor row written before it.
      content.Append("    SET XACT_ABORT ON \n");
      // Everything from here to COMMIT TRAN runs as one transaction. That includes the
      // Selectnewcustomerno call, the three date and number fixes and all four inserts.
      content.Append("    BEGIN TRAN \n");
      content.Append(" \n");
      // @ActorID receives the identity value produced by the MainActor insert. It is the key that
      // every later row in this script points back to.
      content.Append("    DECLARE @ActorID INT \n");
      content.Append(" \n");
      // This branch runs only when the caller explicitly passes NULL, since the parameter has no
      // default. Any number the caller supplies, including 0, is used exactly as given.
      content.Append("    IF ( @CustomerNo IS NULL ) \n");
      content.Append("      BEGIN \n");
      // The arguments are positional. The first must map to an OUTPUT parameter of
      // Selectnewcustomerno, which writes the new number back into @CustomerNo. The constant -9
      // and the responsible employee follow it. If that procedure's parameter order changed, these
      // values would reach the wrong parameters.
      content.Append("          EXEC Selectnewcustomerno \n");
      content.Append("            @CustomerNo output, \n");
      content.Append("            -9, \n");
      content.Append("            @RespEmployee_ID \n");
      content.Append(" \n");
      content.Append("          SET @CustomerNo = @CustomerNo \n");
      content.Append("      END \n");
      content.Append(" \n");
      // GETDATE() returns DATETIME, and assigning it to a SMALLDATETIME parameter rounds it to the
      // nearest minute. A call made at 10:15:31 therefore stores 10:16 as RegDate.
      content.Append("    IF ( @RegDate IS NULL ) \n");
      content.Append("      SET @RegDate = Getdate() \n");
      content.Append(" \n");
      // RevDate defaults on its own, so a caller may pass a RegDate and still leave RevDate to be
      // set to the current minute.
      content.Append("    IF ( @RevDate IS NULL ) \n");
      content.Append("      SET @RevDate = Getdate() \n");
      content.Append(" \n");
      // MainActor is written first because its identity value is the key for CustomerActor,
      // Address and CountyActor. The column list and the VALUES list are matched purely by
      // position. Adding or moving a column means editing both lists at the same place.
      content.Append("    INSERT INTO MainActor \n");
      content.Append("                (ActorType, \n");
      content.Append("                 Country, \n");
      content.Append("                 RegDate, \n");
      content.Append("                 RevDate, \n");
      content.Append("                 Active, \n");
      content.Append("                 Notes, \n");
      content.Append("                 CreationType, \n");
      content.Append("                 HaveNBActor, \n");
      content.Append("                 Email, \n");
      content.Append("                 Title, \n");
      content.Append("                 FirstName, \n");
      content.Append("                 LastName, \n");
      content.Append("                 Initials, \n");
      content.Append("                 BirthDate, \n");
      content.Append("                 PersonalNo, \n");
      content.Append("                 Sex, \n");
      content.Append("                 Profession, \n");
      content.Append("                 CompanyName, \n");
      content.Append("                 OrgNo, \n");
      content.Append("                 AccountNumber, \n");
      content.Append("                 AccountType, \n");
      content.Append("                 Home, \n");
      content.Append("                 Work, \n");
      content.Append("                 Fax, \n");
      content.Append("                 Mobile, \n");
      content.Append("                 EmailExtranet) \n");
      content.Append("    VALUES      (@ActorType, \n");
      content.Append("                 @Country, \n");
      content.Append("                 @RegDate, \n");
      content.Append("                 @RevDate, \n");
      content.Append("                 @Active, \n");
      content.Append("                 @Notes, \n");
      content.Append("                 @CreationType, \n");
      content.Append("                 @HaveNBActor, \n");
      content.Append("                 @Email, \n");
      content.Append("                 @Title, \n");
      content.Append("                 @FirstName, \n");
      content.Append("                 @LastName, \n");
      content.Append("                 @Initials, \n");
      content.Append("                 @BirthDate, \n");
      content.Append("                 @PersonalNo, \n");
      content.Append("                 @Sex, \n");
      content.Append("                 @Profession, \n");
      content.Append("                 @CompanyName, \n");
      content.Append("                 @OrgNo, \n");
      content.Append("                 @AccountNumber, \n");
      content.Append("                 @AccountType, \n");
      content.Append("                 @Home, \n");
      content.Append("                 @Work, \n");
      content.Append("                 @Fax, \n");
      content.Append("                 @Mobile, \n");
      content.Append("                 @EmailExtranet) \n");
      // This must be read straight after the MainActor insert. Another insert in the session
      // between the two would change the value that @ActorID picks up.
      content.Append("    SET @ActorID = @@IDENTITY \n");
      content.Append(" \n");
      // CustomerActor reuses the MainActor key as its own ActorID, giving each customer one row in
      // each table. Its CustomerNo is either the value the caller passed or the one generated
      // above.
      content.Append("    INSERT INTO CustomerActor \n");
      content.Append("                (ActorID, \n");
      content.Append("                 RespEmployee_ID, \n");
      content.Append("                 CustomerNo, \n");
      content.Append("                 Protected, \n");
      content.Append("                 Speciality, \n");
      content.Append("                 SocialSecurityOfficeNo, \n");
      content.Append("                 InvoicingRefNo, \n");
      content.Append("                 Locked, \n");
      content.Append("                 AlternativeID) \n");
      content.Append("    VALUES      (@ActorID, \n");
      content.Append("                 @RespEmployee_ID, \n");
      content.Append("                 @CustomerNo, \n");
      content.Append("                 @Protected, \n");
      content.Append("                 @Speciality, \n");
      content.Append("                 @SocialSecurityOfficeNo, \n");
      content.Append("                 @InvoicingRefNo, \n");
      content.Append("                 @Locked, \n");
      content.Append("                 @AlternativeID) \n");
      // An Address row is written only if at least one of these four fields is not NULL.
      // @MunicipalityCode and @AddressDiffer alone never cause one. A caller passing only @City
      // gets an address with the other three fields NULL. A caller passing only @MunicipalityCode
      // gets no address at all.
      content.Append("    IF ( @Address1 IS NOT NULL \n");
      content.Append("          OR @Address2 IS NOT NULL \n");
      content.Append("          OR @PostalCode IS NOT NULL \n");
      content.Append("          OR @City IS NOT NULL ) \n");
      content.Append("      BEGIN \n");
      content.Append("          INSERT INTO Address \n");
      content.Append("                      (Priority, \n");
      content.Append("                       Name, \n");
      content.Append("                       Address1, \n");
      content.Append("                       Address2, \n");
      content.Append("                       PostalCode, \n");
      content.Append("                       City, \n");
      content.Append("                       MunicipalityCode, \n");
      content.Append("                       AddressDiffer, \n");
      content.Append("                       Actor_ID) \n");
      // The address written here always gets Priority 1. Actor_ID ties it to the MainActor row
      // through @ActorID.
      content.Append("          VALUES      (1, \n");
      content.Append("                       N'', \n");
      content.Append("                       @Address1, \n");
      content.Append("                       @Address2, \n");
      content.Append("                       @PostalCode, \n");
      content.Append("                       @City, \n");
      content.Append("                       @MunicipalityCode, \n");
      content.Append("                       @AddressDiffer, \n");
      content.Append("                       @ActorID) \n");
      content.Append("      END \n");
      content.Append(" \n");
      // The comparison is against the INT parameter, so an @ActorType of NULL also skips this
      // block, because NULL = -7 is not true. For example, an @ActorType of 3 stores none of the
      // county parameters.
      content.Append("    IF ( @ActorType = -7 ) \n");
      content.Append("      BEGIN \n");
      content.Append("          INSERT INTO [CountyActor] \n");
      content.Append("                      ([ActorID], \n");
      content.Append("                       [DentistFee], \n");
      content.Append("                       [HygienistFee], \n");
      content.Append("                       [CountyPriceList_GUID], \n");
      content.Append("                       [CountyTreatmentListDentist_GUID], \n");
      content.Append("                       [CountyTreatmentListHygienist_GUID], \n");
      content.Append("                       [DemandCertificateNr], \n");
      content.Append("                       [CheckCertificateNr], \n");
      content.Append("                       [RegExCertificateNr], \n");
      content.Append("                       [PreliminaryAssessmentLevel], \n");
      content.Append("                       [WarningLevel], \n");
      content.Append("                       [PeriodStart], \n");
      content.Append("                       [InvoiceExportID], \n");
      content.Append("                       [DemandSpecialCondition], \n");
      content.Append("                       [CareModel]) \n");
      // Any county parameter the caller left out goes in as NULL, since each one defaults to NULL.
      content.Append("          VALUES      (@ActorID, \n");
      content.Append("                       @DentistFee, \n");
      content.Append("                       @HygienistFee, \n");
      content.Append("                       @CountyPriceList, \n");
      content.Append("                       @CountyTreatmentListDentist, \n");
      content.Append("                       @CountyTreatmentListHygienist, \n");
      content.Append("                       @DemandCertificateNr, \n");
      content.Append("                       @CheckCertificateNr, \n");
      content.Append("                       @RegExCertificateNr, \n");
      content.Append("                       @PreliminaryAssessmentLevel, \n");
      content.Append("                       @WarningLevel, \n");
      content.Append("                       @PeriodStart, \n");
      content.Append("                       @InvoiceExportID, \n");
      content.Append("                       @DemandSpecialCondition, \n");
      content.Append("                       @CareModel) \n");
      content.Append("      END \n");
      content.Append(" \n");
      // The commit comes before the final call, so the inserts' locks are released and the
      // returned customer reflects data that is already committed.
      content.Append("    COMMIT TRAN \n");
      content.Append(" \n");
      // The procedure's result set is whatever Selectcustomer returns for the new ActorID. This
      // last Append has no trailing newline, which does no harm because it ends the script.
      content.Append("    EXEC Selectcustomer @ActorID ");
      // The finished script becomes the SP's CommandLine as one string. No parameter values are
      // bound here, only the procedure definition.
      sp.CommandLine = content.ToString();
      // Each call builds and returns a new SP with a freshly built script.
      return sp;
    }
    
    /// <summary>
    /// This uses the same procedure name and the same 2540 as the attribute above, but the pair
    /// runs from 2918 to 2920. Its start number equals the end number of InsertCustomer2918, so the
    /// two methods form a chain.
    /// </summary>
    [OpusDB("InsertCustomer", 2540, OpusAppVer.Opus71, 2918, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2920)]
    public SP InsertCustomer2920() {
      // The SP is built in the same way as above; only the number pair differs.
      var sp = new SP("InsertCustomer", OpusAppVer.Opus71, 2918, "", OpusAppVer.Opus71, 2920);
      var content = new StringBuilder();
      // This script matches the one in InsertCustomer2918 except for @BuyersReference and its
      // CustomerActor column. Edits to the shared parts have to be repeated in both methods to
      // keep them alike.
      content.Append("CREATE PROCEDURE dbo.Insertcustomer (@ActorType                    INT, \n");
      content.Append("                                     @ClassicID                    INT, \n");
      content.Append("                                     @RegDate                      SMALLDATETIME = NULL, \n");
      content.Append("                                     @RevDate                      SMALLDATETIME = NULL, \n");
      content.Append("                                     @Active                       BIT, \n");
      content.Append("                                     @Notes                        VARCHAR(2000), \n");
      content.Append("                                     @CreationType                 TINYINT, \n");
      content.Append("                                     @Country                      VARCHAR(50), \n");
      content.Append("                                     @HaveNBActor                  BIT, \n");
      content.Append("                                     @Email                        VARCHAR(50), \n");
      content.Append("                                     @CompanyName                  VARCHAR(50), \n");
      content.Append("                                     @OrgNo                        VARCHAR(50), \n");
      content.Append("                                     @Title                        VARCHAR(20), \n");
      content.Append("                                     @FirstName                    VARCHAR(50), \n");
      content.Append("                                     @LastName                     VARCHAR(50), \n");
      content.Append("                                     @Initials                     VARCHAR(6), \n");
      content.Append("                                     @BirthDate                    SMALLDATETIME, \n");
      content.Append("                                     @PersonalNo                   VARCHAR(40), \n");
      content.Append("                                     @Sex                          TINYINT, \n");
      content.Append("                                     @Profession                   VARCHAR(50), \n");
      content.Append("                                     @Home                         VARCHAR(30), \n");
      content.Append("                                     @Work                         VARCHAR(30), \n");
      content.Append("                                     @Fax                          VARCHAR(30), \n");
      content.Append("                                     @Mobile                       VARCHAR(30), \n");
      content.Append("                                     @Address1                     VARCHAR(50), \n");
      content.Append("                                     @Address2                     VARCHAR(50), \n");
      content.Append("                                     @PostalCode                   VARCHAR(10), \n");
      content.Append("                                     @City                         VARCHAR(50), \n");
      content.Append("                                     @MunicipalityCode             VARCHAR(4), \n");
      content.Append("                                     @AddressDiffer                BIT, \n");
      content.Append("                                     @AccountNumber                VARCHAR(20), \n");
      content.Append("                                     @AccountType                  SMALLINT, \n");
      content.Append("                                     @RespEmployee_ID              INT, \n");
      content.Append("                                     @CustomerNo                   INT, \n");
      content.Append("                                     @Protected                    BIT, \n");
      content.Append("                                     @Speciality                   INT, \n");
      content.Append("                                     @SocialSecurityOfficeNo       VARCHAR(16), \n");
      content.Append("                                     @InvoicingRefNo               VARCHAR(16), \n");
      content.Append("                                     @Locked                       BIT, \n");
      content.Append("                                     @EmailExtranet                VARCHAR(300), \n");
      content.Append("                                     @AlternativeID                INT, \n");
      content.Append("                                     @DentistFee                   INT = NULL, \n");
      content.Append("                                     @HygienistFee                 INT = NULL, \n");
      content.Append("                                     @CountyPriceList              UNIQUEIDENTIFIER = NULL, \n");
      content.Append("                                     @CountyTreatmentListDentist   UNIQUEIDENTIFIER = NULL, \n");
      content.Append("                                     @CountyTreatmentListHygienist UNIQUEIDENTIFIER = NULL, \n");
      content.Append("                                     @DemandCertificateNr          BIT = NULL, \n");
      content.Append("                                     @CheckCertificateNr           BIT = NULL, \n");
      content.Append("                                     @RegExCertificateNr           VARCHAR(50) = NULL, \n");
      content.Append("                                     @PreliminaryAssessmentLevel   INT = NULL, \n");
      content.Append("                                     @WarningLevel                 INT = NULL, \n");
      content.Append("                                     @PeriodStart                  SMALLINT = NULL, \n");
      content.Append("                                     @InvoiceExportID              SMALLINT = NULL, \n");
      content.Append("                                     @DemandSpecialCondition       BIT = NULL, \n");
      // Because @BuyersReference is declared before @CareModel, @CareModel moves from 55th to 56th
      // place. A positional call built for the 2918 list would put its 55th value into
      // @BuyersReference. Calls that pass parameters by name are unaffected. A call that omits
      // @BuyersReference still runs, because it defaults to NULL.
      content.Append("                                     @BuyersReference              VARCHAR(50) = NULL, \n");
      content.Append("                                     @CareModel                    VARCHAR(100) = NULL) \n");
      content.Append("AS \n");
      content.Append("    SET NOCOUNT OFF \n");
      // As in the other script, a run-time error rolls back everything done so far, including the
      // number drawn from Selectnewcustomerno.
      content.Append("    SET XACT_ABORT ON \n");
      content.Append("    BEGIN TRAN \n");
      content.Append(" \n");
      content.Append("    DECLARE @ActorID INT \n");
      content.Append(" \n");
      // As before, a customer number is drawn only for an explicit NULL, and that number then goes
      // into CustomerActor.
      content.Append("    IF ( @CustomerNo IS NULL ) \n");
      content.Append("      BEGIN \n");
      content.Append("          EXEC Selectnewcustomerno \n");
      content.Append("            @CustomerNo output, \n");
      content.Append("            -9, \n");
      content.Append("            @RespEmployee_ID \n");
      content.Append(" \n");
      content.Append("          SET @CustomerNo = @CustomerNo \n");
      content.Append("      END \n");
      content.Append(" \n");
      content.Append("    IF ( @RegDate IS NULL ) \n");
      content.Append("      SET @RegDate = Getdate() \n");
      content.Append(" \n");
      content.Append("    IF ( @RevDate IS NULL ) \n");
      content.Append("      SET @RevDate = Getdate() \n");
      content.Append(" \n");
      content.Append("    INSERT INTO MainActor \n");
      content.Append("                (ActorType, \n");
      content.Append("                 Country, \n");
      content.Append("                 RegDate, \n");
      content.Append("                 RevDate, \n");
      content.Append("                 Active, \n");
      content.Append("                 Notes, \n");
      content.Append("                 CreationType, \n");
      content.Append("                 HaveNBActor, \n");
      content.Append("                 Email, \n");
      content.Append("                 Title, \n");
      content.Append("                 FirstName, \n");
      content.Append("                 LastName, \n");
      content.Append("                 Initials, \n");
      content.Append("                 BirthDate, \n");
      content.Append("                 PersonalNo, \n");
      content.Append("                 Sex, \n");
      content.Append("                 Profession, \n");
      content.Append("                 CompanyName, \n");
      content.Append("                 OrgNo, \n");
      content.Append("                 AccountNumber, \n");
      content.Append("                 AccountType, \n");
      content.Append("                 Home, \n");
      content.Append("                 Work, \n");
      content.Append("                 Fax, \n");
      content.Append("                 Mobile, \n");
      content.Append("                 EmailExtranet) \n");
      content.Append("    VALUES      (@ActorType, \n");
      content.Append("                 @Country, \n");
      content.Append("                 @RegDate, \n");
      content.Append("                 @RevDate, \n");
      content.Append("                 @Active, \n");
      content.Append("                 @Notes, \n");
      content.Append("                 @CreationType, \n");
      content.Append("                 @HaveNBActor, \n");
      content.Append("                 @Email, \n");
      content.Append("                 @Title, \n");
      content.Append("                 @FirstName, \n");
      content.Append("                 @LastName, \n");
      content.Append("                 @Initials, \n");
      content.Append("                 @BirthDate, \n");
      content.Append("                 @PersonalNo, \n");
      content.Append("                 @Sex, \n");
      content.Append("                 @Profession, \n");
      content.Append("                 @CompanyName, \n");
      content.Append("                 @OrgNo, \n");
      content.Append("                 @AccountNumber, \n");
      content.Append("                 @AccountType, \n");
      content.Append("                 @Home, \n");
      content.Append("                 @Work, \n");
      content.Append("                 @Fax, \n");
      content.Append("                 @Mobile, \n");
      content.Append("                 @EmailExtranet) \n");
      // This has to stay directly after the MainActor insert. The CustomerActor, Address and
      // CountyActor rows all take their key from it.
      content.Append("    SET @ActorID = @@IDENTITY \n");
      content.Append(" \n");
      content.Append("    INSERT INTO CustomerActor \n");
      content.Append("                (ActorID, \n");
      content.Append("                 RespEmployee_ID, \n");
      content.Append("                 CustomerNo, \n");
      content.Append("                 Protected, \n");
      content.Append("                 Speciality, \n");
      content.Append("                 SocialSecurityOfficeNo, \n");
      content.Append("                 InvoicingRefNo, \n");
      content.Append("                 Locked, \n");
      content.Append("                 AlternativeID, \n");
      // BuyersReference is the one column this script writes that the 2918 script does not. It
      // lives in CustomerActor, not CountyActor, so it is stored for every actor type, not just
      // -7.
      content.Append("                 BuyersReference) \n");
      content.Append("    VALUES      (@ActorID, \n");
      content.Append("                 @RespEmployee_ID, \n");
      content.Append("                 @CustomerNo, \n");
      content.Append("                 @Protected, \n");
      content.Append("                 @Speciality, \n");
      content.Append("                 @SocialSecurityOfficeNo, \n");
      content.Append("                 @InvoicingRefNo, \n");
      content.Append("                 @Locked, \n");
      content.Append("                 @AlternativeID, \n");
      content.Append("                 @BuyersReference) \n");
      // An address row is written only when Address1, Address2, PostalCode or City is not NULL,
      // just as in the 2918 script.
      content.Append("    IF ( @Address1 IS NOT NULL \n");
      content.Append("          OR @Address2 IS NOT NULL \n");
      content.Append("          OR @PostalCode IS NOT NULL \n");
      content.Append("          OR @City IS NOT NULL ) \n");
      content.Append("      BEGIN \n");
      content.Append("          INSERT INTO Address \n");
      content.Append("                      (Priority, \n");
      content.Append("                       Name, \n");
      content.Append("                       Address1, \n");
      content.Append("                       Address2, \n");
      content.Append("                       PostalCode, \n");
      content.Append("                       City, \n");
      content.Append("                       MunicipalityCode, \n");
      content.Append("                       AddressDiffer, \n");
      content.Append("                       Actor_ID) \n");
      content.Append("          VALUES      (1, \n");
      content.Append("                       N'', \n");
      content.Append("                       @Address1, \n");
      content.Append("                       @Address2, \n");
      content.Append("                       @PostalCode, \n");
      content.Append("                       @City, \n");
      content.Append("                       @MunicipalityCode, \n");
      content.Append("                       @AddressDiffer, \n");
      content.Append("                       @ActorID) \n");
      content.Append("      END \n");
      content.Append(" \n");
      // The county block is identical to the 2918 script. @BuyersReference plays no part in it.
      content.Append("    IF ( @ActorType = -7 ) \n");
      content.Append("      BEGIN \n");
      content.Append("          INSERT INTO [CountyActor] \n");
      content.Append("                      ([ActorID], \n");
      content.Append("                       [DentistFee], \n");
      content.Append("                       [HygienistFee], \n");
      content.Append("                       [CountyPriceList_GUID], \n");
      content.Append("                       [CountyTreatmentListDentist_GUID], \n");
      content.Append("                       [CountyTreatmentListHygienist_GUID], \n");
      content.Append("                       [DemandCertificateNr], \n");
      content.Append("                       [CheckCertificateNr], \n");
      content.Append("                       [RegExCertificateNr], \n");
      content.Append("                       [PreliminaryAssessmentLevel], \n");
      content.Append("                       [WarningLevel], \n");
      content.Append("                       [PeriodStart], \n");
      content.Append("                       [InvoiceExportID], \n");
      content.Append("                       [DemandSpecialCondition], \n");
      content.Append("                       [CareModel]) \n");
      content.Append("          VALUES      (@ActorID, \n");
      content.Append("                       @DentistFee, \n");
      content.Append("                       @HygienistFee, \n");
      content.Append("                       @CountyPriceList, \n");
      content.Append("                       @CountyTreatmentListDentist, \n");
      content.Append("                       @CountyTreatmentListHygienist, \n");
      content.Append("                       @DemandCertificateNr, \n");
      content.Append("                       @CheckCertificateNr, \n");
      content.Append("                       @RegExCertificateNr, \n");
      content.Append("                       @PreliminaryAssessmentLevel, \n");
      content.Append("                       @WarningLevel, \n");
      content.Append("                       @PeriodStart, \n");
      content.Append("                       @InvoiceExportID, \n");
      content.Append("                       @DemandSpecialCondition, \n");
      content.Append("                       @CareModel) \n");
      content.Append("      END \n");
      content.Append(" \n");
      // Committing here releases the inserts' locks before the result set is produced.
      content.Append("    COMMIT TRAN \n");
      content.Append(" \n");
      // The caller receives the Selectcustomer result for the new actor, including the
      // BuyersReference just stored if Selectcustomer returns that column.
      content.Append("    EXEC Selectcustomer @ActorID ");
      // The stored text is the complete 2920 script, with no parameter values bound.
      sp.CommandLine = content.ToString();
      return sp;
    }
    
    #endregion
    
  }
}
