/*
 * Builds the T-SQL CREATE PROCEDURE script for one customer-update procedure and for several
 * "dynamic" select procedures, and returns each script in an SP object's CommandLine. Each method
 * creates its SP with the same procedure name and version values its OpusDB attribute carries. It
 * then assembles the script text line by line, assigns it to CommandLine and returns the SP. The
 * update script is built in a local StringBuilder. The select scripts are built in the class field
 * _commandLine, which each method clears first and leaves holding its script afterwards. Every
 * select procedure first executes a base select, then runs further selects only when the matching
 * flag equals 1, so the number and order of result sets depend on the flags the caller passes.
 */
using System.Text;
using System.Data.SqlClient;
using System.Data.OleDb;
using System.Windows.Forms;
using OPUS.Main;


namespace OPUS.DataAccess
{
    internal partial class OpusSP
    {
        [OpusDB("UpdateCustomer", 2541, OpusAppVer.Opus71, 2918, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2920)]
        public SP UpdateCustomer2920()
        {
            // The name and the version values match the attribute above, as they do in every
            // method of this class.
            SP oSP = new SP("UpdateCustomer", OpusAppVer.Opus71, 2918, "", OpusAppVer.Opus71, 2920);

            // Each appended fragment ends with a newline so the stored procedure text keeps one
            // fragment per line; only the final EXEC has none.
            StringBuilder sb = new StringBuilder();

            // Every parameter up to @AlternativeID has no default, so each one must be supplied on
            // every call or SQL Server rejects the call. @CustomerNo may still be passed as NULL,
            // which makes the body obtain a new number.
            sb.Append("CREATE PROCEDURE dbo.Updatecustomer (@ActorID                      INT, \n");
            sb.Append("                                     @TS_MainActor                 TIMESTAMP, \n");
            sb.Append("                                     @ClassicID                    INT, \n");
            sb.Append("                                     @Active                       BIT, \n");
            sb.Append("                                     @Notes                        VARCHAR(2000), \n");
            sb.Append("                                     @Country                      VARCHAR(50), \n");
            sb.Append("                                     @HaveNBActor                  BIT, \n");
            sb.Append("                                     @Email                        VARCHAR(50), \n");
            sb.Append("                                     @CompanyName                  VARCHAR(50), \n");
            sb.Append("                                     @OrgNo                        VARCHAR(50), \n");
            sb.Append("                                     @Title                        VARCHAR(20), \n");
            sb.Append("                                     @FirstName                    VARCHAR(50), \n");
            sb.Append("                                     @LastName                     VARCHAR(50), \n");
            sb.Append("                                     @Initials                     VARCHAR(6), \n");
            // SMALLDATETIME stores values to the minute and covers only 1900 through 2079, so a
            // birth date outside that range fails when the procedure is called.
            sb.Append("                                     @BirthDate                    SMALLDATETIME, \n");
            sb.Append("                                     @PersonalNo                   VARCHAR(40), \n");
            sb.Append("                                     @Sex                          TINYINT, \n");
            sb.Append("                                     @Profession                   VARCHAR(50), \n");
            sb.Append("                                     @Home                         VARCHAR(30), \n");
            sb.Append("                                     @Work                         VARCHAR(30), \n");
            sb.Append("                                     @Fax                          VARCHAR(30), \n");
            sb.Append("                                     @Mobile                       VARCHAR(30), \n");
            sb.Append("                                     @Address1                     VARCHAR(50), \n");
            sb.Append("                                     @Address2                     VARCHAR(50), \n");
            sb.Append("                                     @PostalCode                   VARCHAR(10), \n");
            sb.Append("                                     @City                         VARCHAR(50), \n");
            sb.Append("                                     @MunicipalityCode             VARCHAR(4), \n");
            sb.Append("                                     @AddressDiffer                BIT, \n");
            sb.Append("                                     @AccountNumber                VARCHAR(20), \n");
            sb.Append("                                     @AccountType                  SMALLINT, \n");
            sb.Append("                                     @RespEmployee_ID              INT, \n");
            sb.Append("                                     @CustomerNo                   INT, \n");
            sb.Append("                                     @Protected                    BIT, \n");
            sb.Append("                                     @speciality                   INT, \n");
            sb.Append("                                     @SocialSecurityOfficeNo       VARCHAR(16), \n");
            sb.Append("                                     @InvoicingRefNo               VARCHAR(16), \n");
            sb.Append("                                     @Locked                       BIT, \n");
            sb.Append("                                     @EmailExtranet                VARCHAR(300), \n");
            sb.Append("                                     @AlternativeID                INT, \n");
            // From here on every parameter defaults to NULL, so callers that do not handle county
            // data can leave them out. For an actor with ActorType -7, an omitted value is still
            // written into CountyActor as NULL, because the county update assigns every column
            // unconditionally and overwrites what was stored.
            sb.Append("                                     @DentistFee                   INT = NULL, \n");
            sb.Append("                                     @HygienistFee                 INT = NULL, \n");
            sb.Append("                                     @CountyPriceList              UNIQUEIDENTIFIER = NULL, \n");
            sb.Append("                                     @CountyTreatmentListDentist   UNIQUEIDENTIFIER = NULL, \n");
            sb.Append("                                     @CountyTreatmentListHygienist UNIQUEIDENTIFIER = NULL, \n");
            sb.Append("                                     @DemandCertificateNr          BIT = NULL, \n");
            sb.Append("                                     @CheckCertificateNr           BIT = NULL, \n");
            sb.Append("                                     @RegExCertificateNr           VARCHAR(50) = NULL, \n");
            sb.Append("                                     @PreliminaryAssessmentLevel   INT = NULL, \n");
            sb.Append("                                     @WarningLevel                 INT = NULL, \n");
            sb.Append("                                     @PeriodStart                  SMALLINT = NULL, \n");
            sb.Append("                                     @InvoiceExportID              SMALLINT = NULL, \n");
            sb.Append("                                     @DemandSpecialCondition       BIT = NULL, \n");
            sb.Append("                                     @BuyersReference              VARCHAR(50) = NULL, \n");
            sb.Append("                                     @CareModel                    VARCHAR(100) = NULL) \n");
            sb.Append("AS \n");

            // With NOCOUNT OFF, each INSERT and UPDATE sends its row count to the client alongside
            // the result set from the closing EXEC.
            sb.Append("    SET NOCOUNT OFF \n");
            // The transaction covers both the timestamp-guarded block and the county block, and
            // COMMIT is reached even when the timestamp did not match and nothing was written.
            sb.Append("    BEGIN TRAN \n");
            sb.Append(" \n");
            // @TSMatch starts at 0 and becomes 1 only inside the matching branch; it is the only
            // value that carries the check's outcome past that branch's END.
            sb.Append("    DECLARE @TSMatch BIT \n");
            sb.Append("    SET @TSMatch = 0 \n");
            sb.Append(" \n");
            // The row must exist with this ActorID and hold exactly the timestamp the caller
            // supplied. If the ActorID is unknown or the stored value has changed since the caller
            // read it, EXISTS is false and no customer table is touched.
            sb.Append("    IF EXISTS (SELECT TS_MainActor \n");
            sb.Append("               FROM   MainActor \n");
            sb.Append("               WHERE  ActorID = @ActorID \n");
            sb.Append("                      AND TS_MainActor = @TS_MainActor) \n");
            sb.Append("      BEGIN \n");
            sb.Append("          SET @TSMatch = 1 \n");
            // A NULL customer number is replaced by the output of Selectnewcustomerno, called with
            // the constant -9 and the responsible employee, and that number is then stored in
            // CustomerActor below. A non-null number is stored exactly as given.
            sb.Append("          IF ( @CustomerNo IS NULL ) \n");
            sb.Append("            BEGIN \n");
            sb.Append("                EXEC Selectnewcustomerno \n");
            sb.Append("                  @CustomerNo output, \n");
            sb.Append("                  -9, \n");
            sb.Append("                  @RespEmployee_ID \n");
            sb.Append(" \n");
            sb.Append("                SET @CustomerNo = @CustomerNo \n");
            sb.Append("            END \n");
            sb.Append(" \n");
            // Only the listed columns are changed. RevDate is stamped with the server clock via
            // Getdate() rather than a value from the client.
            sb.Append("          UPDATE MainActor \n");
            sb.Append("          SET    Active = @Active, \n");
            sb.Append("                 Notes = @Notes, \n");
            sb.Append("                 Country = @Country, \n");
            sb.Append("                 HaveNBActor = @HaveNBActor, \n");
            sb.Append("                 Email = @Email, \n");
            sb.Append("                 RevDate = Getdate(), \n");
            sb.Append("                 Title = @Title, \n");
            sb.Append("                 FirstName = @FirstName, \n");
            sb.Append("                 LastName = @LastName, \n");
            sb.Append("                 Initials = @Initials, \n");
            sb.Append("                 PersonalNo = @PersonalNo, \n");
            sb.Append("                 Sex = @Sex, \n");
            sb.Append("                 CompanyName = @CompanyName, \n");
            sb.Append("                 OrgNo = @OrgNo, \n");
            sb.Append("                 Profession = @Profession, \n");
            sb.Append("                 BirthDate = @BirthDate, \n");
            sb.Append("                 AccountNumber = @AccountNumber, \n");
            sb.Append("                 AccountType = @AccountType, \n");
            sb.Append("                 Home = @Home, \n");
            sb.Append("                 Work = @Work, \n");
            sb.Append("                 Fax = @Fax, \n");
            sb.Append("                 Mobile = @Mobile, \n");
            sb.Append("                 EmailExtranet = @EmailExtranet \n");
            sb.Append("          WHERE  ActorID = @ActorID \n");
            sb.Append(" \n");
            // CustomerActor is updated by ActorID with no existence check, so an actor without a
            // CustomerActor row gets zero rows updated and no row created, unlike Address and
            // CountyActor below.
            sb.Append("          UPDATE CustomerActor \n");
            sb.Append("          SET    RespEmployee_ID = @RespEmployee_ID, \n");
            sb.Append("                 CustomerNo = @CustomerNo, \n");
            sb.Append("                 Protected = @Protected, \n");
            sb.Append("                 Speciality = @Speciality, \n");
            sb.Append("                 SocialSecurityOfficeNo = @SocialSecurityOfficeNo, \n");
            sb.Append("                 InvoicingRefNo = @InvoicingRefNo, \n");
            sb.Append("                 Locked = @Locked, \n");
            sb.Append("                 AlternativeID = @AlternativeID, \n");
            sb.Append("                 BuyersReference = @BuyersReference \n");
            sb.Append("          WHERE  ActorID = @ActorID \n");
            sb.Append(" \n");
            // Address is upserted: existing data is overwritten, otherwise a row may be created.
            // The UPDATE matches every Address row of this actor, so an actor with several
            // addresses gets the same values written into all of them.
            sb.Append("          IF EXISTS (SELECT Actor_ID \n");
            sb.Append("                     FROM   Address \n");
            sb.Append("                     WHERE  Actor_ID = @ActorID) \n");
            sb.Append("            BEGIN \n");
            sb.Append("                UPDATE Address \n");
            sb.Append("                SET    Address1 = @Address1, \n");
            sb.Append("                       Address2 = @Address2, \n");
            sb.Append("                       PostalCode = @PostalCode, \n");
            sb.Append("                       City = @City, \n");
            sb.Append("                       MunicipalityCode = @MunicipalityCode, \n");
            sb.Append("                       AddressDiffer = @AddressDiffer \n");
            sb.Append("                WHERE  Address.Actor_ID = @ActorID \n");
            sb.Append("            END \n");
            // A new Address row is created only when at least one of Address1, Address2,
            // PostalCode or City is non-null. MunicipalityCode or AddressDiffer alone never create
            // one; for example, all four NULL with @AddressDiffer = 1 inserts nothing.
            sb.Append("          ELSE IF ( @Address1 IS NOT NULL \n");
            sb.Append("                OR @Address2 IS NOT NULL \n");
            sb.Append("                OR @PostalCode IS NOT NULL \n");
            sb.Append("                OR @City IS NOT NULL ) \n");
            sb.Append("            BEGIN \n");
            sb.Append("                INSERT INTO Address \n");
            sb.Append("                            (Priority, \n");
            sb.Append("                             Name, \n");
            sb.Append("                             Address1, \n");
            sb.Append("                             Address2, \n");
            sb.Append("                             PostalCode, \n");
            sb.Append("                             City, \n");
            sb.Append("                             MunicipalityCode, \n");
            sb.Append("                             AddressDiffer, \n");
            sb.Append("                             Actor_ID) \n");
            // The created row always gets Priority 1 and an empty Name; the other columns come
            // from the parameters.
            sb.Append("                VALUES      (1, \n");
            sb.Append("                             N'', \n");
            sb.Append("                             @Address1, \n");
            sb.Append("                             @Address2, \n");
            sb.Append("                             @PostalCode, \n");
            sb.Append("                             @City, \n");
            sb.Append("                             @MunicipalityCode, \n");
            sb.Append("                             @AddressDiffer, \n");
            sb.Append("                             @ActorID) \n");
            sb.Append("            END \n");
            sb.Append("      END \n");
            sb.Append(" \n");
            // The county block sits outside the timestamp check but runs only when that check
            // passed, so it is skipped along with the customer update. It applies only to actors whose MainActor row has
            // ActorType -7; for any other actor the county parameters are ignored.
            sb.Append("    IF @TSMatch = 1 AND EXISTS(SELECT ActorID \n");
            sb.Append("              FROM   [MainActor] \n");
            sb.Append("              WHERE  ActorID = @ActorID \n");
            sb.Append("                     AND ActorType = -7) \n");
            sb.Append("      BEGIN \n");
            // CountyActor is upserted. An existing row is overwritten in full; otherwise a row is
            // inserted with the same fifteen values, so a county actor that passes the check ends
            // with a CountyActor row holding exactly the supplied values.
            sb.Append("          IF EXISTS (SELECT ActorID \n");
            sb.Append("                     FROM   [CountyActor] \n");
            sb.Append("                     WHERE  ActorID = @ActorID) \n");
            sb.Append("            BEGIN \n");
            sb.Append("                UPDATE [dbo].[CountyActor] \n");
            sb.Append("                SET    [ActorID] = @ActorID, \n");
            sb.Append("                       [DentistFee] = @DentistFee, \n");
            sb.Append("                       [HygienistFee] = @HygienistFee, \n");
            // The GUID parameters are shorter than their columns: @CountyPriceList goes to
            // CountyPriceList_GUID, and the two treatment-list parameters map the same way, both
            // here and in the INSERT.
            sb.Append("                       [CountyPriceList_GUID] = @CountyPriceList, \n");
            sb.Append("                       [CountyTreatmentListDentist_GUID] = @CountyTreatmentListDentist, \n");
            sb.Append("                       [CountyTreatmentListHygienist_GUID] = @CountyTreatmentListHygienist, \n");
            sb.Append("                       [DemandCertificateNr] = @DemandCertificateNr, \n");
            sb.Append("                       [CheckCertificateNr] = @CheckCertificateNr, \n");
            sb.Append("                       [RegExCertificateNr] = @RegExCertificateNr, \n");
            sb.Append("                       [PreliminaryAssessmentLevel] = @PreliminaryAssessmentLevel, \n");
            sb.Append("                       [WarningLevel] = @WarningLevel, \n");
            sb.Append("                       [PeriodStart] = @PeriodStart, \n");
            sb.Append("                       [InvoiceExportID] = @InvoiceExportID, \n");
            sb.Append("                       [DemandSpecialCondition] = @DemandSpecialCondition, \n");
            sb.Append("                       [CareModel] = @CareModel \n");
            sb.Append("                WHERE  ActorID = @ActorID \n");
            sb.Append("            END \n");
            sb.Append("          ELSE \n");
            sb.Append("            BEGIN \n");
            sb.Append("                INSERT INTO [CountyActor] \n");
            sb.Append("                            ([ActorID], \n");
            sb.Append("                             [DentistFee], \n");
            sb.Append("                             [HygienistFee], \n");
            sb.Append("                             [CountyPriceList_GUID], \n");
            sb.Append("                             [CountyTreatmentListDentist_GUID], \n");
            sb.Append("                             [CountyTreatmentListHygienist_GUID], \n");
            sb.Append("                             [DemandCertificateNr], \n");
            sb.Append("                             [CheckCertificateNr], \n");
            sb.Append("                             [RegExCertificateNr], \n");
            sb.Append("                             [PreliminaryAssessmentLevel], \n");
            sb.Append("                             [WarningLevel], \n");
            sb.Append("                             [PeriodStart], \n");
            sb.Append("                             [InvoiceExportID], \n");
            sb.Append("                             [DemandSpecialCondition], \n");
            sb.Append("                             [CareModel])  \n");
            sb.Append("                VALUES      (@ActorID, \n");
            sb.Append("                             @DentistFee, \n");
            sb.Append("                             @HygienistFee, \n");
            sb.Append("                             @CountyPriceList, \n");
            sb.Append("                             @CountyTreatmentListDentist, \n");
            sb.Append("                             @CountyTreatmentListHygienist, \n");
            sb.Append("                             @DemandCertificateNr, \n");
            sb.Append("                             @CheckCertificateNr, \n");
            sb.Append("                             @RegExCertificateNr, \n");
            sb.Append("                             @PreliminaryAssessmentLevel, \n");
            sb.Append("                             @WarningLevel, \n");
            sb.Append("                             @PeriodStart, \n");
            sb.Append("                             @InvoiceExportID, \n");
            sb.Append("                             @DemandSpecialCondition, \n");
            sb.Append("                             @CareModel) \n");
            sb.Append("            END \n");
            sb.Append("      END \n");
            sb.Append(" \n");
            // On a timestamp mismatch this commits a transaction that contains no writes.
            sb.Append("    COMMIT TRAN \n");
            sb.Append(" \n");
            // Runs after the commit on both paths, so a save rejected by the timestamp check
            // returns the customer as currently stored rather than raising an error.
            sb.Append("    EXEC Selectcustomer @ActorID ");

            // The finished script is stored on the SP, which is then returned.
            oSP.CommandLine = sb.ToString();
            return oSP;
        }

        #region Business
        /// <summary>
        /// Produces dbo.SelectBusinessDynamicByID, which returns one business and, on request,
        /// related data as extra result sets. The base select always runs first, and each later set
        /// is added only when its flag is 1. A caller reading results by position must therefore
        /// count only the sets it asked for.
        /// </summary>
        [OpusDB("SelectBusinessDynamicByID", 1530, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1500)]
        public SP SelectBusinessDynamicByID1500()
        {
            SP oSP = new SP("SelectBusinessDynamicByID", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus62, 1500);

            // _commandLine is a field shared by the methods of this class, so it is cleared before
            // appending. Without this, the script left by a previous method would be prefixed to
            // this one.
            _commandLine = "";

            _commandLine += "            CREATE PROCEDURE dbo.SelectBusinessDynamicByID\n";
            // Every parameter has a default, so EXEC with no arguments runs the base select for
            // @BusinessID 0 and returns no optional sets.
            _commandLine += "@BusinessID int = 0, \n";
            // @Enterprise is an int rather than a bit, but it is tested with = 1 like the flags,
            // so any other value, such as 2, leaves the enterprise set out.
            _commandLine += "@Enterprise int = 0,\n";
            _commandLine += "@Address bit = 0,\n";
            _commandLine += "@Phone bit = 0, \n";
            _commandLine += "@Image bit = 0\n";
            _commandLine += "AS\n";
            // This header becomes a T-SQL comment inside the procedure body; it describes the
            // result sets to anyone reading the stored procedure and has no effect on execution.
            _commandLine += "/*\n";
            _commandLine += "Returns:\n";
            _commandLine += "Table \tBusiness\tAlways\n";
            _commandLine += "Table \tEnterprise\tOptional\n";
            _commandLine += "Table \tAddress\t\tOptional\n";
            _commandLine += "Table \tPhone\t\tOptional\n";
            _commandLine += "Table\tImageActor\t\tOptional\n";
            _commandLine += "\n";
            _commandLine += "*/\n";
            // NOCOUNT ON suppresses row-count messages, so only result sets reach the client.
            _commandLine += "SET NOCOUNT ON;\n";
            _commandLine += "\n";
            _commandLine += "Exec SelectBusinessByID @BusinessID\n";
            _commandLine += "\n";
            _commandLine += "\n";
            // Optional sets come back in the order of these IFs: address, phone, enterprise, then
            // images. For example, with @Address = 1 and @Image = 1, the address result follows
            // the business result and the images come last.
            _commandLine += "if (@Address = 1)\n";
            _commandLine += "\tExec SelectAddressByID @MainActor_ID = @BusinessID\n";
            _commandLine += "if (@Phone  = 1)\t\n";
            _commandLine += "\tExec SelectPhoneByID @MainActor_ID = @BusinessID\n";
            _commandLine += "if (@Enterprise = 1)\n";
            _commandLine += "\tExec SelectEnterpriseByID @BusinessID = @BusinessID\n";
            _commandLine += "if (@Image = 1)\n";
            // Images are read straight from ImageActor with SELECT *, so the columns returned
            // follow that table's definition.
            _commandLine += "\tSelect * FROM ImageActor WHERE ActorID = @BusinessID\n";
            _commandLine += "\n";
            _commandLine += "RETURN\n";

            // The script is copied to the SP from the field, and the field keeps the text after
            // return.
            oSP.CommandLine = _commandLine;
            return oSP;
        }
        #endregion Business

        #region Employee

        /// <summary>
        /// Produces dbo.SelectEmployeeDynamic, the list form, which takes no employee ID. Its
        /// business and team selects have no WHERE clause, so they return every link row rather
        /// than rows for one employee.
        /// </summary>
        [OpusDB("SelectEmployeeDynamic", 500, OpusAppVer.Opus60, 1077, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1500)]
        public SP SelectEmployeeDynamic1500()
        {
            SP oSP = new SP("SelectEmployeeDynamic", OpusAppVer.Opus60, 1077, "", OpusAppVer.Opus62, 1500);

            // Cleared first, as in every method that builds into the shared field.
            _commandLine = "";

            _commandLine += "     CREATE PROCEDURE dbo.SelectEmployeeDynamic \n";
            _commandLine += "@Address bit = 0, \n";
            _commandLine += "@Phone bit = 0, \n";
            _commandLine += "@Business bit = 0, \n";
            _commandLine += "@Team bit = 0 ,\n";
            _commandLine += "@Groups bit = 0\n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table \tEmployee \tAlways \n";
            _commandLine += "Table1 \tAddress\t\tOptional \n";
            _commandLine += "Table2 \tPhone\t\tOptional \n";
            _commandLine += "Table3\tBusiness\tOptional \n";
            _commandLine += "Table4 \tTeam\t\tOptional \n";
            _commandLine += "Table5  ActorGroups        Not implemented\n";
            _commandLine += "*/ \n";
            _commandLine += "SET NOCOUNT ON; \n";
            // The base list comes first, followed by the optional sets in the order address,
            // phone, business, team.
            _commandLine += "Exec SelectEmployeeList \n";
            _commandLine += "if (@Address = 1) \n";
            // Address and phone are fetched by actor type rather than by actor ID, which fits the
            // list form having no ID parameter.
            _commandLine += "\tExec SelectAddressByType 3 /* 3 = Employee*/ \n";
            _commandLine += "if (@Phone  = 1)\t \n";
            _commandLine += "\tExec SelectPhoneByType 3 /* 3 = Employee*/ \n";
            _commandLine += "\n";
            _commandLine += "if (@Business  = 1)\t\n";
            // The LEFT JOIN keeps link rows whose Business_ID has no matching Business row;
            // CompanyName is NULL for those.
            _commandLine += "\tSelect Employee_ID, Business_ID, CompanyName\n";
            _commandLine += "\tFROM lnkEmployeeBusiness LEFT JOIN Business ON Business_ID = ActorID\n";
            _commandLine += "\t\n";
            _commandLine += "if (@Team  = 1)\t\n";
            // Same shape for teams: every lnkTeamEmployee row, with TeamName NULL when Team_ID
            // finds no row with that TeamID.
            _commandLine += "\tSelect Employee_ID, Team_ID, TeamName\n";
            _commandLine += "\tFROM lnkTeamEmployee LEFT JOIN Team ON Team_ID = TeamID\n";
            _commandLine += "\n";
            _commandLine += "RETURN\n";

            oSP.CommandLine = _commandLine;
            return oSP;
        }

        [OpusDB("SelectEmployeeDynamicByID", 510, OpusAppVer.Opus60, 1077, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1500)]
        public SP SelectEmployeeDynamicByID1500()
        {
            SP oSP = new SP("SelectEmployeeDynamicByID", OpusAppVer.Opus60, 1077, "", OpusAppVer.Opus62, 1500);

            _commandLine = "";

            _commandLine += "  CREATE PROCEDURE dbo.SelectEmployeeDynamicByID\n";
            _commandLine += "@Address bit = 0,\n";
            _commandLine += "@Phone bit = 0,\n";
            _commandLine += "@Business bit = 0,\n";
            _commandLine += "@Team bit = 0,\n";
            _commandLine += "@Groups bit = 0,\n";
            // @EmployeeID has no default, so it must always be supplied. It is declared last, so a
            // positional call passes the five flags first.
            _commandLine += "@EmployeeID int\n";
            _commandLine += "AS\n";
            _commandLine += "/*\n";
            _commandLine += "Returns:\n";
            _commandLine += "Table \tEmployee\tAlways\n";
            _commandLine += "Table \tAddress\t\tOptional\n";
            _commandLine += "Table \tPhone\t\tOptional\n";
            _commandLine += "Table \tBusiness\tOptional\n";
            _commandLine += "Table\tTeam\t\tOptional\n";
            _commandLine += "Table  ActorGroups   Optional\n";
            _commandLine += "*/\n";
            _commandLine += "SET NOCOUNT ON;\n";
            _commandLine += "\n";
            _commandLine += "Exec SelectEmployeeByID @EmployeeID\n";
            _commandLine += "\n";
            _commandLine += "if (@Address = 1)\n";
            _commandLine += "\tExec SelectAddressByID @MainActor_ID = @EmployeeID\n";
            _commandLine += "if (@Phone  = 1)\t\n";
            _commandLine += "\tExec SelectPhoneByID @MainActor_ID = @EmployeeID\n";
            _commandLine += "if (@Business  = 1)\t\n";
            _commandLine += "\tSelect Employee_ID, Business_ID, CompanyName\n";
            // This variant joins the link table to MainActor instead of Business to get
            // CompanyName, and returns only this employee's links.
            _commandLine += "\tFROM lnkEmployeeBusiness LEFT JOIN MainActor ON Business_ID = ActorID\n";
            _commandLine += "\tWHERE Employee_ID = @EmployeeID\n";
            _commandLine += "if (@Team  = 1)\t\n";
            _commandLine += "\tSelect Employee_ID, Team_ID, TeamName\n";
            _commandLine += "\tFROM lnkTeamEmployee LEFT JOIN Team ON Team_ID = TeamID\n";
            _commandLine += "\tWHERE Employee_ID = @EmployeeID\n";
            // When requested, the groups set comes last, after the team set.
            _commandLine += "if(@Groups = 1)\n";
            _commandLine += " \tExec SelectActorGroupsByActorID @EmployeeID\n";
            _commandLine += "\n";
            _commandLine += "\n";
            _commandLine += "RETURN\n";

            oSP.CommandLine = _commandLine;
            return oSP;
        }
        #endregion Employee

        #region Patient

        #region Patient
        /// <summary>
        /// Produces dbo.SelectPatientDynamic, the patient list form. The base list comes first,
        /// then the optional address, phone, dental and image sets, in that order.
        /// </summary>
        [OpusDB("SelectPatientDynamic", 350, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1500)]
        public SP SelectPatientDynamic1500()
        {
            SP oSP = new SP("SelectPatientDynamic", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus62, 1500);

            _commandLine = "";

            _commandLine += "CREATE PROCEDURE dbo.SelectPatientDynamic \n";
            _commandLine += "@Address bit = 0, \n";
            _commandLine += "@Phone bit = 0, \n";
            _commandLine += "@DentalPatient bit = 0, \n";
            _commandLine += "@Image bit = 0\n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table \tPatient \tAlways \n";
            _commandLine += "Table \tAddress\t\tOptional \n";
            _commandLine += "Table \tPhone\t\tOptional \n";
            _commandLine += "Table \tDentalPatient\tOptional \n";
            _commandLine += "*/ \n";
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "Exec SelectPatientList \n";
            _commandLine += "if (@Address = 1) \n";
            // Uses the same type-based address and phone selects as the employee list, with type
            // value 1 instead of 3.
            _commandLine += "\tExec SelectAddressByType 1 /* 1 = Patient*/ \n";
            _commandLine += "if (@Phone  = 1)\t \n";
            _commandLine += "\tExec SelectPhoneByType 1 /* 1 = Patient*/ \n";
            _commandLine += "if (@DentalPatient = 1) \n";
            // Dental data comes from its own list procedure rather than from a select filtered
            // here.
            _commandLine += "\tExec SelectDentalPatientList \n";
            _commandLine += "if(@Image = 1) \n";
            _commandLine += "\tExec SelectImageList 1\n";
            _commandLine += "RETURN \n";

            oSP.CommandLine = _commandLine;
            return oSP;
        }
        #endregion Patient

        #region Patient
        /// <summary>
        /// Produces dbo.SelectPatientDynamicByID. It returns one patient, then up to seven optional
        /// sets in this order: address, phone, groups, revisions, guardians, earlier last names,
        /// images.
        /// </summary>
        [OpusDB("SelectPatientDynamicByID", 390, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1500)]
        public SP SelectPatientDynamicByID1500()
        {
            SP oSP = new SP("SelectPatientDynamicByID", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus62, 1500);

            _commandLine = "";

            _commandLine += "    CREATE PROCEDURE dbo.SelectPatientDynamicByID \n";
            _commandLine += "@Address bit = 0, \n";
            _commandLine += "@Phone bit = 0, \n";
            _commandLine += "@FetchPatientGroups bit = 0,\n";
            _commandLine += "@FetchRevisions bit = 0,\n";
            // @PatientID sits between the flags and has no default, so a positional call must pass
            // it fifth; named arguments remove that dependency.
            _commandLine += "@PatientID int,\n";
            _commandLine += "@Guardian bit = 0,\n";
            _commandLine += "@PreLastName bit = 0,\n";
            _commandLine += "@Image bit = 0\n";
            _commandLine += "\n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table \tPatient \tAlways \n";
            _commandLine += "Table \tAddress\t\tOptional \n";
            _commandLine += "Table \tPhone\t\tOptional \n";
            _commandLine += "Table   ActorGroup Optional\n";
            _commandLine += "*/ \n";
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "Exec SelectPatientByID @PatientID \n";
            _commandLine += "if (@Address = 1) \n";
            _commandLine += "\tExec SelectAddressByID @MainActor_ID = @PatientID \n";
            _commandLine += "if (@Phone  = 1)\t \n";
            _commandLine += "\tExec SelectPhoneByID @MainActor_ID = @PatientID \n";
            _commandLine += "if(@FetchPatientGroups = 1) \n";
            _commandLine += "\tExec SelectActorGroupsByActorID @PatientID\n";
            _commandLine += "if(@FetchRevisions = 1)\n";
            _commandLine += "\tExec SelectPatientRevisionsByPatientID @PatientID\n";
            _commandLine += "\n";
            _commandLine += "if(@Guardian = 1) \n";
            _commandLine += "\tExec SelectGuardians @PatientID\n";
            _commandLine += "\n";
            _commandLine += "if(@PreLastName = 1) \n";
            // Earlier last names are sorted newest RegDate first, and rows sharing a RegDate come
            // higher PreLastNameID first. For example, two rows with the same RegDate and IDs 7
            // and 9 are returned as 9, then 7.
            _commandLine += "\tSELECT * FROM PreLastName WHERE Actor_ID = @PatientID ORDER BY RegDate DESC, PreLastNameID DESC\n";
            _commandLine += "\n";
            _commandLine += "if(@Image = 1) \n";
            // The constant 1 is passed positionally as the second argument, just as the list form
            // passes 1 to SelectImageList.
            _commandLine += "\tExec SelectImageByActorID @PatientID, 1\n";
            _commandLine += "\n";
            _commandLine += "RETURN\n";

            oSP.CommandLine = _commandLine;
            return oSP;
        }

        #endregion Patient

        #endregion Patient

        #region SocialInsuranceOffice

        /// <summary>
        /// Produces dbo.SelectSocialInsuranceOfficeDynamic, the office list form. It returns the
        /// base list plus optional address and phone sets fetched by actor type, like the other
        /// list forms.
        /// </summary>
        [OpusDB("SelectSocialInsuranceOfficeDynamic", 2485, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1500)]
        public SP SelectSocialInsuranceOfficeDynamic1500()
        {
            SP oSP = new SP("SelectSocialInsuranceOfficeDynamic", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus62, 1500);

            _commandLine = "";

            _commandLine += "CREATE PROCEDURE dbo.SelectSocialInsuranceOfficeDynamic \n";
            _commandLine += "@Address bit = 0, \n";
            _commandLine += "@Phone bit = 0 \n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table \tSocialInsuranceOffice \tAlways \n";
            _commandLine += "Table \tAddress\t\tOptional \n";
            _commandLine += "Table \tPhone\t\tOptional \n";
            _commandLine += "*/ \n";
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "Exec SelectSocialInsuranceOfficeList \n";
            _commandLine += "if (@Address = 1) \n";
            _commandLine += "\tExec SelectAddressByType 8 /* 8 = SocialInsuranceOffice*/ \n";
            _commandLine += "if (@Phone  = 1)\t \n";
            _commandLine += "\tExec SelectPhoneByType 8 /* 8 = SocialInsuranceOffice*/ \n";
            _commandLine += "RETURN \n";

            oSP.CommandLine = _commandLine;
            return oSP;
        }

        [OpusDB("SelectSocialInsuranceOfficeDynamicByID", 2486, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1500)]
        public SP SelectSocialInsuranceOfficeDynamicByID1500()
        {
            SP oSP = new SP("SelectSocialInsuranceOfficeDynamicByID", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus62, 1500);

            _commandLine = "";

            // The script starts with an empty line before CREATE PROCEDURE. T-SQL ignores leading
            // whitespace here, as it does the indented CREATE lines in other methods.
            _commandLine += "\n";
            _commandLine += "CREATE PROCEDURE dbo.SelectSocialInsuranceOfficeDynamicByID \n";
            _commandLine += "@Address bit = 0, \n";
            _commandLine += "@Phone bit = 0, \n";
            _commandLine += "@ActorID int\n";
            _commandLine += "\n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table \tSocialInsuranceOffice \tAlways \n";
            _commandLine += "Table \tAddress\t\tOptional \n";
            _commandLine += "Table \tPhone\t\tOptional \n";
            _commandLine += "*/ \n";
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "Exec SelectSocialInsuranceOfficeByID @ActorID \n";
            _commandLine += "if (@Address = 1) \n";
            _commandLine += "\tExec SelectAddressByID @MainActor_ID = @ActorID \n";
            _commandLine += "if (@Phone  = 1)\t \n";
            _commandLine += "\tExec SelectPhoneByID @MainActor_ID = @ActorID \n";
            _commandLine += "\n";
            _commandLine += "RETURN\t\t\t\n";


            oSP.CommandLine = _commandLine;
            return oSP;
        }
        #endregion SocialInsuranceOffice

        #region SocialInsurance

        /// <summary>
        /// Produces dbo.SelectSocialInsuranceDynamic, which follows the office list pattern with
        /// actor type 15 for the address and phone sets.
        /// </summary>
        [OpusDB("SelectSocialInsuranceDynamic", 2513, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1500)]
        public SP SelectSocialInsuranceDynamic1500()
        {
            SP oSP = new SP("SelectSocialInsuranceDynamic", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus62, 1500);

            _commandLine = "";

            _commandLine += "CREATE PROCEDURE dbo.SelectSocialInsuranceDynamic \n";
            _commandLine += "@Address bit = 0, \n";
            _commandLine += "@Phone bit = 0 \n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table \tSocialInsurance \tAlways \n";
            _commandLine += "Table \tAddress\t\tOptional \n";
            _commandLine += "Table \tPhone\t\tOptional \n";
            _commandLine += "*/ \n";
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "Exec SelectSocialInsuranceList \n";
            _commandLine += "if (@Address = 1) \n";
            _commandLine += "\tExec SelectAddressByType 15 /* 15 = SocialInsurance*/ \n";
            _commandLine += "if (@Phone  = 1)\t \n";
            _commandLine += "\tExec SelectPhoneByType 15 /* 15 = SocialInsurance*/ \n";
            _commandLine += "RETURN \n";

            // As in every select method here, the field's text becomes the SP's CommandLine.
            oSP.CommandLine = _commandLine;
            return oSP;
        }
        #endregion SocialInsurance

    }
}
