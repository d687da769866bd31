/*
 * Builds the T-SQL script that creates dbo.Updatecustomer by appending fixed lines to a
 * StringBuilder, then stores the text in the CommandLine property of a new SP object and returns
 * it. The two methods produce the same script for two different pairs of build numbers, which
 * appear on each OpusDB attribute and in each SP constructor call. Inside the script, one
 * transaction first checks the caller's TS_MainActor value against MainActor. Only when it matches
 * does the script allocate a customer number if none was given and write MainActor, CustomerActor
 * and Address, plus CountyActor for actors whose ActorType is -7. It then commits on every path
 * and runs Selectcustomer for the actor, whether or not anything was written.
 */
using OPUS.Main;
using System.Text;
using System.Linq;
using System.Windows.Forms;

namespace OPUS.DataAccess
{
	partial class OpusSP
	{
		#region UpdateCustomer
		#region UpdateCustomer2357
		/// <summary>
		/// The attribute and the SP constructor below both carry the procedure name and the build
		/// pair 2279 and 2357. The second number of that pair, 2357, is the first number used by
		/// UpdateCustomer2918, so the two entries follow one another. The attribute also passes
		/// 2541 and OpusBuild.General, which the constructor call does not take.
		/// </summary>
		[OpusDB("UpdateCustomer", 2541, OpusAppVer.Opus71, 2279, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2357)]
		public SP UpdateCustomer2357()
		{
			// Nothing on sp is set here except the finished script, which is assigned to
			// CommandLine at the end of the method.
			SP sp = new SP("UpdateCustomer", OpusAppVer.Opus71, 2279, "", OpusAppVer.Opus71, 2357);
			// Each Append adds exactly one script line ending in \n, so the created procedure
			// keeps the same line layout as these calls. Editing the SQL means editing the string
			// literals one line at a time.
			StringBuilder str = new StringBuilder();
			// Every parameter up to and including @AlternativeID has no default, so each caller
			// must supply all of them, @ClassicID included. The county settings from @DentistFee
			// onward default to NULL and may be omitted. The script reads them only inside the
			// ActorType -7 block.
			str.Append("CREATE PROCEDURE dbo.Updatecustomer (@ActorID                      INT, \n");
			// The caller passes back the TS_MainActor value it read earlier. The script only
			// compares it in the concurrency check and never assigns it.
			str.Append("                                     @TS_MainActor                 TIMESTAMP, \n");
			str.Append("                                     @ClassicID                    INT, \n");
			str.Append("                                     @Active                       BIT, \n");
			str.Append("                                     @Notes                        VARCHAR(2000), \n");
			str.Append("                                     @Country                      VARCHAR(50), \n");
			str.Append("                                     @HaveNBActor                  BIT, \n");
			str.Append("                                     @Email                        VARCHAR(50), \n");
			str.Append("                                     @CompanyName                  VARCHAR(50), \n");
			str.Append("                                     @OrgNo                        VARCHAR(50), \n");
			str.Append("                                     @Title                        VARCHAR(20), \n");
			str.Append("                                     @FirstName                    VARCHAR(50), \n");
			str.Append("                                     @LastName                     VARCHAR(50), \n");
			str.Append("                                     @Initials                     VARCHAR(6), \n");
			str.Append("                                     @BirthDate                    SMALLDATETIME, \n");
			str.Append("                                     @PersonalNo                   VARCHAR(40), \n");
			str.Append("                                     @Sex                          TINYINT, \n");
			str.Append("                                     @Profession                   VARCHAR(50), \n");
			str.Append("                                     @Home                         VARCHAR(30), \n");
			str.Append("                                     @Work                         VARCHAR(30), \n");
			str.Append("                                     @Fax                          VARCHAR(30), \n");
			str.Append("                                     @Mobile                       VARCHAR(30), \n");
			str.Append("                                     @Address1                     VARCHAR(50), \n");
			str.Append("                                     @Address2                     VARCHAR(50), \n");
			str.Append("                                     @PostalCode                   VARCHAR(10), \n");
			str.Append("                                     @City                         VARCHAR(50), \n");
			str.Append("                                     @MunicipalityCode             VARCHAR(4), \n");
			str.Append("                                     @AddressDiffer                BIT, \n");
			str.Append("                                     @AccountNumber                VARCHAR(20), \n");
			str.Append("                                     @AccountType                  SMALLINT, \n");
			str.Append("                                     @RespEmployee_ID              INT, \n");
			str.Append("                                     @CustomerNo                   INT, \n");
			str.Append("                                     @Protected                    BIT, \n");
			str.Append("                                     @speciality                   INT, \n");
			str.Append("                                     @SocialSecurityOfficeNo       VARCHAR(16), \n");
			str.Append("                                     @InvoicingRefNo               VARCHAR(16), \n");
			str.Append("                                     @Locked                       BIT, \n");
			str.Append("                                     @EmailExtranet                VARCHAR(300), \n");
			str.Append("                                     @AlternativeID                INT, \n");
			// Because these defaults are NULL, an omitted county argument is written to
			// CountyActor as NULL by the update or insert below. It does not leave the stored
			// value unchanged.
			str.Append("                                     @DentistFee                   INT = NULL, \n");
			str.Append("                                     @HygienistFee                 INT = NULL, \n");
			str.Append("                                     @CountyPriceList              UNIQUEIDENTIFIER = NULL, \n");
			str.Append("                                     @CountyTreatmentListDentist   UNIQUEIDENTIFIER = NULL, \n");
			str.Append("                                     @CountyTreatmentListHygienist UNIQUEIDENTIFIER = NULL, \n");
			str.Append("                                     @DemandCertificateNr          BIT = NULL, \n");
			str.Append("                                     @CheckCertificateNr           BIT = NULL, \n");
			str.Append("                                     @RegExCertificateNr           VARCHAR(50) = NULL, \n");
			str.Append("                                     @PreliminaryAssessmentLevel   INT = NULL, \n");
			str.Append("                                     @WarningLevel                 INT = NULL, \n");
			str.Append("                                     @PeriodStart                  SMALLINT = NULL, \n");
			str.Append("                                     @InvoiceExportID              SMALLINT = NULL, \n");
			str.Append("                                     @DemandSpecialCondition       BIT = NULL, \n");
			str.Append("                                     @CareModel                    VARCHAR(100) = NULL) \n");
			str.Append("AS \n");
			// With NOCOUNT OFF, SQL Server sends a rows-affected message for each UPDATE and
			// INSERT. The client receives these alongside the output of Selectcustomer.
			str.Append("    SET NOCOUNT OFF \n");
			// One transaction wraps the concurrency check, every write and the final commit. The
			// script contains no ROLLBACK, so the transaction is committed on the matching path
			// and on the non-matching path alike.
			str.Append("    BEGIN TRAN \n");
			str.Append(" \n");

			// Optimistic concurrency check: the block runs only if a MainActor row with this
			// ActorID still holds exactly the TS_MainActor value the caller sent. If the value
			// differs or the ActorID does not exist, every write up to the two ENDs before COMMIT
			// is skipped. No error is raised in that case, and the script still commits and calls
			// Selectcustomer.
			str.Append("    IF EXISTS (SELECT TS_MainActor \n");
			str.Append("               FROM   MainActor \n");
			str.Append("               WHERE  ActorID = @ActorID \n");
			str.Append("                      AND TS_MainActor = @TS_MainActor) \n");
			str.Append("      BEGIN \n");

			// When the caller sends no customer number, Selectnewcustomerno fills @CustomerNo
			// through its OUTPUT parameter, called with the fixed value -9 and the responsible
			// employee. This step must stay ahead of the CustomerActor update, which copies
			// @CustomerNo into CustomerActor.CustomerNo. If it ran later, that column would be
			// written as NULL.
			str.Append("          IF ( @CustomerNo IS NULL ) \n");
			str.Append("            BEGIN \n");
			str.Append("                EXEC Selectnewcustomerno \n");
			str.Append("                  @CustomerNo output, \n");
			str.Append("                  -9, \n");
			str.Append("                  @RespEmployee_ID \n");
			str.Append(" \n");
			str.Append("                SET @CustomerNo = @CustomerNo \n");
			str.Append("            END \n");
			str.Append(" \n");

			// Every listed MainActor column is overwritten with its argument, so a NULL argument
			// clears the stored value. RevDate does not come from a parameter: it is taken from
			// the server clock with Getdate() on each successful update.
			str.Append("          UPDATE MainActor \n");
			str.Append("          SET    Active = @Active, \n");
			str.Append("                 Notes = @Notes, \n");
			str.Append("                 Country = @Country, \n");
			str.Append("                 HaveNBActor = @HaveNBActor, \n");
			str.Append("                 Email = @Email, \n");
			str.Append("                 RevDate = Getdate(), \n");
			str.Append("                 Title = @Title, \n");
			str.Append("                 FirstName = @FirstName, \n");
			str.Append("                 LastName = @LastName, \n");
			str.Append("                 Initials = @Initials, \n");
			str.Append("                 PersonalNo = @PersonalNo, \n");
			str.Append("                 Sex = @Sex, \n");
			str.Append("                 CompanyName = @CompanyName, \n");
			str.Append("                 OrgNo = @OrgNo, \n");
			str.Append("                 Profession = @Profession, \n");
			str.Append("                 BirthDate = @BirthDate, \n");
			str.Append("                 AccountNumber = @AccountNumber, \n");
			str.Append("                 AccountType = @AccountType, \n");
			str.Append("                 Home = @Home, \n");
			str.Append("                 Work = @Work, \n");
			str.Append("                 Fax = @Fax, \n");
			str.Append("                 Mobile = @Mobile, \n");
			str.Append("                 EmailExtranet = @EmailExtranet \n");
			str.Append("          WHERE  ActorID = @ActorID \n");
			str.Append(" \n");

			// CustomerActor is matched on the same ActorID. If no CustomerActor row exists for the
			// actor, this UPDATE changes nothing and no row is created.
			str.Append("          UPDATE CustomerActor \n");
			str.Append("          SET    RespEmployee_ID = @RespEmployee_ID, \n");
			str.Append("                 CustomerNo = @CustomerNo, \n");
			str.Append("                 Protected = @Protected, \n");
			str.Append("                 Speciality = @Speciality, \n");
			str.Append("                 SocialSecurityOfficeNo = @SocialSecurityOfficeNo, \n");
			str.Append("                 InvoicingRefNo = @InvoicingRefNo, \n");
			str.Append("                 Locked = @Locked, \n");
			str.Append("                 AlternativeID = @AlternativeID \n");
			str.Append("          WHERE  ActorID = @ActorID \n");
			str.Append(" \n");

			// Address is upserted by hand. When at least one row exists for the actor, every row
			// with that Actor_ID is updated, not just one, and they are updated even when all
			// address arguments are NULL, which blanks them.
			str.Append("          IF EXISTS (SELECT Actor_ID \n");
			str.Append("                     FROM   Address \n");
			str.Append("                     WHERE  Actor_ID = @ActorID) \n");
			str.Append("            BEGIN \n");
			str.Append("                UPDATE Address \n");
			str.Append("                SET    Address1 = @Address1, \n");
			str.Append("                       Address2 = @Address2, \n");
			str.Append("                       PostalCode = @PostalCode, \n");
			str.Append("                       City = @City, \n");
			str.Append("                       MunicipalityCode = @MunicipalityCode, \n");
			str.Append("                       AddressDiffer = @AddressDiffer \n");
			str.Append("                WHERE  Address.Actor_ID = @ActorID \n");
			str.Append("            END \n");
			// With no existing row, a row is inserted only when at least one of Address1,
			// Address2, PostalCode or City is non-NULL. For example, @City set with the other
			// three NULL inserts a row, while all four NULL inserts nothing even if
			// @MunicipalityCode or @AddressDiffer is set.
			str.Append("          ELSE IF ( @Address1 IS NOT NULL \n");
			str.Append("                OR @Address2 IS NOT NULL \n");
			str.Append("                OR @PostalCode IS NOT NULL \n");
			str.Append("                OR @City IS NOT NULL ) \n");
			str.Append("            BEGIN \n");
			str.Append("                INSERT INTO Address \n");
			str.Append("                            (Priority, \n");
			str.Append("                             Name, \n");
			str.Append("                             Address1, \n");
			str.Append("                             Address2, \n");
			str.Append("                             PostalCode, \n");
			str.Append("                             City, \n");
			str.Append("                             MunicipalityCode, \n");
			str.Append("                             AddressDiffer, \n");
			str.Append("                             Actor_ID) \n");
			// Priority and Name have no matching parameters, so the new row always gets Priority 1
			// and the fixed Name literal shown here.
			str.Append("                VALUES      (1, \n");
			str.Append("                             N'', \n");
			str.Append("                             @Address1, \n");
			str.Append("                             @Address2, \n");
			str.Append("                             @PostalCode, \n");
			str.Append("                             @City, \n");
			str.Append("                             @MunicipalityCode, \n");
			str.Append("                             @AddressDiffer, \n");
			str.Append("                             @ActorID) \n");
			str.Append("            END \n");
			str.Append(" \n");

			// Despite its indentation, this block is still inside the concurrency BEGIN. The two
			// ENDs before COMMIT close first this block and then the concurrency block, so county
			// data is written only after a timestamp match. It applies only to actors whose
			// MainActor.ActorType is -7.
			str.Append("    IF EXISTS(SELECT ActorID \n");
			str.Append("              FROM   [MainActor] \n");
			str.Append("              WHERE  ActorID = @ActorID \n");
			str.Append("                     AND ActorType = -7) \n");
			str.Append("      BEGIN \n");
			// CountyActor is upserted on ActorID. An existing row has all fourteen data columns
			// overwritten; otherwise a row is inserted with ActorID plus those same fourteen
			// columns.
			str.Append("          IF EXISTS (SELECT ActorID \n");
			str.Append("                     FROM   [CountyActor] \n");
			str.Append("                     WHERE  ActorID = @ActorID) \n");
			str.Append("            BEGIN \n");
			str.Append("                UPDATE [dbo].[CountyActor] \n");
			str.Append("                SET    [ActorID] = @ActorID, \n");
			str.Append("                       [DentistFee] = @DentistFee, \n");
			str.Append("                       [HygienistFee] = @HygienistFee, \n");
			// The three list parameters are GUIDs that go into columns carrying a _GUID suffix,
			// which the parameter names drop.
			str.Append("                       [CountyPriceList_GUID] = @CountyPriceList, \n");
			str.Append("                       [CountyTreatmentListDentist_GUID] = @CountyTreatmentListDentist, \n");
			str.Append("                       [CountyTreatmentListHygienist_GUID] = @CountyTreatmentListHygienist, \n");
			str.Append("                       [DemandCertificateNr] = @DemandCertificateNr, \n");
			str.Append("                       [CheckCertificateNr] = @CheckCertificateNr, \n");
			str.Append("                       [RegExCertificateNr] = @RegExCertificateNr, \n");
			str.Append("                       [PreliminaryAssessmentLevel] = @PreliminaryAssessmentLevel, \n");
			str.Append("                       [WarningLevel] = @WarningLevel, \n");
			str.Append("                       [PeriodStart] = @PeriodStart, \n");
			str.Append("                       [InvoiceExportID] = @InvoiceExportID, \n");
			str.Append("                       [DemandSpecialCondition] = @DemandSpecialCondition, \n");
			str.Append("                       [CareModel] = @CareModel \n");
			str.Append("                WHERE  ActorID = @ActorID \n");
			str.Append("            END \n");
			str.Append("          ELSE \n");
			str.Append("            BEGIN \n");
			// The column list and the VALUES list are matched by position. Any new county column
			// must be added at the same place in both lists, as well as in the UPDATE above and in
			// the parameter list.
			str.Append("                INSERT INTO [CountyActor] \n");
			str.Append("                            ([ActorID], \n");
			str.Append("                             [DentistFee], \n");
			str.Append("                             [HygienistFee], \n");
			str.Append("                             [CountyPriceList_GUID], \n");
			str.Append("                             [CountyTreatmentListDentist_GUID], \n");
			str.Append("                             [CountyTreatmentListHygienist_GUID], \n");
			str.Append("                             [DemandCertificateNr], \n");
			str.Append("                             [CheckCertificateNr], \n");
			str.Append("                             [RegExCertificateNr], \n");
			str.Append("                             [PreliminaryAssessmentLevel], \n");
			str.Append("                             [WarningLevel], \n");
			str.Append("                             [PeriodStart], \n");
			str.Append("                             [InvoiceExportID], \n");
			str.Append("                             [DemandSpecialCondition], \n");
			str.Append("                             [CareModel]) \n");
			str.Append("                VALUES      (@ActorID, \n");
			str.Append("                             @DentistFee, \n");
			str.Append("                             @HygienistFee, \n");
			str.Append("                             @CountyPriceList, \n");
			str.Append("                             @CountyTreatmentListDentist, \n");
			str.Append("                             @CountyTreatmentListHygienist, \n");
			str.Append("                             @DemandCertificateNr, \n");
			str.Append("                             @CheckCertificateNr, \n");
			str.Append("                             @RegExCertificateNr, \n");
			str.Append("                             @PreliminaryAssessmentLevel, \n");
			str.Append("                             @WarningLevel, \n");
			str.Append("                             @PeriodStart, \n");
			str.Append("                             @InvoiceExportID, \n");
			str.Append("                             @DemandSpecialCondition, \n");
			str.Append("                             @CareModel) \n");
			str.Append("            END \n");
			str.Append("      END \n");
			str.Append("      END \n");
			str.Append(" \n");

			// COMMIT runs on every path, including the one where the timestamp did not match and
			// nothing was written.
			str.Append("    COMMIT TRAN \n");
			str.Append(" \n");

			// Selectcustomer runs after the commit, outside the transaction, and is the last
			// statement, so its output for @ActorID comes last on both the written and the skipped
			// path. This line has no trailing newline because nothing follows it.
			str.Append("    EXEC Selectcustomer @ActorID ");


			// ToString is called once, after all lines have been appended. The whole script goes
			// into CommandLine and is returned with sp.
			sp.CommandLine = str.ToString();
			return sp;
		}
		#endregion

		#region UpdateCustomer2918
		/// <summary>
		/// This attribute carries the build pair 2357 and 2918, where 2357 is the second number
		/// used by UpdateCustomer2357. The SP constructor below repeats the same pair.
		/// </summary>
		[OpusDB("UpdateCustomer", 2541, OpusAppVer.Opus71, 2357, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2918)]
		public SP UpdateCustomer2918()
		{
			// As in UpdateCustomer2357, the empty string argument and the build numbers must match
			// the attribute above.
			SP sp = new SP("UpdateCustomer", OpusAppVer.Opus71, 2357, "", OpusAppVer.Opus71, 2918);
			StringBuilder str = new StringBuilder();
			// The parameter list is the same as in UpdateCustomer2357, so callers supply the same
			// arguments to either script. Again, only the parameters from @DentistFee onward have
			// NULL defaults.
			str.Append("CREATE PROCEDURE dbo.Updatecustomer (@ActorID                      INT, \n");
			str.Append("                                     @TS_MainActor                 TIMESTAMP, \n");
			str.Append("                                     @ClassicID                    INT, \n");
			str.Append("                                     @Active                       BIT, \n");
			str.Append("                                     @Notes                        VARCHAR(2000), \n");
			str.Append("                                     @Country                      VARCHAR(50), \n");
			str.Append("                                     @HaveNBActor                  BIT, \n");
			str.Append("                                     @Email                        VARCHAR(50), \n");
			str.Append("                                     @CompanyName                  VARCHAR(50), \n");
			str.Append("                                     @OrgNo                        VARCHAR(50), \n");
			str.Append("                                     @Title                        VARCHAR(20), \n");
			str.Append("                                     @FirstName                    VARCHAR(50), \n");
			str.Append("                                     @LastName                     VARCHAR(50), \n");
			str.Append("                                     @Initials                     VARCHAR(6), \n");
			str.Append("                                     @BirthDate                    SMALLDATETIME, \n");
			str.Append("                                     @PersonalNo                   VARCHAR(40), \n");
			str.Append("                                     @Sex                          TINYINT, \n");
			str.Append("                                     @Profession                   VARCHAR(50), \n");
			str.Append("                                     @Home                         VARCHAR(30), \n");
			str.Append("                                     @Work                         VARCHAR(30), \n");
			str.Append("                                     @Fax                          VARCHAR(30), \n");
			str.Append("                                     @Mobile                       VARCHAR(30), \n");
			str.Append("                                     @Address1                     VARCHAR(50), \n");
			str.Append("                                     @Address2                     VARCHAR(50), \n");
			str.Append("                                     @PostalCode                   VARCHAR(10), \n");
			str.Append("                                     @City                         VARCHAR(50), \n");
			str.Append("                                     @MunicipalityCode             VARCHAR(4), \n");
			str.Append("                                     @AddressDiffer                BIT, \n");
			str.Append("                                     @AccountNumber                VARCHAR(20), \n");
			str.Append("                                     @AccountType                  SMALLINT, \n");
			str.Append("                                     @RespEmployee_ID              INT, \n");
			str.Append("                                     @CustomerNo                   INT, \n");
			str.Append("                                     @Protected                    BIT, \n");
			str.Append("                                     @speciality                   INT, \n");
			str.Append("                                     @SocialSecurityOfficeNo       VARCHAR(16), \n");
			str.Append("                                     @InvoicingRefNo               VARCHAR(16), \n");
			str.Append("                                     @Locked                       BIT, \n");
			str.Append("                                     @EmailExtranet                VARCHAR(300), \n");
			str.Append("                                     @AlternativeID                INT, \n");
			str.Append("                                     @DentistFee                   INT = NULL, \n");
			str.Append("                                     @HygienistFee                 INT = NULL, \n");
			str.Append("                                     @CountyPriceList              UNIQUEIDENTIFIER = NULL, \n");
			str.Append("                                     @CountyTreatmentListDentist   UNIQUEIDENTIFIER = NULL, \n");
			str.Append("                                     @CountyTreatmentListHygienist UNIQUEIDENTIFIER = NULL, \n");
			str.Append("                                     @DemandCertificateNr          BIT = NULL, \n");
			str.Append("                                     @CheckCertificateNr           BIT = NULL, \n");
			str.Append("                                     @RegExCertificateNr           VARCHAR(50) = NULL, \n");
			str.Append("                                     @PreliminaryAssessmentLevel   INT = NULL, \n");
			str.Append("                                     @WarningLevel                 INT = NULL, \n");
			str.Append("                                     @PeriodStart                  SMALLINT = NULL, \n");
			str.Append("                                     @InvoiceExportID              SMALLINT = NULL, \n");
			str.Append("                                     @DemandSpecialCondition       BIT = NULL, \n");
			str.Append("                                     @CareModel                    VARCHAR(100) = NULL) \n");
			str.Append("AS \n");
			// Row-count messages stay on, and a single transaction again covers the check, the
			// writes and the commit, without a ROLLBACK.
			str.Append("    SET NOCOUNT OFF \n");
			str.Append("    BEGIN TRAN \n");
			str.Append(" \n");

			// The same optimistic concurrency check applies here. A timestamp that no longer
			// matches skips the MainActor, CustomerActor, Address and CountyActor writes.
			str.Append("    IF EXISTS (SELECT TS_MainActor \n");
			str.Append("               FROM   MainActor \n");
			str.Append("               WHERE  ActorID = @ActorID \n");
			str.Append("                      AND TS_MainActor = @TS_MainActor) \n");
			str.Append("      BEGIN \n");

			// A NULL @CustomerNo is filled from the OUTPUT parameter of Selectnewcustomerno before
			// CustomerActor.CustomerNo is written from it.
			str.Append("          IF ( @CustomerNo IS NULL ) \n");
			str.Append("            BEGIN \n");
			str.Append("                EXEC Selectnewcustomerno \n");
			str.Append("                  @CustomerNo output, \n");
			str.Append("                  -9, \n");
			str.Append("                  @RespEmployee_ID \n");
			str.Append(" \n");
			str.Append("                SET @CustomerNo = @CustomerNo \n");
			str.Append("            END \n");
			str.Append(" \n");

			// MainActor columns are overwritten with the arguments, NULLs included, and RevDate is
			// taken from Getdate().
			str.Append("          UPDATE MainActor \n");
			str.Append("          SET    Active = @Active, \n");
			str.Append("                 Notes = @Notes, \n");
			str.Append("                 Country = @Country, \n");
			str.Append("                 HaveNBActor = @HaveNBActor, \n");
			str.Append("                 Email = @Email, \n");
			str.Append("                 RevDate = Getdate(), \n");
			str.Append("                 Title = @Title, \n");
			str.Append("                 FirstName = @FirstName, \n");
			str.Append("                 LastName = @LastName, \n");
			str.Append("                 Initials = @Initials, \n");
			str.Append("                 PersonalNo = @PersonalNo, \n");
			str.Append("                 Sex = @Sex, \n");
			str.Append("                 CompanyName = @CompanyName, \n");
			str.Append("                 OrgNo = @OrgNo, \n");
			str.Append("                 Profession = @Profession, \n");
			str.Append("                 BirthDate = @BirthDate, \n");
			str.Append("                 AccountNumber = @AccountNumber, \n");
			str.Append("                 AccountType = @AccountType, \n");
			str.Append("                 Home = @Home, \n");
			str.Append("                 Work = @Work, \n");
			str.Append("                 Fax = @Fax, \n");
			str.Append("                 Mobile = @Mobile, \n");
			str.Append("                 EmailExtranet = @EmailExtranet \n");
			str.Append("          WHERE  ActorID = @ActorID \n");
			str.Append(" \n");

			// This matches CustomerActor on ActorID. A missing CustomerActor row is not created
			// here.
			str.Append("          UPDATE CustomerActor \n");
			str.Append("          SET    RespEmployee_ID = @RespEmployee_ID, \n");
			str.Append("                 CustomerNo = @CustomerNo, \n");
			str.Append("                 Protected = @Protected, \n");
			str.Append("                 Speciality = @Speciality, \n");
			str.Append("                 SocialSecurityOfficeNo = @SocialSecurityOfficeNo, \n");
			str.Append("                 InvoicingRefNo = @InvoicingRefNo, \n");
			str.Append("                 Locked = @Locked, \n");
			str.Append("                 AlternativeID = @AlternativeID \n");
			str.Append("          WHERE  ActorID = @ActorID \n");
			str.Append(" \n");

			// When any Address row exists for the actor, every such row is overwritten, and NULL
			// arguments blank their columns.
			str.Append("          IF EXISTS (SELECT Actor_ID \n");
			str.Append("                     FROM   Address \n");
			str.Append("                     WHERE  Actor_ID = @ActorID) \n");
			str.Append("            BEGIN \n");
			str.Append("                UPDATE Address \n");
			str.Append("                SET    Address1 = @Address1, \n");
			str.Append("                       Address2 = @Address2, \n");
			str.Append("                       PostalCode = @PostalCode, \n");
			str.Append("                       City = @City, \n");
			str.Append("                       MunicipalityCode = @MunicipalityCode, \n");
			str.Append("                       AddressDiffer = @AddressDiffer \n");
			str.Append("                WHERE  Address.Actor_ID = @ActorID \n");
			str.Append("            END \n");
			// Without an existing row, an insert happens only when Address1, Address2, PostalCode
			// or City is non-NULL. MunicipalityCode and AddressDiffer alone never cause one.
			str.Append("          ELSE IF ( @Address1 IS NOT NULL \n");
			str.Append("                OR @Address2 IS NOT NULL \n");
			str.Append("                OR @PostalCode IS NOT NULL \n");
			str.Append("                OR @City IS NOT NULL ) \n");
			str.Append("            BEGIN \n");
			str.Append("                INSERT INTO Address \n");
			str.Append("                            (Priority, \n");
			str.Append("                             Name, \n");
			str.Append("                             Address1, \n");
			str.Append("                             Address2, \n");
			str.Append("                             PostalCode, \n");
			str.Append("                             City, \n");
			str.Append("                             MunicipalityCode, \n");
			str.Append("                             AddressDiffer, \n");
			str.Append("                             Actor_ID) \n");
			str.Append("                VALUES      (1, \n");
			str.Append("                             N'', \n");
			str.Append("                             @Address1, \n");
			str.Append("                             @Address2, \n");
			str.Append("                             @PostalCode, \n");
			str.Append("                             @City, \n");
			str.Append("                             @MunicipalityCode, \n");
			str.Append("                             @AddressDiffer, \n");
			str.Append("                             @ActorID) \n");
			str.Append("            END \n");
			str.Append(" \n");

			// This is the ActorType -7 gate. It is still nested inside the concurrency block, as
			// the two closing ENDs before COMMIT show.
			str.Append("    IF EXISTS(SELECT ActorID \n");
			str.Append("              FROM   [MainActor] \n");
			str.Append("              WHERE  ActorID = @ActorID \n");
			str.Append("                     AND ActorType = -7) \n");
			str.Append("      BEGIN \n");
			str.Append("          IF EXISTS (SELECT ActorID \n");
			str.Append("                     FROM   [CountyActor] \n");
			str.Append("                     WHERE  ActorID = @ActorID) \n");
			str.Append("            BEGIN \n");
			// Each county column is overwritten with its argument, so county arguments left at
			// their NULL defaults clear the stored values.
			str.Append("                UPDATE [dbo].[CountyActor] \n");
			str.Append("                SET    [ActorID] = @ActorID, \n");
			str.Append("                       [DentistFee] = @DentistFee, \n");
			str.Append("                       [HygienistFee] = @HygienistFee, \n");
			str.Append("                       [CountyPriceList_GUID] = @CountyPriceList, \n");
			str.Append("                       [CountyTreatmentListDentist_GUID] = @CountyTreatmentListDentist, \n");
			str.Append("                       [CountyTreatmentListHygienist_GUID] = @CountyTreatmentListHygienist, \n");
			str.Append("                       [DemandCertificateNr] = @DemandCertificateNr, \n");
			str.Append("                       [CheckCertificateNr] = @CheckCertificateNr, \n");
			str.Append("                       [RegExCertificateNr] = @RegExCertificateNr, \n");
			str.Append("                       [PreliminaryAssessmentLevel] = @PreliminaryAssessmentLevel, \n");
			str.Append("                       [WarningLevel] = @WarningLevel, \n");
			str.Append("                       [PeriodStart] = @PeriodStart, \n");
			str.Append("                       [InvoiceExportID] = @InvoiceExportID, \n");
			str.Append("                       [DemandSpecialCondition] = @DemandSpecialCondition, \n");
			str.Append("                       [CareModel] = @CareModel \n");
			str.Append("                WHERE  ActorID = @ActorID \n");
			str.Append("            END \n");
			str.Append("          ELSE \n");
			str.Append("            BEGIN \n");
			str.Append("                INSERT INTO [CountyActor] \n");
			str.Append("                            ([ActorID], \n");
			str.Append("                             [DentistFee], \n");
			str.Append("                             [HygienistFee], \n");
			str.Append("                             [CountyPriceList_GUID], \n");
			str.Append("                             [CountyTreatmentListDentist_GUID], \n");
			str.Append("                             [CountyTreatmentListHygienist_GUID], \n");
			str.Append("                             [DemandCertificateNr], \n");
			str.Append("                             [CheckCertificateNr], \n");
			str.Append("                             [RegExCertificateNr], \n");
			str.Append("                             [PreliminaryAssessmentLevel], \n");
			str.Append("                             [WarningLevel], \n");
			str.Append("                             [PeriodStart], \n");
			str.Append("                             [InvoiceExportID], \n");
			str.Append("                             [DemandSpecialCondition], \n");
			// This line ends with two spaces before the newline. That is the only text difference
			// from the script built by UpdateCustomer2357.
			str.Append("                             [CareModel])  \n");
			str.Append("                VALUES      (@ActorID, \n");
			str.Append("                             @DentistFee, \n");
			str.Append("                             @HygienistFee, \n");
			str.Append("                             @CountyPriceList, \n");
			str.Append("                             @CountyTreatmentListDentist, \n");
			str.Append("                             @CountyTreatmentListHygienist, \n");
			str.Append("                             @DemandCertificateNr, \n");
			str.Append("                             @CheckCertificateNr, \n");
			str.Append("                             @RegExCertificateNr, \n");
			str.Append("                             @PreliminaryAssessmentLevel, \n");
			str.Append("                             @WarningLevel, \n");
			str.Append("                             @PeriodStart, \n");
			str.Append("                             @InvoiceExportID, \n");
			str.Append("                             @DemandSpecialCondition, \n");
			str.Append("                             @CareModel) \n");
			str.Append("            END \n");
			str.Append("      END \n");
			str.Append("      END \n");
			str.Append(" \n");

			// The transaction commits on every path, whether the timestamp matched or not.
			str.Append("    COMMIT TRAN \n");
			str.Append(" \n");

			// Selectcustomer runs after the commit on both paths, so its output for @ActorID is
			// the last thing the procedure returns.
			str.Append("    EXEC Selectcustomer @ActorID ");


			// The finished script is stored whole in CommandLine and returned with sp.
			sp.CommandLine = str.ToString();
			return sp;
		}
		#endregion
		#endregion
	}
}
