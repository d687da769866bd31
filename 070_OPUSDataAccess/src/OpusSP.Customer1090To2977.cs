/*
 * Builds the T-SQL `CREATE PROCEDURE` scripts for the SelectCustomer, InsertCustomer and
 * UpdateCustomer stored procedures, one method per build range, and returns each script inside an
 * `SP` object in its `CommandLine`. Each method carries an `OpusDB` attribute whose procedure name
 * and range repeat the values passed to the `SP` constructor. The four SelectCustomer methods form
 * a chain of adjacent ranges, each starting at the build where the one before ends. The methods
 * only assemble text by string concatenation; nothing here opens a connection or runs a script.
 * InsertCustomer and UpdateCustomer both end by executing SelectCustomer, so all three procedures
 * hand back the customer in the same two-result-set layout, and the two writing methods build
 * their text in the class member `_commandLine`, which each clears before use.
 */
using OPUS.Main;

namespace OPUS.DataAccess
{
    partial class OpusSP
    {
        /// <summary>
        /// Select all data for specific customer.
        /// </summary>
        [OpusDB("SelectCustomer", 2470, OpusAppVer.Opus71, 2279, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2357)]
        public SP SelectCustomer2357()
        {
            // The SP constructor repeats the version range in the attribute above; both must
            // change together or the upgrader will install the script for a different range.
            SP sp = new SP("SelectCustomer", OpusAppVer.Opus71, 2279, "", OpusAppVer.Opus71, 2357);
            // The script is built by appending one T-SQL line at a time, and each fragment ends
            // with a newline. Without the newlines, neighbouring fragments would run together; for
            // example "AS" and "SELECT" would become one word and the `CREATE` would no longer
            // parse.
            string commandLine = "";
            // `CREATE PROCEDURE`, unlike `ALTER`, fails when a procedure of that name already
            // exists, and this text contains no `DROP`. It therefore installs cleanly only where
            // no SelectCustomer procedure is present yet.
            commandLine += "CREATE PROCEDURE dbo.SelectCustomer @ActorID INT \n";
            commandLine += "AS \n";
            // Only `ActorID` is qualified with a table name. Every other column is unqualified, so
            // each of those names must exist in only one of `Customer` and `CountyActor`. Adding a
            // column with the same name to either table would make that reference ambiguous.
            commandLine += "    SELECT Customer.ActorID, \n";
            // This is the row version that UpdateCustomer later receives as `@TS_MainActor` for
            // its concurrency check. The value a caller gets here is the one it has to pass back.
            commandLine += "           TS_MainActor, \n";
            commandLine += "           ClassicID, \n";
            commandLine += "           ActorType, \n";
            commandLine += "           RegDate, \n";
            commandLine += "           RevDate, \n";
            commandLine += "           Active, \n";
            commandLine += "           Notes, \n";
            commandLine += "           CreationType, \n";
            commandLine += "           Country, \n";
            commandLine += "           HaveNBActor, \n";
            commandLine += "           Email, \n";
            commandLine += "           OrgNo, \n";
            commandLine += "           CompanyName, \n";
            commandLine += "           Title, \n";
            commandLine += "           FirstName, \n";
            commandLine += "           LastName, \n";
            commandLine += "           Initials, \n";
            commandLine += "           DisplayedName, \n";
            commandLine += "           BirthDate, \n";
            commandLine += "           PersonalNo, \n";
            commandLine += "           DisplayedPersonalNo, \n";
            commandLine += "           Sex, \n";
            commandLine += "           Profession, \n";
            commandLine += "           Picture, \n";
            commandLine += "           AccountNumber, \n";
            commandLine += "           AccountType, \n";
            commandLine += "           RespEmployee_ID, \n";
            commandLine += "           CustomerNo, \n";
            commandLine += "           Protected, \n";
            commandLine += "           Speciality, \n";
            commandLine += "           SocialSecurityOfficeNo, \n";
            commandLine += "           Home, \n";
            // `WORK` is a reserved word in T-SQL, as in `COMMIT WORK`, so the column name only
            // parses inside brackets.
            commandLine += "           [Work], \n";
            commandLine += "           Fax, \n";
            commandLine += "           Mobile, \n";
            commandLine += "           Address1, \n";
            commandLine += "           Address2, \n";
            commandLine += "           City, \n";
            commandLine += "           PostalCode, \n";
            commandLine += "           MunicipalityCode, \n";
            commandLine += "           AddressDiffer, \n";
            commandLine += "           PreLastName, \n";
            commandLine += "           InvoicingRefNo, \n";
            commandLine += "           Locked, \n";
            commandLine += "           EmailExtranet, \n";
            commandLine += "           AlternativeID, \n";
            commandLine += "           [DentistFee], \n";
            commandLine += "           [HygienistFee], \n";
            commandLine += "           [CountyPriceList_GUID], \n";
            commandLine += "           [CountyTreatmentListDentist_GUID], \n";
            commandLine += "           [CountyTreatmentListHygienist_GUID], \n";
            commandLine += "           [DemandCertificateNr], \n";
            commandLine += "           [CheckCertificateNr], \n";
            commandLine += "           [RegExCertificateNr], \n";
            commandLine += "           [PreliminaryAssessmentLevel], \n";
            commandLine += "           [WarningLevel], \n";
            commandLine += "           [PeriodStart], \n";
            commandLine += "           [InvoiceExportID], \n";
            commandLine += "           [DemandSpecialCondition], \n";
            // `CareModel` closes the list and has no trailing comma. A column added after it has
            // to move the comma, which is what the later range does when it adds `EHFReference`
            // and `BuyersReference`.
            commandLine += "           [CareModel] \n";
            commandLine += "    FROM   dbo.Customer \n";
            // The LEFT JOIN keeps the customer row when it has no CountyActor row; the county fee,
            // price list and certificate columns then come back null.
            commandLine += "           LEFT JOIN CountyActor \n";
            // `ActorID` joins the two sources. If `CountyActor` held several rows for one
            // `ActorID`, the join would return the customer once per such row.
            commandLine += "             ON Customer.ActorID = CountyActor.ActorID \n";
            commandLine += "    WHERE  Customer.ActorID = @ActorID \n";
            // The `SELECT` and the `EXEC` below are separate statements without a semicolon
            // between them, which T-SQL accepts. The blank line is only layout.
            commandLine += " \n";
            // A second result set follows with the actor's groups, so readers must move past the
            // customer row to reach it. It is still returned when no customer matches and the
            // first set is empty.
            commandLine += "    EXEC Selectactorgroupsbyactorid @ActorID ";
            // The finished text becomes the `SP`'s `CommandLine`, and the `SP` is the method's
            // only output. The local string is not kept anywhere else.
            sp.CommandLine = commandLine;
            return sp;
        }

        
        /// <summary>
        /// Select all data for specific customer.
        /// </summary>
        [OpusDB("SelectCustomer", 2470, OpusAppVer.Opus71, 2357, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2918)]
        public SP SelectCustomer2918()
        {
            // This range begins where the previous SelectCustomer range ends, so each build falls
            // into exactly one script. The script text is the same as in that range.
            SP sp = new SP("SelectCustomer", OpusAppVer.Opus71, 2357, "", OpusAppVer.Opus71, 2918);
            // This repeats SelectCustomer2357's text line for line. Nothing shares text between
            // the methods, so a column change has to be made separately in each range that should
            // carry it.
            string commandLine = "";
            // The single `@ActorID` parameter is the same as in the range before, so code calling
            // the procedure works the same in both ranges.
            commandLine += "CREATE PROCEDURE dbo.SelectCustomer @ActorID INT \n";
            commandLine += "AS \n";
            commandLine += "    SELECT Customer.ActorID, \n";
            commandLine += "           TS_MainActor, \n";
            commandLine += "           ClassicID, \n";
            commandLine += "           ActorType, \n";
            commandLine += "           RegDate, \n";
            commandLine += "           RevDate, \n";
            commandLine += "           Active, \n";
            commandLine += "           Notes, \n";
            commandLine += "           CreationType, \n";
            commandLine += "           Country, \n";
            commandLine += "           HaveNBActor, \n";
            commandLine += "           Email, \n";
            commandLine += "           OrgNo, \n";
            commandLine += "           CompanyName, \n";
            commandLine += "           Title, \n";
            commandLine += "           FirstName, \n";
            commandLine += "           LastName, \n";
            commandLine += "           Initials, \n";
            commandLine += "           DisplayedName, \n";
            commandLine += "           BirthDate, \n";
            commandLine += "           PersonalNo, \n";
            commandLine += "           DisplayedPersonalNo, \n";
            commandLine += "           Sex, \n";
            commandLine += "           Profession, \n";
            commandLine += "           Picture, \n";
            commandLine += "           AccountNumber, \n";
            commandLine += "           AccountType, \n";
            commandLine += "           RespEmployee_ID, \n";
            commandLine += "           CustomerNo, \n";
            commandLine += "           Protected, \n";
            commandLine += "           Speciality, \n";
            commandLine += "           SocialSecurityOfficeNo, \n";
            commandLine += "           Home, \n";
            commandLine += "           [Work], \n";
            commandLine += "           Fax, \n";
            commandLine += "           Mobile, \n";
            commandLine += "           Address1, \n";
            commandLine += "           Address2, \n";
            commandLine += "           City, \n";
            commandLine += "           PostalCode, \n";
            commandLine += "           MunicipalityCode, \n";
            commandLine += "           AddressDiffer, \n";
            commandLine += "           PreLastName, \n";
            commandLine += "           InvoicingRefNo, \n";
            commandLine += "           Locked, \n";
            commandLine += "           EmailExtranet, \n";
            commandLine += "           AlternativeID, \n";
            commandLine += "           [DentistFee], \n";
            commandLine += "           [HygienistFee], \n";
            commandLine += "           [CountyPriceList_GUID], \n";
            commandLine += "           [CountyTreatmentListDentist_GUID], \n";
            commandLine += "           [CountyTreatmentListHygienist_GUID], \n";
            commandLine += "           [DemandCertificateNr], \n";
            commandLine += "           [CheckCertificateNr], \n";
            commandLine += "           [RegExCertificateNr], \n";
            commandLine += "           [PreliminaryAssessmentLevel], \n";
            commandLine += "           [WarningLevel], \n";
            commandLine += "           [PeriodStart], \n";
            commandLine += "           [InvoiceExportID], \n";
            commandLine += "           [DemandSpecialCondition], \n";
            commandLine += "           [CareModel] \n";
            // The `FROM`, join and `WHERE` clauses match the earlier range, so a customer without
            // county data still comes back as one row with null county columns.
            commandLine += "    FROM   dbo.Customer \n";
            commandLine += "           LEFT JOIN CountyActor \n";
            commandLine += "             ON Customer.ActorID = CountyActor.ActorID \n";
            commandLine += "    WHERE  Customer.ActorID = @ActorID \n";
            commandLine += " \n";
            // The groups result set follows from the same `EXEC` as in the earlier range, so code
            // reading the results handles both ranges alike.
            commandLine += "    EXEC Selectactorgroupsbyactorid @ActorID ";

            // As in the earlier range, the text goes into the returned `SP` and nothing is
            // executed here.
            sp.CommandLine = commandLine;
            return sp;
        }

        /// <summary>
        /// Installs the SelectCustomer version that adds the EHF and buyer reference columns.
        /// </summary>
        [OpusDB("SelectCustomer", 2470, OpusAppVer.Opus71, 2918, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2920)]
        public SP SelectCustomer2920()
        {
            // The range begins where the previous SelectCustomer range ends.
            SP sp = new SP("SelectCustomer", OpusAppVer.Opus71, 2918, "", OpusAppVer.Opus71, 2920);
            // This method still builds in a local string, not in `_commandLine`, so it leaves the
            // member used by the insert and update scripts untouched.
            string commandLine = "";
            // The parameter list is unchanged from the earlier ranges; only the column list
            // differs. Callers that pass just `@ActorID` need no change.
            commandLine += "CREATE PROCEDURE dbo.SelectCustomer @ActorID INT \n";
            commandLine += "AS \n";
            commandLine += "    SELECT Customer.ActorID, \n";
            commandLine += "           TS_MainActor, \n";
            commandLine += "           ClassicID, \n";
            commandLine += "           ActorType, \n";
            commandLine += "           RegDate, \n";
            commandLine += "           RevDate, \n";
            commandLine += "           Active, \n";
            commandLine += "           Notes, \n";
            commandLine += "           CreationType, \n";
            commandLine += "           Country, \n";
            commandLine += "           HaveNBActor, \n";
            commandLine += "           Email, \n";
            commandLine += "           OrgNo, \n";
            commandLine += "           CompanyName, \n";
            commandLine += "           Title, \n";
            commandLine += "           FirstName, \n";
            commandLine += "           LastName, \n";
            commandLine += "           Initials, \n";
            commandLine += "           DisplayedName, \n";
            commandLine += "           BirthDate, \n";
            commandLine += "           PersonalNo, \n";
            commandLine += "           DisplayedPersonalNo, \n";
            commandLine += "           Sex, \n";
            commandLine += "           Profession, \n";
            commandLine += "           Picture, \n";
            commandLine += "           AccountNumber, \n";
            commandLine += "           AccountType, \n";
            commandLine += "           RespEmployee_ID, \n";
            commandLine += "           CustomerNo, \n";
            commandLine += "           Protected, \n";
            commandLine += "           Speciality, \n";
            commandLine += "           SocialSecurityOfficeNo, \n";
            commandLine += "           Home, \n";
            commandLine += "           [Work], \n";
            commandLine += "           Fax, \n";
            commandLine += "           Mobile, \n";
            commandLine += "           Address1, \n";
            commandLine += "           Address2, \n";
            commandLine += "           City, \n";
            commandLine += "           PostalCode, \n";
            commandLine += "           MunicipalityCode, \n";
            commandLine += "           AddressDiffer, \n";
            commandLine += "           PreLastName, \n";
            commandLine += "           InvoicingRefNo, \n";
            commandLine += "           Locked, \n";
            commandLine += "           EmailExtranet, \n";
            commandLine += "           AlternativeID, \n";
            commandLine += "           [DentistFee], \n";
            commandLine += "           [HygienistFee], \n";
            commandLine += "           [CountyPriceList_GUID], \n";
            commandLine += "           [CountyTreatmentListDentist_GUID], \n";
            commandLine += "           [CountyTreatmentListHygienist_GUID], \n";
            commandLine += "           [DemandCertificateNr], \n";
            commandLine += "           [CheckCertificateNr], \n";
            commandLine += "           [RegExCertificateNr], \n";
            commandLine += "           [PreliminaryAssessmentLevel], \n";
            commandLine += "           [WarningLevel], \n";
            commandLine += "           [PeriodStart], \n";
            commandLine += "           [InvoiceExportID], \n";
            commandLine += "           [DemandSpecialCondition], \n";
            // EHFReference and BuyersReference are new in this range, placed before CareModel.
            // Readers that read columns by position need the new order.
            commandLine += "           [EHFReference], \n";
            commandLine += "           [BuyersReference], \n";
            // With the two new columns, `CareModel` moves from ordinal 61 to 63, counting
            // `Customer.ActorID` as 1. Ordinals 1 to 60, ending at `DemandSpecialCondition`, stay
            // as in the earlier ranges.
            commandLine += "           [CareModel] \n";
            // The sources are still only `Customer` and `CountyActor`, so the two new columns have
            // to come from one of these two tables for the `CREATE` to bind them.
            commandLine += "    FROM   dbo.Customer \n";
            commandLine += "           LEFT JOIN CountyActor \n";
            commandLine += "             ON Customer.ActorID = CountyActor.ActorID \n";
            commandLine += "    WHERE  Customer.ActorID = @ActorID \n";
            commandLine += " \n";
            // The groups result set still follows the customer row and is not affected by the
            // added columns.
            commandLine += "    EXEC Selectactorgroupsbyactorid @ActorID ";

            // The `SP` returned here holds the 63-column version of the procedure for this range
            // only.
            sp.CommandLine = commandLine;
            return sp;
        }        
        
        /// <summary>
        /// Installs SelectCustomer for builds from 2920 up to 2977 with the same 63-column list as
        /// SelectCustomer2920. It is the last SelectCustomer range in this file, so a range
        /// following it would start at 2977 to keep the chain without gaps.
        /// </summary>
        [OpusDB("SelectCustomer", 2470, OpusAppVer.Opus71, 2920, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2977)]
        public SP SelectCustomer2977()
        {
            // The range begins where the previous SelectCustomer range ends. The script text is
            // the same as in the previous range.
            SP sp = new SP("SelectCustomer", OpusAppVer.Opus71, 2920, "", OpusAppVer.Opus71, 2977);
            // The text is again built in a local string, separate from the `_commandLine` member.
            string commandLine = "";
            commandLine += "CREATE PROCEDURE dbo.SelectCustomer @ActorID INT \n";
            commandLine += "AS \n";
            commandLine += "    SELECT Customer.ActorID, \n";
            commandLine += "           TS_MainActor, \n";
            commandLine += "           ClassicID, \n";
            commandLine += "           ActorType, \n";
            commandLine += "           RegDate, \n";
            commandLine += "           RevDate, \n";
            commandLine += "           Active, \n";
            commandLine += "           Notes, \n";
            commandLine += "           CreationType, \n";
            commandLine += "           Country, \n";
            commandLine += "           HaveNBActor, \n";
            commandLine += "           Email, \n";
            commandLine += "           OrgNo, \n";
            commandLine += "           CompanyName, \n";
            commandLine += "           Title, \n";
            commandLine += "           FirstName, \n";
            commandLine += "           LastName, \n";
            commandLine += "           Initials, \n";
            commandLine += "           DisplayedName, \n";
            commandLine += "           BirthDate, \n";
            commandLine += "           PersonalNo, \n";
            commandLine += "           DisplayedPersonalNo, \n";
            commandLine += "           Sex, \n";
            commandLine += "           Profession, \n";
            commandLine += "           Picture, \n";
            commandLine += "           AccountNumber, \n";
            commandLine += "           AccountType, \n";
            commandLine += "           RespEmployee_ID, \n";
            commandLine += "           CustomerNo, \n";
            commandLine += "           Protected, \n";
            commandLine += "           Speciality, \n";
            commandLine += "           SocialSecurityOfficeNo, \n";
            commandLine += "           Home, \n";
            commandLine += "           [Work], \n";
            commandLine += "           Fax, \n";
            commandLine += "           Mobile, \n";
            commandLine += "           Address1, \n";
            commandLine += "           Address2, \n";
            commandLine += "           City, \n";
            commandLine += "           PostalCode, \n";
            commandLine += "           MunicipalityCode, \n";
            commandLine += "           AddressDiffer, \n";
            commandLine += "           PreLastName, \n";
            commandLine += "           InvoicingRefNo, \n";
            commandLine += "           Locked, \n";
            commandLine += "           EmailExtranet, \n";
            commandLine += "           AlternativeID, \n";
            commandLine += "           [DentistFee], \n";
            commandLine += "           [HygienistFee], \n";
            commandLine += "           [CountyPriceList_GUID], \n";
            commandLine += "           [CountyTreatmentListDentist_GUID], \n";
            commandLine += "           [CountyTreatmentListHygienist_GUID], \n";
            commandLine += "           [DemandCertificateNr], \n";
            commandLine += "           [CheckCertificateNr], \n";
            commandLine += "           [RegExCertificateNr], \n";
            commandLine += "           [PreliminaryAssessmentLevel], \n";
            commandLine += "           [WarningLevel], \n";
            commandLine += "           [PeriodStart], \n";
            commandLine += "           [InvoiceExportID], \n";
            commandLine += "           [DemandSpecialCondition], \n";
            // `EHFReference` and `BuyersReference` keep the ordinals 61 and 62 they got in the
            // previous range, and `CareModel` stays at 63.
            commandLine += "           [EHFReference], \n";
            commandLine += "           [BuyersReference], \n";
            commandLine += "           [CareModel] \n";
            commandLine += "    FROM   dbo.Customer \n";
            // The same `LEFT JOIN` as in every SelectCustomer range, so the row layout callers
            // read does not change between 2920 and 2977.
            commandLine += "           LEFT JOIN CountyActor \n";
            commandLine += "             ON Customer.ActorID = CountyActor.ActorID \n";
            commandLine += "    WHERE  Customer.ActorID = @ActorID \n";
            commandLine += " \n";
            // The actor groups still arrive as the second result set.
            commandLine += "    EXEC Selectactorgroupsbyactorid @ActorID ";

            // The returned `SP` carries the end build 2977 from its constructor together with this
            // text.
            sp.CommandLine = commandLine;
            return sp;
        }

        /// <summary>
        /// Installs the InsertCustomer procedure, which creates a customer's main data, customer
        /// data, address and phones and then returns the new customer through SelectCustomer.
        /// </summary>
        [OpusDB("InsertCustomer", 2540, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1090)]
        public SP InsertCustomer1090()
        {
            // A start build of 0 makes this the first InsertCustomer script, covering every build
            // before its end.
            SP sp = new SP("InsertCustomer", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1090);
            // `_commandLine` is a class member, not a local. It is cleared here so that text left
            // by an earlier call, such as UpdateCustomer1090, does not end up in front of this
            // script.
            _commandLine = "";
            // There is no `@ActorID` parameter. The key is generated by the `MainActor` insert,
            // and the caller learns it from the SelectCustomer result at the end.
            _commandLine += "       CREATE PROCEDURE dbo.InsertCustomer\n";
            _commandLine += "(\n";
            _commandLine += "\t@ActorType int,\n";
            _commandLine += "\t@ClassicID int,\n";
            // `@RegDate` and `@RevDate` are the only parameters with defaults, so a call may leave
            // them out. Every other parameter must be passed, even when its value is null.
            _commandLine += "\t@RegDate smalldatetime = null,\n";
            _commandLine += "\t@RevDate smalldatetime = null,\t\n";
            _commandLine += "\t@Active bit,\n";
            _commandLine += "\t@Notes VarChar(2000),\n";
            _commandLine += "\t@CreationType tinyint,\n";
            _commandLine += "\t@Country VarChar(50),\n";
            _commandLine += "\t@HaveNBActor bit,\n";
            _commandLine += "\t@Email VarChar(50),\n";
            _commandLine += "\t@CompanyName VarChar(50),\n";
            _commandLine += "\t@OrgNo VarChar(50),\n";
            _commandLine += "\t@Title VarChar(20),\n";
            _commandLine += "\t@FirstName VarChar(50),\n";
            _commandLine += "\t@LastName VarChar(50),\n";
            _commandLine += "\t@Initials VarChar(5),\n";
            _commandLine += "\t@BirthDate smalldatetime,\n";
            _commandLine += "\t@PersonalNo VarChar(40),\n";
            _commandLine += "\t@Sex tinyint,\n";
            _commandLine += "\t@Profession VarChar(50),\n";
            _commandLine += "\t@Home VarChar(30), \n";
            _commandLine += "\t@Work VarChar(30), \n";
            _commandLine += "\t@Fax VarChar(30), \n";
            _commandLine += "\t@Mobile VarChar(30), \n";
            _commandLine += "\t@Address1 VarChar(50),\n";
            _commandLine += "\t@Address2 VarChar(50),\n";
            _commandLine += "\t@PostalCode VarChar(10),\n";
            _commandLine += "\t@City VarChar(50),\n";
            _commandLine += "\t@MunicipalityCode VarChar(4),\n";
            _commandLine += "\t@AddressDiffer bit,\n";
            _commandLine += "\t@AccountNumber VarChar(20),\n";
            _commandLine += "\t@AccountType smallint,\n";
            _commandLine += "\t@RespEmployee_ID int,\n";
            // `@CustomerNo` has no default, so a caller that wants a generated number passes null
            // explicitly.
            _commandLine += "\t@CustomerNo int,\n";
            _commandLine += "\t@Protected bit,\n";
            _commandLine += "\t@Speciality int\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            // With `NOCOUNT OFF`, the client receives a row count for each insert before the
            // SelectCustomer result sets.
            _commandLine += "SET NOCOUNT OFF;\n";
            // With `XACT_ABORT ON`, a runtime error in any statement rolls back the whole
            // transaction and ends the procedure. A failed `Phone` insert then also removes the
            // `MainActor` row written before it, and the closing SelectCustomer is never reached.
            _commandLine += "SET XACT_ABORT ON;\n";
            _commandLine += "\n";
            _commandLine += "\n";
            // The MainActor, CustomerActor, Address and Phone inserts share one transaction so a
            // customer is written as a whole.
            _commandLine += "BEGIN TRAN\n";
            _commandLine += "\n";
            // Here `@ActorID` is a local variable, not a parameter as in the other procedures. It
            // stays null until it is set after the `MainActor` insert.
            _commandLine += "\tDECLARE @ActorID int\n";
            _commandLine += "\n";
            // A null CustomerNo is filled from SelectNewCustomerNo before the inserts, so
            // CustomerActor never receives a null number from this path.
            _commandLine += "\tif (@CustomerNo is null) \n";
            _commandLine += "\tbegin\n";
            // Because the call sits inside the open transaction, any table changes
            // SelectNewCustomerNo makes are rolled back together with the rest if a later insert
            // fails. The new number comes back through the `OUTPUT` parameter.
            _commandLine += "\tEXEC SelectNewCustomerNo @CustomerNo output, -9\n";
            _commandLine += "\tSet @CustomerNo = @CustomerNo\n";
            _commandLine += "\tend\n";
            _commandLine += "\n";
            // Null registration and revision dates default to the server clock at insert time.
            _commandLine += "\tif (@RegDate is null)  set @RegDate = getDate()\n";
            _commandLine += "\tif (@RevDate is null)  set @RevDate = getDate()\n";
            _commandLine += "\n";
            // The column list and the `VALUES` list are matched by position: 21 columns and 21
            // values in the same order. A new field has to be added at the same place in both
            // lines.
            _commandLine += "INSERT INTO MainActor (ActorType, Country, RegDate, RevDate,Active,Notes,CreationType, HaveNBActor, Email, Title, FirstName, LastName, Initials, BirthDate, PersonalNo, Sex, Profession, CompanyName, OrgNo, AccountNumber, AccountType)\n";
            _commandLine += "VALUES (@ActorType, @Country,  @RegDate, @RevDate,@Active,@Notes,@CreationType, @HaveNBActor, @Email, @Title, @FirstName, @LastName, @Initials, @BirthDate, @PersonalNo, @Sex, @Profession, @CompanyName, @OrgNo, @AccountNumber, @AccountType);\n";
            _commandLine += "\n";
            // The new MainActor key is captured right after the MainActor insert and before any
            // other insert, because CustomerActor, Address and Phone all take it as their actor
            // key.
            _commandLine += "\tset @ActorID = @@Identity\n";
            _commandLine += "\n";
            // Both the `MainActor` and `CustomerActor` rows are written before any `Address` or
            // `Phone` row, so those child rows always reference an actor that already exists.
            _commandLine += "INSERT INTO CustomerActor (ActorID, RespEmployee_ID, CustomerNo, Protected, Speciality)\n";
            _commandLine += "VALUES (@ActorID, @RespEmployee_ID, @CustomerNo, @Protected, @Speciality);\n";
            _commandLine += "\n";
            // An address row is created only when at least one of Address1, PostalCode or City is
            // given; Address2, MunicipalityCode and AddressDiffer alone do not create one.
            _commandLine += "\tif (@Address1 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            // For example, a call with only `@City` set creates one `Address` row with priority 1,
            // an empty name, the city filled in, and `Address1` and `PostalCode` null.
            _commandLine += "\tinsert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\n";
            _commandLine += "\tend\n";
            _commandLine += "\n";
            // Home, Work, Fax and Mobile are stored as Phone rows with type 2, 1, 3 and 4 and
            // priority 1, and only for values that are not null. UpdateCustomer reads and writes
            // the same type numbers, so they have to stay in step.
            _commandLine += "\tif (@Home is not null) begin\n";
            // For example, with Home and Mobile given and Work and Fax null, exactly two `Phone`
            // rows are created: type 2 for Home and type 4 for Mobile.
            _commandLine += "\tINSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@ActorID, @Home, 2, 1)\n";
            _commandLine += "\tend\n";
            _commandLine += "\tif (@Work is not null) begin\n";
            _commandLine += "\tINSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@ActorID, @Work, 1, 1)\n";
            _commandLine += "\tend\n";
            _commandLine += "\tif (@Fax is not null ) begin\n";
            _commandLine += "\tINSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@ActorID, @Fax, 3, 1)\n";
            _commandLine += "\tend\n";
            _commandLine += "\tif (@Mobile is not null) begin\n";
            _commandLine += "\tINSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@ActorID, @Mobile, 4, 1)\n";
            _commandLine += "\tend\n";
            _commandLine += "\n";
            // Reaching the commit means every insert above succeeded, because under `XACT_ABORT`
            // any earlier error would already have ended the procedure.
            _commandLine += "COMMIT TRAN\n";
            _commandLine += "\n";
            // This runs after COMMIT, so the caller gets back the stored customer, including the
            // generated ActorID, CustomerNo and dates, in the same layout SelectCustomer returns.
            _commandLine += "Exec SelectCustomer @ActorID\n";
            // The finished script goes into the returned `SP`. `_commandLine` keeps the same text
            // until the next method clears it.
            sp.CommandLine = _commandLine;
            return sp;
        }
        /// <summary>
        /// Update all customer main data in dbo.MainActor 
        /// </summary>
        [OpusDB("UpdateCustomer", 2541, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1090)]
        public SP UpdateCustomer1090()
        {
            // A start build of 0 makes this the first UpdateCustomer script, covering every build
            // before its end.
            SP sp = new SP("UpdateCustomer", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1090);
            // The text is cleared for the same reason as in InsertCustomer1090, since both methods
            // build in the same `_commandLine` member.
            _commandLine = "";
            // Unlike InsertCustomer, this procedure identifies the customer by `@ActorID`. It has
            // no `@ActorType`, `@CreationType`, `@RegDate` or `@RevDate` parameters, and none of
            // its parameters has a default, so every one must be passed.
            _commandLine += " CREATE PROCEDURE dbo.UpdateCustomer\n";
            _commandLine += "(\n";
            _commandLine += "\t@ActorID int,\n";
            // The row version the caller read; it must be sent unchanged for the update to take
            // effect.
            _commandLine += "\t@TS_MainActor timestamp,\n";
            _commandLine += "\t@ClassicID int,\n";
            _commandLine += "\t@Active bit,\n";
            _commandLine += "\t@Notes varchar(2000),\n";
            _commandLine += "\t@Country varchar(50),\n";
            _commandLine += "\t@HaveNBActor bit,\n";
            _commandLine += "\t@Email varchar(50),\n";
            _commandLine += "\t@CompanyName varchar(50),\n";
            _commandLine += "\t@OrgNo varchar(50),\n";
            _commandLine += "\t@Title varchar(20),\n";
            _commandLine += "\t@FirstName varchar(50),\n";
            _commandLine += "\t@LastName varchar(50),\n";
            _commandLine += "\t@Initials varchar(5),\n";
            _commandLine += "\t@BirthDate smalldatetime,\n";
            _commandLine += "\t@PersonalNo varchar(40),\n";
            _commandLine += "\t@Sex tinyint,\n";
            _commandLine += "\t@Profession varchar(50),\n";
            _commandLine += "\t@Home varchar(30), \n";
            _commandLine += "\t@Work varchar(30), \n";
            _commandLine += "\t@Fax varchar(30), \n";
            _commandLine += "\t@Mobile varchar(30), \n";
            _commandLine += "\t@Address1 varchar(50),\n";
            _commandLine += "\t@Address2 varchar(50),\n";
            _commandLine += "\t@PostalCode varchar(10),\n";
            _commandLine += "\t@City varchar(50),\n";
            _commandLine += "\t@MunicipalityCode varchar(4),\n";
            _commandLine += "\t@AddressDiffer bit,\n";
            _commandLine += "\t@AccountNumber VarChar(20),\n";
            _commandLine += "\t@AccountType smallint,\n";
            _commandLine += "\t@RespEmployee_ID int,\n";
            _commandLine += "\t@CustomerNo int,\n";
            _commandLine += "\t@Protected bit,\n";
            _commandLine += "\t@speciality int\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            // With `NOCOUNT OFF`, each `UPDATE`, `INSERT` and `DELETE` below sends its row count
            // ahead of the SelectCustomer result sets.
            _commandLine += "\tSET NOCOUNT OFF;\n";
            // The timestamp check and every write below it run inside one transaction.
            _commandLine += "\tBEGIN TRAN\n";
            // The whole update runs only when the row still carries the timestamp the caller read,
            // so a customer changed by someone else since it was loaded is left untouched; the
            // closing SelectCustomer still runs either way and returns the current stored data.
            _commandLine += "\tif EXISTS (Select  TS_MainActor from MainActor where ActorID =  @ActorID AND TS_MainActor = @TS_MainActor)\n";
            _commandLine += "\tbegin\n";
            // The customer number is assigned here as well, so a customer saved without one gets a
            // number on its first update.
            _commandLine += "\t\tif (@CustomerNo is null) \n";
            _commandLine += "\t\tbegin\n";
            // The number is drawn from the same SelectNewCustomerNo call, with the same arguments,
            // that InsertCustomer uses.
            _commandLine += "\t\tEXEC SelectNewCustomerNo @CustomerNo output, -9\n";
            _commandLine += "\t\tSet @CustomerNo = @CustomerNo\n";
            _commandLine += "\t\tend\n";
            _commandLine += "\t\n";
            // RevDate is always reset to the server time on update, and RegDate, ActorType and
            // CreationType are never changed here.
            _commandLine += "\t\tUPDATE MainActor SET Active = @Active, Notes = @Notes, Country = @Country, HaveNBActor = @HaveNBActor, Email = @Email, RevDate = getdate(), Title = @Title, FirstName = @FirstName, LastName = @LastName, Initials = @Initials, PersonalNo = @PersonalNo,Sex = @Sex,\n";
            _commandLine += "\t\t\tCompanyName = @CompanyName,OrgNo = @OrgNo, Profession = @Profession, BirthDate =  @BirthDate, AccountNumber = @AccountNumber, AccountType = @AccountType\n";
            // The `WHERE` uses `ActorID` alone, because the timestamp was already checked by the
            // `EXISTS` above.
            _commandLine += "\t\tWHERE ActorID = @ActorID\n";
            _commandLine += "\t\t\n";
            // If the actor has no `CustomerActor` row, this update changes nothing; no row is
            // inserted in that case.
            _commandLine += "\t\tUPDATE  CustomerActor SET RespEmployee_ID = @RespEmployee_ID, CustomerNo = @CustomerNo, Protected = @Protected, Speciality = @Speciality\n";
            _commandLine += "\t\tWHERE ActorID = @ActorID\n";
            _commandLine += "\n";
            // An existing address row is always overwritten, even with all nulls, so clearing
            // every field blanks the row rather than deleting it. A new row is added only under
            // the same rule InsertCustomer uses.
            _commandLine += "\t\tif exists (select Actor_ID from Address where Actor_ID =  @ActorID) begin\n";
            // The `WHERE` matches on `Actor_ID` alone, so the values are written to every
            // `Address` row the actor has.
            _commandLine += "\t\tupdate Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @ActorID\n";
            _commandLine += "\t\tend\n";
            // For example, when no address row exists and only `@Address2` is given, nothing is
            // written, because `Address2` alone does not meet this condition.
            _commandLine += "\t\telse if (@Address1 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            _commandLine += "\t\tinsert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\n";
            _commandLine += "\t\tend\n";
            _commandLine += "\n";
            // Each phone type follows the same three cases: a row exists and a number is given, so
            // it is updated; a row exists and the number is null, so the row is deleted; no row
            // exists and a number is given, so one is inserted with priority 1.
            _commandLine += "\t\tif exists (select Actor_ID from Phone where PhoneType_ID = 2 AND Actor_ID =  @ActorID) begin\n";
            // `NOT @Home IS NULL` reads as `NOT (@Home IS NULL)`, so only a null value leads to
            // the delete branch.
            _commandLine += "\t\tif (NOT @Home IS NULL)\n";
            _commandLine += "\t\tbegin\n";
            // Only `DisplayedNumber` changes; the row keeps its type and priority.
            _commandLine += "\t\tupdate Phone set DisplayedNumber = @Home  where PhoneType_ID = 2 AND Phone.Actor_ID = @ActorID\n";
            _commandLine += "\t\tend\n";
            _commandLine += "\t\telse\n";
            _commandLine += "\t\tbegin\n";
            // The delete removes every type 2 row of the actor, not only the priority 1 row.
            _commandLine += "\t\tDELETE Phone WHERE Actor_ID = @ActorID AND PhoneType_ID = 2\n";
            _commandLine += "\t\tend\n";
            _commandLine += "\t\tend\n";
            _commandLine += "\t\telse begin\n";
            _commandLine += "\t\tif (NOT @Home IS NULL)\n";
            _commandLine += "\t\tbegin\n";
            // A new row gets priority 1, the same priority InsertCustomer gives.
            _commandLine += "\t\tINSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES (@ActorID, @Home, 2, 1)\n";
            _commandLine += "\t\tend\n";
            _commandLine += "\t\tend\n";
            _commandLine += "\n";
            // Mobile uses type 4 here, matching the number InsertCustomer writes for it.
            _commandLine += "\t\tif exists (select Actor_ID from Phone where PhoneType_ID = 4 AND Actor_ID =  @ActorID) begin\n";
            _commandLine += "\t\tif (NOT @Mobile IS NULL)\n";
            _commandLine += "\t\tbegin\n";
            _commandLine += "\t\tupdate Phone set DisplayedNumber = @Mobile  where PhoneType_ID = 4 AND Phone.Actor_ID = @ActorID\n";
            _commandLine += "\t\tend\n";
            _commandLine += "\t\telse\n";
            _commandLine += "\t\tbegin\n";
            _commandLine += "\t\tDELETE Phone WHERE Actor_ID = @ActorID AND PhoneType_ID = 4\n";
            _commandLine += "\t\tend\n";
            _commandLine += "\t\tend\n";
            _commandLine += "\t\telse begin\n";
            _commandLine += "\t\tif (NOT @Mobile IS NULL)\n";
            _commandLine += "\t\tbegin\n";
            _commandLine += "\t\tINSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES (@ActorID, @Mobile, 4, 1)\n";
            _commandLine += "\t\tend\n";
            _commandLine += "\t\tend\n";
            _commandLine += "\n";
            // Work uses type 1, matching InsertCustomer.
            _commandLine += "\t\tif exists (select Actor_ID from Phone where PhoneType_ID = 1 AND Actor_ID =  @ActorID) begin\n";
            _commandLine += "\t\tif (NOT @Work IS NULL)\n";
            _commandLine += "\t\tbegin\n";
            _commandLine += "\t\tupdate Phone set DisplayedNumber = @Work  where PhoneType_ID = 1 AND Phone.Actor_ID = @ActorID\n";
            _commandLine += "\t\tend\n";
            _commandLine += "\t\telse\n";
            _commandLine += "\t\tbegin\n";
            _commandLine += "\t\tDELETE Phone WHERE Actor_ID = @ActorID AND PhoneType_ID = 1\n";
            _commandLine += "\t\tend\n";
            _commandLine += "\t\tend\n";
            _commandLine += "\t\telse begin\n";
            _commandLine += "\t\tif (NOT @Work IS NULL)\n";
            _commandLine += "\t\tbegin\n";
            _commandLine += "\t\tINSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES (@ActorID, @Work, 1, 1)\n";
            _commandLine += "\t\tend\n";
            _commandLine += "\t\tend\n";
            _commandLine += "\n";
            // For example, a customer stored with a fax number and saved with `@Fax` null loses
            // its type 3 row. Saving with a different number only rewrites `DisplayedNumber`.
            _commandLine += "\t\tif exists (select Actor_ID from Phone where PhoneType_ID = 3 AND Actor_ID =  @ActorID) begin\n";
            _commandLine += "\t\tif (NOT @Fax IS NULL)\n";
            _commandLine += "\t\tbegin\n";
            _commandLine += "\t\tupdate Phone set DisplayedNumber = @Fax  where PhoneType_ID = 3 AND Phone.Actor_ID = @ActorID\n";
            _commandLine += "\t\tend\n";
            _commandLine += "\t\telse\n";
            _commandLine += "\t\tbegin\n";
            _commandLine += "\t\tDELETE Phone WHERE Actor_ID = @ActorID AND PhoneType_ID = 3\n";
            _commandLine += "\t\tend\n";
            _commandLine += "\t\tend\n";
            _commandLine += "\t\telse begin\n";
            _commandLine += "\t\tif (NOT @Fax IS NULL)\n";
            _commandLine += "\t\tbegin\n";
            _commandLine += "\t\tINSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES (@ActorID, @Fax, 3, 1)\n";
            _commandLine += "\t\tend\n";
            _commandLine += "\t\tend\n";
            _commandLine += "\n";
            // This `end` closes the timestamp check, so every write from the customer number down
            // to the fax block lies inside it.
            _commandLine += "\t\tend\n";
            _commandLine += "\t\n";
            // The commit is reached on both paths. When the timestamp did not match, it ends a
            // transaction that made no changes.
            _commandLine += "Commit tran\n";
            _commandLine += "\n";
            // This runs after the commit whether or not the timestamp matched, so the caller
            // always receives the row as it is now stored and can compare it with what it sent.
            _commandLine += "  Exec SelectCustomer @ActorID        \n";

            // As in InsertCustomer1090, the `SP` receives whatever text `_commandLine` holds at
            // this point.
            sp.CommandLine = _commandLine;
            return sp;
        }
    }
}
