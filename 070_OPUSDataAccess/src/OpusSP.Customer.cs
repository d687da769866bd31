/*
 * Builds, as plain strings, the T-SQL CREATE PROCEDURE scripts for three social-insurance read
 * procedures and for the customer insert, update and delete procedures, and returns each one
 * inside an SP object whose CommandLine holds the text. Every method follows the same pattern:
 * construct an SP from the procedure name, an OpusAppVer value and a number that repeat the OpusDB
 * attribute's values, fill a script buffer, copy the buffer into CommandLine and return. The
 * select and delete methods share the instance field _commandLine as their buffer, while
 * InsertCustomer and UpdateCustomer each use a local StringBuilder. The generated procedures call
 * other procedures by name: SelectSocialInsuranceDynamicByID executes SelectSocialInsuranceByID,
 * and the customer insert and update both end by executing Selectcustomer.
 */
using OPUS.Main;

namespace OPUS.DataAccess
{
	/// <summary>
	/// Each method returns the CREATE script for one stored procedure together with its version
	/// metadata. Nothing here executes the script.
	/// </summary>
	internal partial class OpusSP
	{
		#region SP SelectSocialInsuranceByID (Opus60)

		/// <summary>
		/// This field is shared scratch space for the string-built procedures. Each method resets
		/// it before appending, so calls must not overlap on the same instance.
		/// </summary>

		/// <summary>
		/// The attribute and the SP constructor repeat the same name, version and number. Keep the
		/// two in step when changing either one.
		/// </summary>
		[OpusDB("SelectSocialInsuranceByID", 2512, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
			public SP SelectSocialInsuranceByID()
		{
			// At this point retVal holds only the name, version and number, and its CommandLine is
			// filled from the buffer once the whole script has been appended. Every method in this
			// class passes an empty string as the fourth argument.
			SP retVal = new SP("SelectSocialInsuranceByID", OpusAppVer.Opus60, 0, "");

			// It is reset first because the field still holds the text of whichever procedure was
			// built last.
			_commandLine = "";
			// This is a plain CREATE, so running the script where dbo.SelectSocialInsuranceByID
			// already exists fails with an object-exists error rather than replacing the
			// procedure. Each fragment ends in a space and a newline. Without them, adjacent
			// fragments would run together, so "@ActorID int" followed by "AS" would become
			// "intAS".
			_commandLine += "CREATE PROCEDURE dbo.SelectSocialInsuranceByID \n";
			_commandLine += "@ActorID int \n";
			_commandLine += "AS \n";
			// The block comment sits after AS, so SQL Server keeps it as part of the stored
			// procedure text. It documents the result sets and has no effect when the procedure
			// runs.
			_commandLine += "/* \n";
			_commandLine += "Returns: \n";
			_commandLine += "Table \tSocialInsurance \n";
			_commandLine += "\n";
			_commandLine += "*/ \n";
			// SELECT * returns every SocialInsurance column, so any column added to that table
			// changes this result shape.
			_commandLine += "SET NOCOUNT ON; \n";
			_commandLine += "SELECT  * \n";
			_commandLine += " FROM SocialInsurance  \n";
			// An ActorID with no SocialInsurance row returns an empty result set with the table's
			// columns, not an error. A NULL @ActorID also matches nothing, because the comparison
			// NULL = NULL is not true.
			_commandLine += " WHERE\tActorID = @ActorID \n";
			// RETURN with no value gives the caller a return status of 0.
			_commandLine += "RETURN\n";

			// After this assignment the field still holds this script, so the next method that
			// builds into _commandLine has to clear it first, as each such method in this class
			// does.
			retVal.CommandLine = _commandLine;
			return retVal;
		}

		#endregion

		#region SP SelectSocialInsuranceDynamic (Opus62)

		/// <summary>
		/// The attribute follows the same pattern as SelectSocialInsuranceByID, with the next
		/// number in sequence, 2513. It uses Opus62 with 1500 where the previous one used Opus60
		/// with 0, and the constructor below repeats the name, Opus62 and 1500.
		/// </summary>
		[OpusDB("SelectSocialInsuranceDynamic", 2513, OpusAppVer.Opus62, 1500, OPUS.Main.OpusBuild.General)]
			public SP SelectSocialInsuranceDynamic()
		{
			SP retVal = new SP("SelectSocialInsuranceDynamic", OpusAppVer.Opus62, 1500, "");

			// The field is cleared before use. Without this step the previous procedure's script
			// would be prepended, producing two CREATE statements in one batch.
			_commandLine = "";
			// Worked example: EXEC SelectSocialInsuranceDynamic returns one result set, the
			// SelectSocialInsuranceList output. EXEC SelectSocialInsuranceDynamic @Address = 1
			// returns that set followed by the address set.
			_commandLine += "CREATE PROCEDURE dbo.SelectSocialInsuranceDynamic \n";
			// @Phone is accepted but unused. It is kept only so that existing callers which pass
			// it still bind.
			_commandLine += "@Address bit = 0, \n";
			_commandLine += "@Phone bit = 0 \n";
			_commandLine += "AS \n";
			_commandLine += "/* \n";
			_commandLine += "Returns: \n";
			_commandLine += "Table \tSocialInsurance \tAlways \n";
			_commandLine += "Table \tAddress\t\tOptional \n";
			_commandLine += "Table \tPhone\t\tOptional (Removed in 6.2)\n";
			_commandLine += "*/ \n";
			_commandLine += "SET NOCOUNT ON; \n";
			// The result sets come out in a fixed order: SocialInsurance first, then Address if
			// requested. Readers consume them by position.
			_commandLine += "Exec SelectSocialInsuranceList \n";
			// SelectSocialInsuranceList is executed with no arguments, so this procedure applies
			// no filter of its own. The IF tests strict equality with 1. A NULL @Address makes the
			// condition unknown, which IF treats as false, so NULL behaves the same as the default
			// 0.
			_commandLine += "if (@Address = 1) \n";
			// Type 15 selects the SocialInsurance addresses, per the inline note.
			_commandLine += "\tExec SelectAddressByType 15 /* 15 = SocialInsurance*/ \n";
			// RETURN ends the procedure with status 0 after one or two result sets, depending on
			// @Address.
			_commandLine += "RETURN \n";

			retVal.CommandLine = _commandLine;
			return retVal;
		}

		#endregion

		#region SP SelectSocialInsuranceDynamicByID (Opus62)

		/// <summary>
		/// This is the third procedure of the social-insurance group, number 2514. It uses the same
		/// Opus62 and 1500 as SelectSocialInsuranceDynamic, and the constructor below repeats them.
		/// </summary>
		[OpusDB("SelectSocialInsuranceDynamicByID", 2514, OpusAppVer.Opus62, 1500, OPUS.Main.OpusBuild.General)]
		public SP SelectSocialInsuranceDynamicByID()
		{
			SP retVal = new SP("SelectSocialInsuranceDynamicByID", OpusAppVer.Opus62, 1500, "");

			_commandLine = "";
			// The script starts with a blank line. This is allowed because CREATE PROCEDURE only
			// has to be the first statement in its batch, and whitespace is not a statement.
			_commandLine += "\n";
			_commandLine += "CREATE PROCEDURE dbo.SelectSocialInsuranceDynamicByID \n";
			_commandLine += "@Address bit = 0, \n";
			_commandLine += "@Phone bit = 0, \n";
			// @ActorID has no default and comes after the two defaulted bits. A positional call
			// must therefore supply @Address and @Phone first, as in EXEC
			// SelectSocialInsuranceDynamicByID 1, 0, 42. A named call such as @ActorID = 42 can
			// omit both and gets only the SocialInsurance set.
			_commandLine += "@ActorID int\n";
			_commandLine += "\n";
			_commandLine += "AS \n";
			_commandLine += "/* \n";
			_commandLine += "Returns: \n";
			_commandLine += "Table \tSocialInsurance \tAlways \n";
			_commandLine += "Table \tAddress\t\tOptional \n";
			_commandLine += "Table \tPhone\t\tOptional (Removed in 6.2)\n";
			_commandLine += "*/ \n";
			_commandLine += "SET NOCOUNT ON; \n";
			// The first result set comes from SelectSocialInsuranceByID, so that procedure must
			// exist when this one is executed. Any change to its SELECT changes this procedure's
			// first result set as well.
			_commandLine += "Exec SelectSocialInsuranceByID @ActorID \n";
			_commandLine += "if (@Address = 1) \n";
			// The address lookup is by actor, so it returns this record's addresses rather than
			// every SocialInsurance address.
			_commandLine += "\tExec SelectAddressByID @MainActor_ID = @ActorID \n";
			_commandLine += "\n";
			_commandLine += "RETURN\t\t\t\n";

			// The returned SP carries the whole script, including the leading blank line appended
			// first.
			retVal.CommandLine = _commandLine;
			return retVal;
		}

		#endregion

		#region SP InsertCustomer (Opus71)

		/// <summary>
		/// Number 2540 begins the customer procedures. Both the attribute and the constructor below
		/// give Opus71 and 2920.
		/// </summary>
		[OpusDB("InsertCustomer", 2540, OpusAppVer.Opus71, 2920, OPUS.Main.OpusBuild.General)]
		public SP InsertCustomer()
		{
			SP retVal = new SP("InsertCustomer", OpusAppVer.Opus71, 2920, "");

			// This method uses a local StringBuilder instead of the shared _commandLine field.
			// Building this script therefore neither reads nor overwrites that field, which keeps
			// whatever the last select or delete method left there.
			System.Text.StringBuilder myString = new System.Text.StringBuilder();
			// The parameter list is positional as well as named. @ClassicID is accepted but never
			// stored, and appending a new parameter anywhere except the end with a default breaks
			// callers that pass values by position.
			myString.Append("CREATE PROCEDURE dbo.Insertcustomer (@ActorType                    INT, \n");
			myString.Append("                                     @ClassicID                    INT, \n");
			// The two date parameters are the only ones before @DentistFee that have a default.
			// Every other parameter from @ActorType to @AlternativeID must be supplied, even if
			// only as NULL, or the call fails with a missing-parameter error.
			myString.Append("                                     @RegDate                      SMALLDATETIME = NULL, \n");
			myString.Append("                                     @RevDate                      SMALLDATETIME = NULL, \n");
			myString.Append("                                     @Active                       BIT, \n");
			// A string passed to a T-SQL parameter is cut to the declared length. Notes longer
			// than 2000 characters are therefore truncated rather than rejected.
			myString.Append("                                     @Notes                        VARCHAR(2000), \n");
			myString.Append("                                     @CreationType                 TINYINT, \n");
			myString.Append("                                     @Country                      VARCHAR(50), \n");
			myString.Append("                                     @HaveNBActor                  BIT, \n");
			myString.Append("                                     @Email                        VARCHAR(50), \n");
			myString.Append("                                     @CompanyName                  VARCHAR(50), \n");
			myString.Append("                                     @OrgNo                        VARCHAR(50), \n");
			myString.Append("                                     @Title                        VARCHAR(20), \n");
			myString.Append("                                     @FirstName                    VARCHAR(50), \n");
			myString.Append("                                     @LastName                     VARCHAR(50), \n");
			myString.Append("                                     @Initials                     VARCHAR(6), \n");
			myString.Append("                                     @BirthDate                    SMALLDATETIME, \n");
			myString.Append("                                     @PersonalNo                   VARCHAR(40), \n");
			myString.Append("                                     @Sex                          TINYINT, \n");
			myString.Append("                                     @Profession                   VARCHAR(50), \n");
			myString.Append("                                     @Home                         VARCHAR(30), \n");
			myString.Append("                                     @Work                         VARCHAR(30), \n");
			myString.Append("                                     @Fax                          VARCHAR(30), \n");
			myString.Append("                                     @Mobile                       VARCHAR(30), \n");
			myString.Append("                                     @Address1                     VARCHAR(50), \n");
			myString.Append("                                     @Address2                     VARCHAR(50), \n");
			myString.Append("                                     @PostalCode                   VARCHAR(10), \n");
			myString.Append("                                     @City                         VARCHAR(50), \n");
			myString.Append("                                     @MunicipalityCode             VARCHAR(4), \n");
			myString.Append("                                     @AddressDiffer                BIT, \n");
			myString.Append("                                     @AccountNumber                VARCHAR(20), \n");
			myString.Append("                                     @AccountType                  SMALLINT, \n");
			myString.Append("                                     @RespEmployee_ID              INT, \n");
			// @CustomerNo has no default, so callers must pass it explicitly. Passing NULL is what
			// triggers the generated number in the body.
			myString.Append("                                     @CustomerNo                   INT, \n");
			myString.Append("                                     @Protected                    BIT, \n");
			myString.Append("                                     @Speciality                   INT, \n");
			myString.Append("                                     @SocialSecurityOfficeNo       VARCHAR(16), \n");
			myString.Append("                                     @InvoicingRefNo               VARCHAR(16), \n");
			myString.Append("                                     @Locked                       BIT, \n");
			myString.Append("                                     @EmailExtranet                VARCHAR(300), \n");
			myString.Append("                                     @AlternativeID                INT, \n");
			// The county-specific parameters default to NULL, so callers for non-county actors can
			// omit them.
			myString.Append("                                     @DentistFee                   INT = NULL, \n");
			myString.Append("                                     @HygienistFee                 INT = NULL, \n");
			myString.Append("                                     @CountyPriceList              UNIQUEIDENTIFIER = NULL, \n");
			myString.Append("                                     @CountyTreatmentListDentist   UNIQUEIDENTIFIER = NULL, \n");
			myString.Append("                                     @CountyTreatmentListHygienist UNIQUEIDENTIFIER = NULL, \n");
			myString.Append("                                     @DemandCertificateNr          BIT = NULL, \n");
			myString.Append("                                     @CheckCertificateNr           BIT = NULL, \n");
			myString.Append("                                     @RegExCertificateNr           VARCHAR(50) = NULL, \n");
			myString.Append("                                     @PreliminaryAssessmentLevel   INT = NULL, \n");
			myString.Append("                                     @WarningLevel                 INT = NULL, \n");
			myString.Append("                                     @PeriodStart                  SMALLINT = NULL, \n");
			myString.Append("                                     @InvoiceExportID              SMALLINT = NULL, \n");
			myString.Append("                                     @DemandSpecialCondition       BIT = NULL, \n");
			// @BuyersReference sits among the county parameters, but it is written to
			// CustomerActor for every actor type, not only for -7.
			myString.Append("                                     @BuyersReference              VARCHAR(50) = NULL, \n");
			myString.Append("                                     @CareModel                    VARCHAR(100) = NULL) \n");
			myString.Append("AS \n");
			// NOCOUNT is OFF, unlike the select procedures, so row-count messages for each
			// statement reach the client ahead of the Selectcustomer result.
			myString.Append("    SET NOCOUNT OFF \n");
			// XACT_ABORT is a session setting and is switched on before BEGIN TRAN. It therefore
			// also applies to statements inside Selectnewcustomerno and to any trigger fired by
			// these inserts.
			myString.Append("    SET XACT_ABORT ON \n");
			// All inserts from here to COMMIT TRAN form one unit, so they are kept or rolled back
			// together.
			myString.Append("    BEGIN TRAN \n");
			myString.Append(" \n");
			// @ActorID is a local variable, not a parameter, so a caller cannot choose the key. It
			// is filled from the identity value right after the MainActor insert.
			myString.Append("    DECLARE @ActorID INT \n");
			myString.Append(" \n");
			// When no customer number is passed, Selectnewcustomerno fills one in through its
			// OUTPUT parameter. The -9 and @RespEmployee_ID are passed exactly as they stand.
			myString.Append("    IF ( @CustomerNo IS NULL ) \n");
			myString.Append("      BEGIN \n");
			// The arguments are positional: @CustomerNo receives the output, followed by -9 and
			// then @RespEmployee_ID. Their order must match Selectnewcustomerno's parameter list.
			myString.Append("          EXEC Selectnewcustomerno \n");
			myString.Append("            @CustomerNo output, \n");
			myString.Append("            -9, \n");
			myString.Append("            @RespEmployee_ID \n");
			myString.Append(" \n");
			// This assigns the variable to itself and has no effect. @CustomerNo was already set
			// by the OUTPUT parameter.
			myString.Append("          SET @CustomerNo = @CustomerNo \n");
			myString.Append("      END \n");
			myString.Append(" \n");
			// RegDate and RevDate fall back to the server clock. A value the caller passes is
			// stored unchanged.
			myString.Append("    IF ( @RegDate IS NULL ) \n");
			// Getdate() returns a datetime, and storing it in a SMALLDATETIME rounds it to the
			// minute. For example, 10:15:20 becomes 10:15 and 10:15:40 becomes 10:16.
			myString.Append("      SET @RegDate = Getdate() \n");
			myString.Append(" \n");
			myString.Append("    IF ( @RevDate IS NULL ) \n");
			myString.Append("      SET @RevDate = Getdate() \n");
			myString.Append(" \n");
			// Columns and VALUES are paired by position, not by name, and their order differs from
			// the parameter list: CompanyName and OrgNo come after Profession here. A column added
			// to one list must go at the same position in the other. ActorType and CreationType
			// are written only here, because UpdateCustomer has no parameters for them.
			myString.Append("    INSERT INTO MainActor \n");
			myString.Append("                (ActorType, \n");
			myString.Append("                 Country, \n");
			myString.Append("                 RegDate, \n");
			myString.Append("                 RevDate, \n");
			myString.Append("                 Active, \n");
			myString.Append("                 Notes, \n");
			myString.Append("                 CreationType, \n");
			myString.Append("                 HaveNBActor, \n");
			myString.Append("                 Email, \n");
			myString.Append("                 Title, \n");
			myString.Append("                 FirstName, \n");
			myString.Append("                 LastName, \n");
			myString.Append("                 Initials, \n");
			myString.Append("                 BirthDate, \n");
			myString.Append("                 PersonalNo, \n");
			myString.Append("                 Sex, \n");
			myString.Append("                 Profession, \n");
			myString.Append("                 CompanyName, \n");
			myString.Append("                 OrgNo, \n");
			myString.Append("                 AccountNumber, \n");
			myString.Append("                 AccountType, \n");
			myString.Append("                 Home, \n");
			myString.Append("                 Work, \n");
			myString.Append("                 Fax, \n");
			myString.Append("                 Mobile, \n");
			myString.Append("                 EmailExtranet) \n");
			myString.Append("    VALUES      (@ActorType, \n");
			myString.Append("                 @Country, \n");
			myString.Append("                 @RegDate, \n");
			myString.Append("                 @RevDate, \n");
			myString.Append("                 @Active, \n");
			myString.Append("                 @Notes, \n");
			myString.Append("                 @CreationType, \n");
			myString.Append("                 @HaveNBActor, \n");
			myString.Append("                 @Email, \n");
			myString.Append("                 @Title, \n");
			myString.Append("                 @FirstName, \n");
			myString.Append("                 @LastName, \n");
			myString.Append("                 @Initials, \n");
			myString.Append("                 @BirthDate, \n");
			myString.Append("                 @PersonalNo, \n");
			myString.Append("                 @Sex, \n");
			myString.Append("                 @Profession, \n");
			myString.Append("                 @CompanyName, \n");
			myString.Append("                 @OrgNo, \n");
			myString.Append("                 @AccountNumber, \n");
			myString.Append("                 @AccountType, \n");
			myString.Append("                 @Home, \n");
			myString.Append("                 @Work, \n");
			myString.Append("                 @Fax, \n");
			myString.Append("                 @Mobile, \n");
			myString.Append("                 @EmailExtranet) \n");
			// @@IDENTITY returns the last identity generated in the session, including identities
			// generated by triggers. If an insert trigger on MainActor writes to another identity
			// table, @ActorID would take that table's value, and the CustomerActor, Address and
			// CountyActor rows would point at the wrong actor.
			myString.Append("    SET @ActorID = @@IDENTITY \n");
			myString.Append(" \n");
			// CustomerActor reuses the MainActor key, so this insert must come after @ActorID is
			// assigned. If it ran earlier, @ActorID would still be NULL.
			myString.Append("    INSERT INTO CustomerActor \n");
			myString.Append("                (ActorID, \n");
			myString.Append("                 RespEmployee_ID, \n");
			myString.Append("                 CustomerNo, \n");
			myString.Append("                 Protected, \n");
			myString.Append("                 Speciality, \n");
			myString.Append("                 SocialSecurityOfficeNo, \n");
			myString.Append("                 InvoicingRefNo, \n");
			myString.Append("                 Locked, \n");
			myString.Append("                 AlternativeID, \n");
			myString.Append("                 BuyersReference) \n");
			myString.Append("    VALUES      (@ActorID, \n");
			myString.Append("                 @RespEmployee_ID, \n");
			myString.Append("                 @CustomerNo, \n");
			myString.Append("                 @Protected, \n");
			myString.Append("                 @Speciality, \n");
			myString.Append("                 @SocialSecurityOfficeNo, \n");
			myString.Append("                 @InvoicingRefNo, \n");
			myString.Append("                 @Locked, \n");
			myString.Append("                 @AlternativeID, \n");
			myString.Append("                 @BuyersReference) \n");
			// An Address row is written only when at least one of the four address parts is
			// non-NULL. MunicipalityCode or AddressDiffer on their own do not create one. The row
			// always gets Priority 1 and an empty Name.
			myString.Append("    IF ( @Address1 IS NOT NULL \n");
			myString.Append("          OR @Address2 IS NOT NULL \n");
			myString.Append("          OR @PostalCode IS NOT NULL \n");
			myString.Append("          OR @City IS NOT NULL ) \n");
			myString.Append("      BEGIN \n");
			// The Address table links back through Actor_ID, spelled with an underscore, unlike
			// the ActorID columns of MainActor, CustomerActor and CountyActor.
			myString.Append("          INSERT INTO Address \n");
			myString.Append("                      (Priority, \n");
			myString.Append("                       Name, \n");
			myString.Append("                       Address1, \n");
			myString.Append("                       Address2, \n");
			myString.Append("                       PostalCode, \n");
			myString.Append("                       City, \n");
			myString.Append("                       MunicipalityCode, \n");
			myString.Append("                       AddressDiffer, \n");
			myString.Append("                       Actor_ID) \n");
			myString.Append("          VALUES      (1, \n");
			myString.Append("                       N'', \n");
			myString.Append("                       @Address1, \n");
			myString.Append("                       @Address2, \n");
			myString.Append("                       @PostalCode, \n");
			myString.Append("                       @City, \n");
			myString.Append("                       @MunicipalityCode, \n");
			myString.Append("                       @AddressDiffer, \n");
			myString.Append("                       @ActorID) \n");
			myString.Append("      END \n");
			myString.Append(" \n");
			// The CountyActor row is created only for ActorType -7. For every other type the
			// county fee, list and certificate parameters are accepted and then ignored.
			myString.Append("    IF ( @ActorType = -7 ) \n");
			myString.Append("      BEGIN \n");
			// The square brackets here are plain identifier quoting. Brackets only change meaning
			// for names that are reserved words or contain special characters.
			myString.Append("          INSERT INTO [CountyActor] \n");
			myString.Append("                      ([ActorID], \n");
			myString.Append("                       [DentistFee], \n");
			myString.Append("                       [HygienistFee], \n");
			// Three columns carry a _GUID suffix that their parameters lack. As in the other
			// inserts, the pairing is by position in the VALUES list, not by name.
			myString.Append("                       [CountyPriceList_GUID], \n");
			myString.Append("                       [CountyTreatmentListDentist_GUID], \n");
			myString.Append("                       [CountyTreatmentListHygienist_GUID], \n");
			myString.Append("                       [DemandCertificateNr], \n");
			myString.Append("                       [CheckCertificateNr], \n");
			myString.Append("                       [RegExCertificateNr], \n");
			myString.Append("                       [PreliminaryAssessmentLevel], \n");
			myString.Append("                       [WarningLevel], \n");
			myString.Append("                       [PeriodStart], \n");
			myString.Append("                       [InvoiceExportID], \n");
			myString.Append("                       [DemandSpecialCondition], \n");
			myString.Append("                       [CareModel]) \n");
			myString.Append("          VALUES      (@ActorID, \n");
			myString.Append("                       @DentistFee, \n");
			myString.Append("                       @HygienistFee, \n");
			myString.Append("                       @CountyPriceList, \n");
			myString.Append("                       @CountyTreatmentListDentist, \n");
			myString.Append("                       @CountyTreatmentListHygienist, \n");
			myString.Append("                       @DemandCertificateNr, \n");
			myString.Append("                       @CheckCertificateNr, \n");
			myString.Append("                       @RegExCertificateNr, \n");
			myString.Append("                       @PreliminaryAssessmentLevel, \n");
			myString.Append("                       @WarningLevel, \n");
			myString.Append("                       @PeriodStart, \n");
			myString.Append("                       @InvoiceExportID, \n");
			myString.Append("                       @DemandSpecialCondition, \n");
			myString.Append("                       @CareModel) \n");
			myString.Append("      END \n");
			myString.Append(" \n");
			// COMMIT comes before the final select, so the caller's result set is read outside the
			// transaction. XACT_ABORT is ON, so a failing statement between BEGIN TRAN and COMMIT
			// rolls back the rows already inserted here.
			myString.Append("    COMMIT TRAN \n");
			myString.Append(" \n");
			// Returns the stored customer, not the parameters as passed, so defaults such as
			// RegDate and a generated CustomerNo reach the caller.
			myString.Append("    EXEC Selectcustomer @ActorID ");

			// The StringBuilder is turned into the final script once, after the last Append. There
			// is no trailing newline after the EXEC, and none is needed because nothing follows
			// it.
			retVal.CommandLine = myString.ToString();
			
			return retVal;
		}
		#endregion

		#region SP UpdateCustomer (Opus71)

		/// <summary>
		/// Number 2541 pairs with InsertCustomer's 2540, and both use Opus71 and 2920.
		/// </summary>
		[OpusDB("UpdateCustomer", 2541, OpusAppVer.Opus71, 2920, OPUS.Main.OpusBuild.General)]
		public SP UpdateCustomer()
		{
			SP retVal = new SP("UpdateCustomer", OpusAppVer.Opus71, 2920, "");

			System.Text.StringBuilder myString = new System.Text.StringBuilder();
			// @ActorID picks the row, and @TS_MainActor is the rowversion the caller last read.
			// TIMESTAMP is SQL Server's older name for rowversion, a binary value that changes
			// automatically on every update of the row. ActorType, RegDate and CreationType have
			// no parameters here, so this procedure cannot change them.
			myString.Append("CREATE PROCEDURE dbo.Updatecustomer (@ActorID                      INT, \n");
			myString.Append("                                     @TS_MainActor                 TIMESTAMP, \n");
			// @ClassicID is accepted but not used anywhere in this body, the same as in the
			// insert.
			myString.Append("                                     @ClassicID                    INT, \n");
			myString.Append("                                     @Active                       BIT, \n");
			myString.Append("                                     @Notes                        VARCHAR(2000), \n");
			myString.Append("                                     @Country                      VARCHAR(50), \n");
			myString.Append("                                     @HaveNBActor                  BIT, \n");
			myString.Append("                                     @Email                        VARCHAR(50), \n");
			myString.Append("                                     @CompanyName                  VARCHAR(50), \n");
			myString.Append("                                     @OrgNo                        VARCHAR(50), \n");
			myString.Append("                                     @Title                        VARCHAR(20), \n");
			myString.Append("                                     @FirstName                    VARCHAR(50), \n");
			myString.Append("                                     @LastName                     VARCHAR(50), \n");
			myString.Append("                                     @Initials                     VARCHAR(6), \n");
			myString.Append("                                     @BirthDate                    SMALLDATETIME, \n");
			myString.Append("                                     @PersonalNo                   VARCHAR(40), \n");
			myString.Append("                                     @Sex                          TINYINT, \n");
			myString.Append("                                     @Profession                   VARCHAR(50), \n");
			myString.Append("                                     @Home                         VARCHAR(30), \n");
			myString.Append("                                     @Work                         VARCHAR(30), \n");
			myString.Append("                                     @Fax                          VARCHAR(30), \n");
			myString.Append("                                     @Mobile                       VARCHAR(30), \n");
			myString.Append("                                     @Address1                     VARCHAR(50), \n");
			myString.Append("                                     @Address2                     VARCHAR(50), \n");
			myString.Append("                                     @PostalCode                   VARCHAR(10), \n");
			myString.Append("                                     @City                         VARCHAR(50), \n");
			myString.Append("                                     @MunicipalityCode             VARCHAR(4), \n");
			myString.Append("                                     @AddressDiffer                BIT, \n");
			myString.Append("                                     @AccountNumber                VARCHAR(20), \n");
			myString.Append("                                     @AccountType                  SMALLINT, \n");
			myString.Append("                                     @RespEmployee_ID              INT, \n");
			myString.Append("                                     @CustomerNo                   INT, \n");
			myString.Append("                                     @Protected                    BIT, \n");
			// The parameter is declared in lower case, yet it is referenced below as @Speciality.
			// This works only because SQL Server resolves variable names without regard to case
			// under the usual case-insensitive collations.
			myString.Append("                                     @speciality                   INT, \n");
			myString.Append("                                     @SocialSecurityOfficeNo       VARCHAR(16), \n");
			myString.Append("                                     @InvoicingRefNo               VARCHAR(16), \n");
			myString.Append("                                     @Locked                       BIT, \n");
			myString.Append("                                     @EmailExtranet                VARCHAR(300), \n");
			myString.Append("                                     @AlternativeID                INT, \n");
			// The county parameters default to NULL. A call that omits them for a -7 actor
			// therefore writes NULL into the matching CountyActor columns instead of keeping the
			// stored values.
			myString.Append("                                     @DentistFee                   INT = NULL, \n");
			myString.Append("                                     @HygienistFee                 INT = NULL, \n");
			myString.Append("                                     @CountyPriceList              UNIQUEIDENTIFIER = NULL, \n");
			myString.Append("                                     @CountyTreatmentListDentist   UNIQUEIDENTIFIER = NULL, \n");
			myString.Append("                                     @CountyTreatmentListHygienist UNIQUEIDENTIFIER = NULL, \n");
			myString.Append("                                     @DemandCertificateNr          BIT = NULL, \n");
			myString.Append("                                     @CheckCertificateNr           BIT = NULL, \n");
			myString.Append("                                     @RegExCertificateNr           VARCHAR(50) = NULL, \n");
			myString.Append("                                     @PreliminaryAssessmentLevel   INT = NULL, \n");
			myString.Append("                                     @WarningLevel                 INT = NULL, \n");
			myString.Append("                                     @PeriodStart                  SMALLINT = NULL, \n");
			myString.Append("                                     @InvoiceExportID              SMALLINT = NULL, \n");
			myString.Append("                                     @DemandSpecialCondition       BIT = NULL, \n");
			myString.Append("                                     @BuyersReference              VARCHAR(50) = NULL, \n");
			myString.Append("                                     @CareModel                    VARCHAR(100) = NULL) \n");
			myString.Append("AS \n");
			// Row-count messages are produced for each UPDATE and INSERT below. When the timestamp
			// check fails, none of those statements runs, so none of their counts is produced.
			myString.Append("    SET NOCOUNT OFF \n");
			// The transaction is opened before the timestamp check, so the check, the updates and
			// the county upsert all commit together.
			myString.Append("    BEGIN TRAN \n");
			myString.Append(" \n");
			// The whole update runs only when the row's rowversion still equals @TS_MainActor, so
			// a caller holding a stale timestamp changes nothing in MainActor, CustomerActor or
			// Address. The procedure still commits, then returns the current row through
			// Selectcustomer, and the caller has to compare that result to tell an update from a
			// lost race.
			myString.Append("    IF EXISTS (SELECT TS_MainActor \n");
			myString.Append("               FROM   MainActor \n");
			myString.Append("               WHERE  ActorID = @ActorID \n");
			myString.Append("                      AND TS_MainActor = @TS_MainActor) \n");
			myString.Append("      BEGIN \n");
			// Same customer-number fallback as in InsertCustomer. It runs only after the timestamp
			// check succeeds.
			myString.Append("          IF ( @CustomerNo IS NULL ) \n");
			myString.Append("            BEGIN \n");
			myString.Append("                EXEC Selectnewcustomerno \n");
			myString.Append("                  @CustomerNo output, \n");
			myString.Append("                  -9, \n");
			myString.Append("                  @RespEmployee_ID \n");
			myString.Append(" \n");
			myString.Append("                SET @CustomerNo = @CustomerNo \n");
			myString.Append("            END \n");
			myString.Append(" \n");
			// Every listed column is overwritten, so a NULL parameter clears the stored value, and
			// nothing here keeps a current value. The update also gives the row a new rowversion.
			// After it, the @TS_MainActor the caller sent no longer matches, and the next call
			// needs the row's new TS_MainActor.
			myString.Append("          UPDATE MainActor \n");
			myString.Append("          SET    Active = @Active, \n");
			myString.Append("                 Notes = @Notes, \n");
			myString.Append("                 Country = @Country, \n");
			myString.Append("                 HaveNBActor = @HaveNBActor, \n");
			myString.Append("                 Email = @Email, \n");
			// RevDate is always set from the server clock on update. No parameter can override it.
			myString.Append("                 RevDate = Getdate(), \n");
			myString.Append("                 Title = @Title, \n");
			myString.Append("                 FirstName = @FirstName, \n");
			myString.Append("                 LastName = @LastName, \n");
			myString.Append("                 Initials = @Initials, \n");
			myString.Append("                 PersonalNo = @PersonalNo, \n");
			myString.Append("                 Sex = @Sex, \n");
			myString.Append("                 CompanyName = @CompanyName, \n");
			myString.Append("                 OrgNo = @OrgNo, \n");
			myString.Append("                 Profession = @Profession, \n");
			myString.Append("                 BirthDate = @BirthDate, \n");
			myString.Append("                 AccountNumber = @AccountNumber, \n");
			myString.Append("                 AccountType = @AccountType, \n");
			myString.Append("                 Home = @Home, \n");
			myString.Append("                 Work = @Work, \n");
			myString.Append("                 Fax = @Fax, \n");
			myString.Append("                 Mobile = @Mobile, \n");
			myString.Append("                 EmailExtranet = @EmailExtranet \n");
			myString.Append("          WHERE  ActorID = @ActorID \n");
			myString.Append(" \n");
			// This update matches on ActorID only. If the actor has no CustomerActor row it
			// changes nothing, and unlike the Address and CountyActor blocks below, nothing
			// inserts one.
			myString.Append("          UPDATE CustomerActor \n");
			myString.Append("          SET    RespEmployee_ID = @RespEmployee_ID, \n");
			myString.Append("                 CustomerNo = @CustomerNo, \n");
			myString.Append("                 Protected = @Protected, \n");
			myString.Append("                 Speciality = @Speciality, \n");
			myString.Append("                 SocialSecurityOfficeNo = @SocialSecurityOfficeNo, \n");
			myString.Append("                 InvoicingRefNo = @InvoicingRefNo, \n");
			myString.Append("                 Locked = @Locked, \n");
			myString.Append("                 AlternativeID = @AlternativeID, \n");
			myString.Append("                 BuyersReference = @BuyersReference \n");
			myString.Append("          WHERE  ActorID = @ActorID \n");
			myString.Append(" \n");
			// If an address row already exists it is overwritten with whatever is passed,
			// including all NULLs. A new row is inserted only when at least one of Address1,
			// Address2, PostalCode or City is given, so an all-NULL update never creates an empty
			// address.
			myString.Append("          IF EXISTS (SELECT Actor_ID \n");
			myString.Append("                     FROM   Address \n");
			myString.Append("                     WHERE  Actor_ID = @ActorID) \n");
			myString.Append("            BEGIN \n");
			myString.Append("                UPDATE Address \n");
			myString.Append("                SET    Address1 = @Address1, \n");
			myString.Append("                       Address2 = @Address2, \n");
			myString.Append("                       PostalCode = @PostalCode, \n");
			myString.Append("                       City = @City, \n");
			myString.Append("                       MunicipalityCode = @MunicipalityCode, \n");
			myString.Append("                       AddressDiffer = @AddressDiffer \n");
			// Every Address row of this actor is updated here, not only the one with Priority 1.
			myString.Append("                WHERE  Address.Actor_ID = @ActorID \n");
			myString.Append("            END \n");
			// This branch is reached only when the actor has no Address row at all. For example,
			// an actor without an address, updated with only @City set, gets a new priority-1 row
			// whose other address parts are NULL.
			myString.Append("          ELSE IF ( @Address1 IS NOT NULL \n");
			myString.Append("                OR @Address2 IS NOT NULL \n");
			myString.Append("                OR @PostalCode IS NOT NULL \n");
			myString.Append("                OR @City IS NOT NULL ) \n");
			myString.Append("            BEGIN \n");
			myString.Append("                INSERT INTO Address \n");
			myString.Append("                            (Priority, \n");
			myString.Append("                             Name, \n");
			myString.Append("                             Address1, \n");
			myString.Append("                             Address2, \n");
			myString.Append("                             PostalCode, \n");
			myString.Append("                             City, \n");
			myString.Append("                             MunicipalityCode, \n");
			myString.Append("                             AddressDiffer, \n");
			myString.Append("                             Actor_ID) \n");
			myString.Append("                VALUES      (1, \n");
			myString.Append("                             N'', \n");
			myString.Append("                             @Address1, \n");
			myString.Append("                             @Address2, \n");
			myString.Append("                             @PostalCode, \n");
			myString.Append("                             @City, \n");
			myString.Append("                             @MunicipalityCode, \n");
			myString.Append("                             @AddressDiffer, \n");
			myString.Append("                             @ActorID) \n");
			myString.Append("            END \n");
			myString.Append(" \n");
			// This county block sits inside the timestamp check, so CountyActor is written only
			// for an actor whose stored ActorType is -7 and only when the concurrency check above
			// succeeded.
			myString.Append("    IF EXISTS(SELECT ActorID \n");
			myString.Append("              FROM   [MainActor] \n");
			myString.Append("              WHERE  ActorID = @ActorID \n");
			myString.Append("                     AND ActorType = -7) \n");
			myString.Append("      BEGIN \n");
			// This is an upsert. A county actor created before CountyActor rows existed, or
			// created without one, gets its row inserted on its first update instead of the UPDATE
			// matching no rows.
			myString.Append("          IF EXISTS (SELECT ActorID \n");
			myString.Append("                     FROM   [CountyActor] \n");
			myString.Append("                     WHERE  ActorID = @ActorID) \n");
			myString.Append("            BEGIN \n");
			myString.Append("                UPDATE [dbo].[CountyActor] \n");
			// Assigning ActorID to itself leaves the key unchanged, because the WHERE clause
			// already restricts the row to @ActorID.
			myString.Append("                SET    [ActorID] = @ActorID, \n");
			myString.Append("                       [DentistFee] = @DentistFee, \n");
			myString.Append("                       [HygienistFee] = @HygienistFee, \n");
			myString.Append("                       [CountyPriceList_GUID] = @CountyPriceList, \n");
			myString.Append("                       [CountyTreatmentListDentist_GUID] = @CountyTreatmentListDentist, \n");
			myString.Append("                       [CountyTreatmentListHygienist_GUID] = @CountyTreatmentListHygienist, \n");
			myString.Append("                       [DemandCertificateNr] = @DemandCertificateNr, \n");
			myString.Append("                       [CheckCertificateNr] = @CheckCertificateNr, \n");
			myString.Append("                       [RegExCertificateNr] = @RegExCertificateNr, \n");
			myString.Append("                       [PreliminaryAssessmentLevel] = @PreliminaryAssessmentLevel, \n");
			myString.Append("                       [WarningLevel] = @WarningLevel, \n");
			myString.Append("                       [PeriodStart] = @PeriodStart, \n");
			myString.Append("                       [InvoiceExportID] = @InvoiceExportID, \n");
			myString.Append("                       [DemandSpecialCondition] = @DemandSpecialCondition, \n");
			myString.Append("                       [CareModel] = @CareModel \n");
			myString.Append("                WHERE  ActorID = @ActorID \n");
			myString.Append("            END \n");
			// This is the insert branch of the upsert. It writes the same fifteen columns as the
			// CountyActor insert in InsertCustomer.
			myString.Append("          ELSE \n");
			myString.Append("            BEGIN \n");
			myString.Append("                INSERT INTO [CountyActor] \n");
			myString.Append("                            ([ActorID], \n");
			myString.Append("                             [DentistFee], \n");
			myString.Append("                             [HygienistFee], \n");
			myString.Append("                             [CountyPriceList_GUID], \n");
			myString.Append("                             [CountyTreatmentListDentist_GUID], \n");
			myString.Append("                             [CountyTreatmentListHygienist_GUID], \n");
			myString.Append("                             [DemandCertificateNr], \n");
			myString.Append("                             [CheckCertificateNr], \n");
			myString.Append("                             [RegExCertificateNr], \n");
			myString.Append("                             [PreliminaryAssessmentLevel], \n");
			myString.Append("                             [WarningLevel], \n");
			myString.Append("                             [PeriodStart], \n");
			myString.Append("                             [InvoiceExportID], \n");
			myString.Append("                             [DemandSpecialCondition], \n");
			myString.Append("                             [CareModel])  \n");
			myString.Append("                VALUES      (@ActorID, \n");
			myString.Append("                             @DentistFee, \n");
			myString.Append("                             @HygienistFee, \n");
			myString.Append("                             @CountyPriceList, \n");
			myString.Append("                             @CountyTreatmentListDentist, \n");
			myString.Append("                             @CountyTreatmentListHygienist, \n");
			myString.Append("                             @DemandCertificateNr, \n");
			myString.Append("                             @CheckCertificateNr, \n");
			myString.Append("                             @RegExCertificateNr, \n");
			myString.Append("                             @PreliminaryAssessmentLevel, \n");
			myString.Append("                             @WarningLevel, \n");
			myString.Append("                             @PeriodStart, \n");
			myString.Append("                             @InvoiceExportID, \n");
			myString.Append("                             @DemandSpecialCondition, \n");
			myString.Append("                             @CareModel) \n");
			myString.Append("            END \n");
			// This END closes the ActorType -7 block, and the next END closes the timestamp check.
			// Moving either one would change which statements depend on the concurrency check.
			myString.Append("      END \n");
			myString.Append("      END \n");
			myString.Append(" \n");
			// The transaction commits on both paths. A stale timestamp therefore raises no error
			// and causes no rollback, and the data is simply left unchanged.
			myString.Append("    COMMIT TRAN \n");
			myString.Append(" \n");
			myString.Append("    EXEC Selectcustomer @ActorID ");

			// As in InsertCustomer, the builder is converted once, and this method leaves the
			// shared _commandLine field untouched.
			retVal.CommandLine = myString.ToString();
			return retVal;
		}
		#endregion

		#region SP DeleteCustomer (Opus60)

		/// <summary>
		/// Deletion goes through the Customer object, filtered by both ActorID and TS_MainActor. A
		/// stale timestamp therefore deletes zero rows without raising an error, and NOCOUNT OFF
		/// lets the caller see that count.
		/// </summary>
		[OpusDB("DeleteCustomer", 2542, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
		public SP DeleteCustomer()
		{
			// This uses Opus60 and 0, the same version and number as SelectSocialInsuranceByID.
			// Its id, 2542, follows the insert and update.
			SP retVal = new SP("DeleteCustomer", OpusAppVer.Opus60, 0, "");

			// Cleared first because the field may still hold the script of the last _commandLine
			// method called on this instance.
			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.DeleteCustomer \n";
			_commandLine += "(@ActorID int,\n";
			_commandLine += "@TS_MainActor timestamp) \n";
			// AS and SET NOCOUNT OFF share a line. The semicolon ends the SET statement, and the
			// DELETE on the next line is the second statement of the body.
			_commandLine += "AS SET NOCOUNT OFF; \n";
			_commandLine += "DELETE FROM Customer \n";
			// Both conditions must hold. A matching ID with the current timestamp deletes one row.
			// A NULL @TS_MainActor equals nothing, so it deletes zero rows just as an old
			// timestamp does.
			_commandLine += "WHERE (ActorID = @ActorID) AND (TS_MainActor = @TS_MainActor)\n";

			// This procedure has no RETURN line and no comment block, so its body ends with the
			// DELETE and the status is 0.
			retVal.CommandLine = _commandLine;
			return retVal;
		}

		#endregion

	}
}
