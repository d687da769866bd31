/*
 * Generates the T-SQL CREATE PROCEDURE scripts for the archive patient list, the single-row
 * application settings, country lookups and the BusinessInt and EmployeeInt tables, and wraps each
 * script in an SP object. Nothing is executed here: each method creates an SP with the procedure's
 * name, builds the script text, assigns it to CommandLine and returns the SP. Most methods use the
 * shared _commandLine field as a scratch buffer and reset it first, so each result depends on no
 * other call writing that field between its reset and its CommandLine assignment. SaveApplication
 * uses a local StringBuilder and SelectApplication a single expression. The generated procedures
 * call one another by name, such as InsertBusinessInt and SelectBusinessIntByID, so those
 * procedures must exist in the database when the generated ones run.
 */
namespace OPUS.DataAccess
{
    partial class OpusSP
    {
        #region SelectArchiveList
        /// <summary>
        /// Stored Procedure SelectArchiveList
        /// </summary>
        //This part is needed to be able to code create on this storedprocedure
        [OpusDB ("SelectArchiveList",1450,OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP SelectArchiveList()
        {
            // The SP wrapper is created first and receives the finished script only at the end,
            // once the whole text has been accumulated in _commandLine.
            SP op=new SP("SelectArchiveList", OpusAppVer.Opus60, 0,"");
            // The reset is required because every += below appends to whatever the shared field
            // already holds, including text left by a previously called method.
            _commandLine="";
            _commandLine+="CREATE PROCEDURE dbo.SelectArchiveList\n";
            _commandLine+="/* Show what */\n";
            // These first-group flags add columns, and for phone, address and exam data also
            // joins, to the result. All of them default to 0, so a caller passes only the ones it
            // wants switched on.
            _commandLine+="\t@SSN bit = 0,\n";
            _commandLine+="\t@RelativeName bit = 0,\n";
            _commandLine+="\t@Profession bit = 0,\n";
            _commandLine+="\t@Address bit = 0,\n";
            _commandLine+="\t@Phone bit = 0,\n";
            _commandLine+="\t@ExamBW bit = 0,\n";
            _commandLine+="/* Conditions */\n";
            // Each Cond/CondNOT pair adds a filter only when exactly one of the two is 1. Passing
            // both as 1, or both as 0, adds no predicate for that pair.
            _commandLine+="\t@CondRegDate bit = 0,\n";
            _commandLine+="\t@CondBirthDate bit = 0,\n";
            _commandLine+="\t@CondQuittedMoved bit = 0,\n";
            _commandLine+="\t@CondNOTQuittedMoved bit = 0,\n";
            _commandLine+="\t@CondDeceased bit = 0,\n";
            _commandLine+="\t@CondNOTDeceased bit = 0,\n";
            _commandLine+="\t@CondCustomerNo bit = 0,\n";
            _commandLine+="\t@CondNOTCustomerNo bit = 0,\n";
            // @CondRespActorID is an int, not a flag. 0 means no filter, and any other value
            // restricts rows to RespEmployee_ID equal to it.
            _commandLine+="\t@CondRespActorID int = 0,\n";
            _commandLine+="/* Order by */\n";
            _commandLine+="\t@OrderCustomerNo bit = 0,\n";
            _commandLine+="/* Conditions value */\n";
            // The date bounds are date-only strings of at most 10 characters. The body appends a
            // time of day to them, so they must be in a form SQL Server can convert once '
            // 00:00:00' or ' 23:59:59' is added.
            _commandLine+="\t@RegDate1 varchar(10) = null,\n";
            _commandLine+="\t@RegDate2 varchar(10) = null,\n";
            _commandLine+="\t@BirthDate1 varchar(10) = null,\n";
            // This last parameter has no trailing comma because a comma before AS is a syntax
            // error. A new parameter added after it needs a comma placed here.
            _commandLine+="\t@BirthDate2 varchar(10) = null\n";
            _commandLine+="\n";
            _commandLine+="AS\n";
            // This block comment is part of the procedure text and is stored with it in the
            // database. It documents the result and aliases but has no effect on execution.
            _commandLine+="/*\n";
            _commandLine+="Returns:\n";
            _commandLine+="Table \tPatient \tAlways\n";
            _commandLine+="Table \tAddress\t\tOptional\n";
            _commandLine+="Table \tPhone\t\tOptional\n";
            _commandLine+="Table \tDentalPatient\tOptional\n";
            _commandLine+="\n";
            _commandLine+="ALIAS table\n";
            _commandLine+="D - DentalPatient\n";
            _commandLine+="P - PhoneView (VIEW)\n";
            _commandLine+="A - Address\n";
            _commandLine+="E - Email\n";
            _commandLine+="*/\n";
            // SET NOCOUNT ON suppresses the row-count messages, so clients reading the result see
            // only the SELECT output.
            _commandLine+="SET NOCOUNT ON;\n";
            _commandLine+="\n";
            // @DentalPatient records whether DentalPatient has already been joined as D, so the
            // later condition blocks add that join at most once.
            _commandLine+="DECLARE @DentalPatient bit\n";
            _commandLine+="\n";
            // The query is assembled from four pieces: column list, FROM with joins, WHERE and
            // ORDER BY, concatenated in that order before execution. @strOrder is varchar(25),
            // enough for ' ORDER BY CustomerNo' at 20 characters.
            _commandLine+="DECLARE @strPatient nvarchar(1000)\n";
            _commandLine+="DECLARE @strFROM varchar(1000)\n";
            _commandLine+="DECLARE @strWHERE varchar(1000)\n";
            _commandLine+="DECLARE @strOrder varchar(25)\n";
            _commandLine+="\n";
            // ActorID, CustomerNo, LastName and FirstName are in every result. The flags below
            // only append columns after them.
            _commandLine+="SET @strPatient = N'SELECT ActorID,  CustomerNo, LastName, FirstName'\n";
            _commandLine+="SET @strFROM =  N' FROM Patient' \n";
            // @strWHERE starts empty. Each condition block tests for empty to choose between
            // opening with ' WHERE ' and joining with ' AND ', so whichever active condition comes
            // first starts the clause.
            _commandLine+="SET @strWHERE = N''\n";
            _commandLine+="\n";
            _commandLine+="SET @DentalPatient = 0\n";
            _commandLine+="\n";
            // Ordering is by LastName unless @OrderCustomerNo is 1.
            _commandLine+="if (@OrderCustomerNo = 1)\n";
            _commandLine+="\tSET @strOrder = N' ORDER BY CustomerNo'\n";
            _commandLine+="else\n";
            _commandLine+="\tSET @strOrder = N' ORDER BY LastName'\n";
            _commandLine+="\n";
            // The @SSN flag adds two columns, BirthDate and PersonalNo.
            _commandLine+="if (@SSN = 1)\n";
            _commandLine+="\tSET @strPatient = @strPatient + N', BirthDate, PersonalNo'\n";
            _commandLine+="\n";
            _commandLine+="--if (@RelativeName = 1)\n";
            _commandLine+="\t--SET @strPatient = @strPatient + N', BirthDate, PersonalNo'\n";
            _commandLine+="\n";
            _commandLine+="if (@Profession = 1)\n";
            _commandLine+="\tSET @strPatient = @strPatient + N', Profession'\n";
            _commandLine+="\n";
            // PhoneView is LEFT JOINed as P, so a patient with no phone row still appears, with
            // NULL Home, Work and Mobile.
            _commandLine+="if (@Phone  = 1)\t\n";
            _commandLine+="\tBEGIN\n";
            _commandLine+="SET @strPatient = @strPatient + N', P.Home AS Home, P.[Work] AS [Work], P.Mobile AS Mobile'\n";
            _commandLine+="\tSET @strFROM = @strFROM + N'  LEFT JOIN PhoneView AS P ON ActorID = P.Actor_ID' \n";
            _commandLine+="\tEND\n";
            _commandLine+="\n";
            // The address flag also brings in the email address. Both joins are LEFT JOINs, and
            // the added predicate keeps rows whose address and email have Priority 1 or no
            // matching row at all. A patient whose only address has Priority 2 gets A.Priority = 2
            // from the join, fails the predicate and drops out of the list.
            _commandLine+="if (@Address = 1)\n";
            _commandLine+="\tBEGIN\n";
            _commandLine+="\tSET @strPatient = @strPatient + N', A. Address1 As Address1'\n";
            _commandLine+="\tSET @strPatient = @strPatient + N', A.City As City'\n";
            _commandLine+="\tSET @strPatient = @strPatient + N', E.EmailAddress As Email'\n";
            _commandLine+="\tSET @strFROM = @strFROM + N'  LEFT JOIN Address AS A ON ActorID = A.Actor_ID' \n";
            _commandLine+="\tSET @strFROM = @strFROM + N'  LEFT JOIN Email AS E ON ActorID = E.Actor_ID' \n";
            // Nothing before this block writes @strWHERE, so here it is still empty and the clause
            // opens with WHERE. The else branch applies only if blocks are reordered.
            _commandLine+="\tif (@strWHERE = '')\n";
            _commandLine+="\t\tSET @strWHERE = N'  WHERE  ' \n";
            _commandLine+="\telse\n";
            _commandLine+="\t\tSET @strWHERE = @strWHERE + N'  AND ' \n";
            _commandLine+="\tSET @strWHERE = @strWHERE + N'  (A.Priority = 1 OR A.Priority IS NULL) ' \n";
            _commandLine+="\tSET @strWHERE = @strWHERE + N'  AND (E.Priority = 1 OR E.Priority IS NULL) ' \n";
            _commandLine+="\tEND\n";
            _commandLine+="\n";
            // Examination and BW dates come from DentalPatient joined as D. Setting @DentalPatient
            // to 1 stops the quit/moved and deceased blocks from joining D a second time.
            _commandLine+="if (@ExamBW = 1)\n";
            _commandLine+="\tBEGIN\n";
            _commandLine+="\tSET @strPatient = @strPatient + N',  D.ExaminationDate, D.BWDate'\n";
            _commandLine+="\tSET @strFROM = @strFROM + N'  LEFT JOIN DentalPatient AS D ON ActorID = D.Actor_ID' \n";
            _commandLine+="\tSET @DentalPatient = 1\n";
            _commandLine+="\tEND\n";
            _commandLine+="\n";
            // The registration range covers whole days: @RegDate1 gets ' 00:00:00' and @RegDate2
            // gets ' 23:59:59' appended, so equal bounds select one full day. If a bound is left
            // NULL while the flag is 1, the concatenation yields NULL and no row matches.
            _commandLine+="if (@CondRegDate = 1)\n";
            _commandLine+="\tBEGIN\n";
            _commandLine+="\tif (@strWHERE = '')\n";
            _commandLine+="\t\tSET @strWHERE = N'  WHERE  ' \n";
            _commandLine+="\telse\n";
            _commandLine+="\t\tSET @strWHERE = @strWHERE + N'  AND ' \n";
            // The doubled quotes are T-SQL escaping inside the N'...' literal, so the query gets
            // RegDate BETWEEN @RegDate1 + ' 00:00:00' AND @RegDate2 + ' 23:59:59'. The parameters
            // are referenced by name, not spliced in; sp_executesql binds their values at the end.
            _commandLine+="\tSET @strWHERE = @strWHERE + N'  RegDate BETWEEN @RegDate1 + '' 00:00:00'' AND @RegDate2 + '' 23:59:59'''\n";
            _commandLine+="\tEND\n";
            _commandLine+="\n";
            // Same whole-day range and NULL behaviour as the registration date block, applied to
            // BirthDate with the @BirthDate1 and @BirthDate2 bounds.
            _commandLine+="if (@CondBirthDate = 1)\n";
            _commandLine+="\tBEGIN\n";
            _commandLine+="\tif (@strWHERE = '')\n";
            _commandLine+="\t\tSET @strWHERE = N'  WHERE  ' \n";
            _commandLine+="\telse\n";
            _commandLine+="\t\tSET @strWHERE = @strWHERE + N'  AND ' \n";
            _commandLine+="\tSET @strWHERE = @strWHERE + N'  BirthDate BETWEEN @BirthDate1 + '' 00:00:00'' AND @BirthDate2 + '' 23:59:59'''\n";
            _commandLine+="\tEND\n";
            _commandLine+="\n";
            // Keeps patients whose DentalPatient row has RegQuitted or RegMoved set. Because D is
            // LEFT JOINed, a patient with no DentalPatient row has both NULL, so it is excluded
            // here and included by the opposite block.
            _commandLine+="if (@CondQuittedMoved = 1 AND @CondNOTQuittedMoved = 0)\n";
            _commandLine+="\tBEGIN\n";
            _commandLine+="\tif (@strWHERE = '')\n";
            _commandLine+="\t\tSET @strWHERE = N'  WHERE  ' \n";
            _commandLine+="\telse\n";
            _commandLine+="\t\tSET @strWHERE = @strWHERE + N'  AND ' \n";
            _commandLine+="\tSET @strWHERE = @strWHERE + N' (NOT D.RegQuitted IS NULL OR NOT D.RegMoved IS NULL)'\n";
            // The join is added only if no earlier block added it, since a second 'AS D' alias in
            // the same FROM would make the dynamic query fail.
            _commandLine+="\tif (@DentalPatient = 0)\n";
            _commandLine+="\t\tSET @strFROM = @strFROM + N'  LEFT JOIN DentalPatient AS D ON ActorID = D.Actor_ID' \n";
            _commandLine+="\tSET @DentalPatient = 1\t\n";
            _commandLine+="\tEND\n";
            _commandLine+="\n";
            // This is the opposite filter: it keeps rows with neither date set, including patients
            // with no DentalPatient row at all.
            _commandLine+="if (@CondQuittedMoved = 0 AND @CondNOTQuittedMoved = 1)\n";
            _commandLine+="\tBEGIN\n";
            _commandLine+="\tif (@strWHERE = '')\n";
            _commandLine+="\t\tSET @strWHERE = N'  WHERE  ' \n";
            _commandLine+="\telse\n";
            _commandLine+="\t\tSET @strWHERE = @strWHERE + N'  AND ' \n";
            _commandLine+="\tSET @strWHERE = @strWHERE + N' (D.RegQuitted IS NULL AND D.RegMoved IS NULL)'\n";
            _commandLine+="\tif (@DentalPatient = 0)\n";
            _commandLine+="\t\tSET @strFROM = @strFROM + N'  LEFT JOIN DentalPatient AS D ON ActorID = D.Actor_ID' \n";
            _commandLine+="\tSET @DentalPatient = 1\t\n";
            _commandLine+="\tEND\n";
            _commandLine+="\n";
            // Keeps only rows with RegDeceased set, adding the D join on demand in the same way as
            // the quit/moved blocks.
            _commandLine+="if (@CondDeceased = 1 AND @CondNOTDeceased = 0)\n";
            _commandLine+="\tBEGIN\n";
            _commandLine+="\tif (@strWHERE = '')\n";
            _commandLine+="\t\tSET @strWHERE = N'  WHERE  ' \n";
            _commandLine+="\telse\n";
            _commandLine+="\t\tSET @strWHERE = @strWHERE + N'  AND ' \n";
            _commandLine+="\tSET @strWHERE = @strWHERE + N' NOT D.RegDeceased IS NULL'\n";
            _commandLine+="\tif (@DentalPatient = 0)\n";
            _commandLine+="\t\tSET @strFROM = @strFROM + N'  LEFT JOIN DentalPatient AS D ON ActorID = D.Actor_ID' \n";
            _commandLine+="\tSET @DentalPatient = 1\t\n";
            _commandLine+="\tEND\n";
            _commandLine+="\n";
            // Keeps rows with no RegDeceased value; patients with no DentalPatient row also pass,
            // because the LEFT JOIN gives NULL.
            _commandLine+="if (@CondDeceased = 0 AND @CondNOTDeceased = 1)\n";
            _commandLine+="\tBEGIN\n";
            _commandLine+="\tif (@strWHERE = '')\n";
            _commandLine+="\t\tSET @strWHERE = N'  WHERE  ' \n";
            _commandLine+="\telse\n";
            _commandLine+="\t\tSET @strWHERE = @strWHERE + N'  AND ' \n";
            _commandLine+="\tSET @strWHERE = @strWHERE + N'  D.RegDeceased IS NULL'\n";
            _commandLine+="\tif (@DentalPatient = 0)\n";
            _commandLine+="\t\tSET @strFROM = @strFROM + N'  LEFT JOIN DentalPatient AS D ON ActorID = D.Actor_ID' \n";
            _commandLine+="\tSET @DentalPatient = 1\t\n";
            _commandLine+="\tEND\n";
            _commandLine+="\n";
            // The customer-number filters test Patient's own CustomerNo column, so unlike the D
            // conditions they need no extra join.
            _commandLine+="if (@CondCustomerNo = 1 AND @CondNOTCustomerNo = 0)\n";
            _commandLine+="\tBEGIN\n";
            _commandLine+="\tif (@strWHERE = '')\n";
            _commandLine+="\t\tSET @strWHERE = N'  WHERE  ' \n";
            _commandLine+="\telse\n";
            _commandLine+="\t\tSET @strWHERE = @strWHERE + N'  AND ' \n";
            _commandLine+="\tSET @strWHERE = @strWHERE + N' NOT CustomerNo IS NULL'\n";
            _commandLine+="\tEND\n";
            _commandLine+="\n";
            _commandLine+="if (@CondCustomerNo = 0 AND @CondNOTCustomerNo = 1)\n";
            _commandLine+="\tBEGIN\n";
            _commandLine+="\tif (@strWHERE = '')\n";
            _commandLine+="\t\tSET @strWHERE = N'  WHERE  ' \n";
            _commandLine+="\telse\n";
            _commandLine+="\t\tSET @strWHERE = @strWHERE + N'  AND ' \n";
            _commandLine+="\tSET @strWHERE = @strWHERE + N'  CustomerNo IS NULL'\n";
            _commandLine+="\tEND\n";
            _commandLine+="\n";
            // The employee ID is converted to text and spliced into the query, unlike the dates,
            // which are passed as parameters. varchar(15) holds any int; the longest, -2147483648,
            // is 11 characters.
            _commandLine+="if (@CondRespActorID <> 0)\n";
            _commandLine+="\tBEGIN\n";
            _commandLine+="\tif (@strWHERE = '')\n";
            _commandLine+="\t\tSET @strWHERE = N'  WHERE  ' \n";
            _commandLine+="\telse\n";
            _commandLine+="\t\tSET @strWHERE = @strWHERE + N'  AND ' \n";
            _commandLine+="\tSET @strWHERE = @strWHERE + N'  RespEmployee_ID = '  + CONVERT(varchar(15), @CondRespActorID)\n";
            _commandLine+="\tEND\n";
            _commandLine+="\n";
            _commandLine+="\n";
            // Worked example with @Phone = 1, @CondCustomerNo = 1 and every other flag 0: SELECT
            // ActorID, CustomerNo, LastName, FirstName, P.Home AS Home, P.[Work] AS [Work],
            // P.Mobile AS Mobile FROM Patient LEFT JOIN PhoneView AS P ON ActorID = P.Actor_ID
            // WHERE NOT CustomerNo IS NULL ORDER BY LastName.
            _commandLine+="SET @strPatient =  @strPatient + @strFROM + @strWHERE + @strOrder\n";
            _commandLine+="\n";
            // sp_executesql always receives the declaration list and all four date values.
            // References to them in the dynamic text therefore resolve whichever date conditions
            // are on, and unused values are simply ignored.
            _commandLine+="EXEC sp_executesql @strPatient, N'@RegDate1 varchar(10), @RegDate2 varchar(10), @BirthDate1 varchar(10), @BirthDate2 varchar(10)', @RegDate1, @RegDate2, @BirthDate1, @BirthDate2\n";
            _commandLine+="\t\n";
            // RETURN without a value ends the procedure with status 0.
            _commandLine+="RETURN\n";
            // Only here does the SP receive the script. The shared field keeps the same text until
            // the next method resets it.
            op.CommandLine=_commandLine;
            return op;
        }

        #endregion

        #region SaveApplication
        /// <summary>
        /// Stored Procedure SaveApplication
        /// </summary>
        //This part is needed to be able to code create on this storedprocedure
        [OpusDB("SaveApplication", 1470, OpusAppVer.Opus70, 1934, OPUS.Main.OpusBuild.General)]
        public SP SaveApplication()
        {
            // The script is built in a local StringBuilder, so this method neither depends on nor
            // changes the shared _commandLine field.
            SP op = new SP("SaveApplication", OpusAppVer.Opus70, 1934, "");
            System.Text.StringBuilder strSQL = new System.Text.StringBuilder();

            // None of the eight parameters has a default, so every call must supply every setting
            // even when only one changes.
            strSQL.Append("CREATE PROCEDURE dbo.Saveapplication (@LicenseProfile      VARBINARY(MAX), \n");
            strSQL.Append("                                     @LicenseKey          VARCHAR(MAX), \n");
            strSQL.Append("                                     @DBLanguage          INT, \n");
            strSQL.Append("                                     @DBCulture           VARCHAR(10), \n");
            strSQL.Append("                                     @DBTest              BIT, \n");
            strSQL.Append("                                     @LoginSystem         VARCHAR(20), \n");
            strSQL.Append("                                     @MessengerServerIP   VARCHAR(20), \n");
            strSQL.Append("                                     @MessengerServerPort SMALLINT) \n");
            strSQL.Append("AS \n");
            // Application is kept as one settings row with ApplicationID fixed at 1. The row is
            // updated if it exists and inserted with ID 1 otherwise, so repeated saves keep that
            // single row.
            strSQL.Append("  IF EXISTS(SELECT ApplicationID \n");
            strSQL.Append("            FROM   Application \n");
            strSQL.Append("            WHERE  ApplicationID = 1) \n");
            strSQL.Append("    BEGIN \n");
            strSQL.Append("        UPDATE Application \n");
            strSQL.Append("        SET    LicenseProfile = @LicenseProfile, \n");
            strSQL.Append("               LicenseKey = @LicenseKey, \n");
            strSQL.Append("               DBLanguage = @DBLanguage, \n");
            strSQL.Append("               DBCulture = @DBCulture, \n");
            strSQL.Append("               DBTest = @DBTest, \n");
            strSQL.Append("               LoginSystem = @LoginSystem, \n");
            strSQL.Append("               MessengerServerIP = @MessengerServerIP, \n");
            strSQL.Append("               MessengerServerPort = @MessengerServerPort \n");
            strSQL.Append("        WHERE  ApplicationID = 1 \n");
            strSQL.Append("    END \n");
            strSQL.Append("  ELSE \n");
            strSQL.Append("    BEGIN \n");
            strSQL.Append("        INSERT INTO [Application] \n");
            strSQL.Append("                    (ApplicationID, \n");
            strSQL.Append("                     LicenseProfile, \n");
            strSQL.Append("                     LicenseKey, \n");
            strSQL.Append("                     DBLanguage, \n");
            strSQL.Append("                     DBCulture, \n");
            strSQL.Append("                     DBTest, \n");
            strSQL.Append("                     LoginSystem, \n");
            strSQL.Append("                     MessengerServerIP, \n");
            strSQL.Append("                     MessengerServerPort) \n");
            strSQL.Append("        VALUES      ( 1, \n");
            strSQL.Append("                      @LicenseProfile, \n");
            strSQL.Append("                      @LicenseKey, \n");
            strSQL.Append("                      @DBLanguage, \n");
            strSQL.Append("                      @DBCulture, \n");
            strSQL.Append("                      @DBTest, \n");
            strSQL.Append("                      @LoginSystem, \n");
            strSQL.Append("                      @MessengerServerIP, \n");
            strSQL.Append("                      @MessengerServerPort ) \n");
            strSQL.Append("    END \n");
            strSQL.Append(" \n");

            // After the settings are stored, the procedure also deletes each WorkPeriod whose
            // PeriodStart is later than its employee's RegQuitted. Employees with no quit date are
            // untouched, and a period starting exactly at RegQuitted is kept, since the test is
            // strictly greater.
            strSQL.Append("  DELETE FROM WorkPeriod \n");
            strSQL.Append("  WHERE  WorkPeriodID IN (SELECT WorkPeriodID \n");
            strSQL.Append("                          FROM   WorkPeriod \n");
            strSQL.Append("                                 JOIN Employee \n");
            strSQL.Append("                                   ON WorkPeriod.Employee_ID = Employee.ActorID \n");
            strSQL.Append("                          WHERE  PeriodStart > RegQuitted \n");
            strSQL.Append("                                 AND NOT RegQuitted IS NULL) ");

            // The last appended line has no trailing newline; it ends the script.
            op.CommandLine = strSQL.ToString();

            return op;
        }

        #endregion

        #region SelectApplication
        /// <summary>
        /// Stored Procedure SelectApplication
        /// </summary>
        //This part is needed to be able to code create on this storedprocedure
        [OpusDB("SelectApplication", 1490, OpusAppVer.Opus62, 2173, OPUS.Main.OpusBuild.General)]
        public SP SelectApplication()
        {
            // The whole script is one concatenated expression assigned straight to CommandLine, so
            // the shared _commandLine field is not touched.
            SP op=new SP("SelectApplication", OpusAppVer.Opus62, 2173,"");
            // Reads only the ApplicationID 1 row that SaveApplication writes. It also returns
            // TestSystem, a column SaveApplication does not write.
            op.CommandLine="CREATE PROCEDURE dbo.[SelectApplication] \n"  
            +"AS\n"
            +"\n"
            +"SELECT\n"
            +"\t[ApplicationID],\n"
            +"\t[LicenseProfile],\n"
            +"\t[LicenseKey], \n"
            +"\t[DBLanguage], \n"
            +"\t[DBTest], \n"
            +"\t[LoginSystem], \n"
            +"   [DBCulture], \n"
            +"\t[MessengerServerIP], \n"
            +"\t[MessengerServerPort], \n"
            +"\t[TestSystem] \n"
            +"FROM [Application]\n"
            +"WHERE [ApplicationID] = 1\n";
            return op;
        }

        #endregion

        #region SelectCountryList
        /// <summary>
        /// Stored Procedure SelectCountryList
        /// </summary>
        //This part is needed to be able to code create on this storedprocedure
        [OpusDB("SelectCountryList", 1500, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP SelectCountryList()
        {
            // Lists every Country row. There is no WHERE or ORDER BY, so the row order is not
            // guaranteed.
            SP op=new SP("SelectCountryList", OpusAppVer.Opus60, 0,"");
            _commandLine="";
            _commandLine+="CREATE PROCEDURE dbo.[SelectCountryList] \n";
            _commandLine+="AS\n";
            _commandLine+="\n";
            _commandLine+="SELECT\n";
            _commandLine+="\t[CountryID],\n";
            _commandLine+="\t[CountryName],\n";
            _commandLine+="\t[OpusBuild],\n";
            _commandLine += "\t[PhoneCountryCode] \n";
            _commandLine+="FROM [Country]\n";
            op.CommandLine=_commandLine;
            return op;
        }

        #endregion

        #region SelectCountryByID
        /// <summary>
        /// Stored Procedure SelectCountryByID
        /// </summary>
        //This part is needed to be able to code create on this storedprocedure
        [OpusDB("SelectCountryByID", 1510, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP SelectCountryByID()
        {
            // Returns the same columns as SelectCountryList for one CountryID. An unknown ID
            // yields an empty result set, not an error.
            SP op=new SP("SelectCountryByID", OpusAppVer.Opus60, 0,"");
            _commandLine="";
            _commandLine+="CREATE PROCEDURE dbo.[SelectCountryByID] \n";
            _commandLine+="(\n";
            _commandLine+="\t@CountryID [int]\n";
            _commandLine+=")\n";
            _commandLine+="AS\n";
            _commandLine+="\n";
            _commandLine+="SELECT \n";
            _commandLine+="\t[CountryID],\n";
            _commandLine+="\t[CountryName],\n";
            _commandLine+="\t[OpusBuild],\n";
            _commandLine += "\t[PhoneCountryCode] \n";
            _commandLine+="FROM [Country]\n";
            _commandLine+="WHERE \n";
            _commandLine+="\t[CountryID] = @CountryID\n";
            op.CommandLine=_commandLine;
            return op;
        }

        #endregion

        #region DeleteBusinessInt
        /// <summary>
        /// Stored Procedure DeleteBusinessInt
        /// </summary>
        //This part is needed to be able to code create on this storedprocedure
        [OpusDB("DeleteBusinessInt", 5010, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP DeleteBusinessInt()
        {
            // Removes a business and the PermissionInt rows tied to it, in two separate statements
            // with no transaction.
            SP op=new SP("DeleteBusinessInt", OpusAppVer.Opus60, 0,"");
            _commandLine="";
            _commandLine+="CREATE PROCEDURE dbo.[DeleteBusinessInt] \n";
            _commandLine+="(\n";
            _commandLine+="\t@BusinessIntID [int]\n";
            _commandLine+=")\n";
            _commandLine+="AS\n";
            _commandLine+="\n";
            // The PermissionInt rows go first, with Business_ID compared directly to the
            // BusinessIntID argument, before the BusinessInt row itself is deleted.
            _commandLine+="DELETE FROM  PermissionInt\n";
            _commandLine+="WHERE Business_ID =  @BusinessIntID\n";
            _commandLine+="\n";
            _commandLine+="DELETE FROM [BusinessInt]\n";
            _commandLine+="WHERE \n";
            _commandLine+="\t[BusinessIntID] = @BusinessIntID\n";
            op.CommandLine=_commandLine;
            return op;
        }

        #endregion

        #region InsertBusinessInt
        /// <summary>
        /// Stored Procedure InsertBusinessInt
        /// </summary>
        //This part is needed to be able to code create on this storedprocedure
        [OpusDB("InsertBusinessInt", 5020, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP InsertBusinessInt()
        {
            // Creates a BusinessInt row and returns it through SelectBusinessIntByID.
            SP op=new SP("InsertBusinessInt", OpusAppVer.Opus60, 0,"");
            _commandLine="";
            _commandLine+="CREATE PROCEDURE dbo.[InsertBusinessInt]\n";
            _commandLine+="(\n";
            _commandLine+="\t@LicenseProfileInt_ID [int],\n";
            _commandLine+="\t@BusinessOPUSID [int],\n";
            _commandLine+="\t@BusinessName [varchar](50)\n";
            _commandLine+=")\n";
            _commandLine+="AS\n";
            _commandLine+="\n";
            _commandLine+="\t\n";
            // The insert and the UpdateBusinessOPUSID call run in one transaction, so the new row
            // and the @InUse = 0 update for the same BusinessOPUSID are committed together.
            _commandLine+="BEGIN TRAN\n";
            _commandLine+="\tINSERT INTO BusinessInt (LicenseProfileInt_ID, BusinessOPUSID, BusinessName) \n";
            _commandLine+="\tVALUES (@LicenseProfileInt_ID, @BusinessOPUSID, @BusinessName)\n";
            _commandLine+="\n";
            _commandLine+="\tEXEC UpdateBusinessOPUSID @BusinessOPUSID = @BusinessOPUSID, @InUse = 0\n";
            _commandLine+="\t\n";
            _commandLine+="COMMIT TRAN\n";
            _commandLine+="\n";
            // @@Identity is read after COMMIT to fetch the new row. It holds the last identity
            // produced in the session, so this relies on the BusinessInt insert being the last
            // identity-generating insert before this line.
            _commandLine+="exec SelectBusinessIntByID @@Identity\n";
            op.CommandLine=_commandLine;
            return op;
        }

        #endregion

        #region SelectBusinessIntByID
        /// <summary>
        /// Stored Procedure SelectBusinessIntByID
        /// </summary>
        //This part is needed to be able to code create on this storedprocedure
        [OpusDB("SelectBusinessIntByID", 5030, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP SelectBusinessIntByID()
        {
            // Fetches one BusinessInt row by its identity; an unknown ID returns an empty result.
            SP op=new SP("SelectBusinessIntByID", OpusAppVer.Opus60, 0,"");
            _commandLine="";
            _commandLine+="CREATE PROCEDURE dbo.[SelectBusinessIntByID] \n";
            _commandLine+="(\n";
            _commandLine+="\t@BusinessIntID [int]\n";
            _commandLine+=")\n";
            _commandLine+="AS\n";
            _commandLine+="SELECT \n";
            _commandLine+="\t[BusinessIntID],\n";
            _commandLine+="\t[LicenseProfileInt_ID],\n";
            _commandLine+="\t[BusinessOPUSID],\n";
            _commandLine+="\t[BusinessName],\n";
            // BINARY_CHECKSUM over BusinessName is returned as CheckSum. It changes when the name
            // changes, though different names can share a value.
            _commandLine+="\tBINARY_CHECKSUM([BusinessName]) AS [CheckSum]\n";
            _commandLine+="FROM [BusinessInt]\n";
            _commandLine+="WHERE \n";
            _commandLine+="\t[BusinessIntID] = @BusinessIntID\n";
            op.CommandLine=_commandLine;
            return op;
        }

        #endregion

        #region SelectBusinessIntByLicenseProfile
        /// <summary>
        /// Stored Procedure SelectBusinessIntByLicenseProfile
        /// </summary>
        //This part is needed to be able to code create on this storedprocedure
        [OpusDB("SelectBusinessIntByLicenseProfile", 5040, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP SelectBusinessIntByLicenseProfile()
        {
            // Same columns as SelectBusinessIntByID, filtered by license profile, so it can return
            // several rows.
            SP op=new SP("SelectBusinessIntByLicenseProfile", OpusAppVer.Opus60, 0,"");
            _commandLine="";
            _commandLine+="CREATE PROCEDURE dbo.[SelectBusinessIntByLicenseProfile] \n";
            _commandLine+="(\n";
            _commandLine+="\t@LicenseProfileInt_ID [int]\n";
            _commandLine+=")\n";
            _commandLine+="AS\n";
            _commandLine+="SELECT \n";
            _commandLine+="\t[BusinessIntID],\n";
            _commandLine+="\t[LicenseProfileInt_ID],\n";
            _commandLine+="\t[BusinessOPUSID],\n";
            _commandLine+="\t[BusinessName],\n";
            _commandLine+="\tBINARY_CHECKSUM([BusinessName]) AS [CheckSum]\n";
            _commandLine+="FROM [BusinessInt]\n";
            _commandLine+="WHERE \n";
            _commandLine+="\t[LicenseProfileInt_ID] = @LicenseProfileInt_ID\n";
            op.CommandLine=_commandLine;
            return op;
        }

        #endregion

        #region SelectBusinessIntList
        /// <summary>
        /// Stored Procedure SelectBusinessIntList
        /// </summary>
        //This part is needed to be able to code create on this storedprocedure
        [OpusDB("SelectBusinessIntList", 5050, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP SelectBusinessIntList()
        {
            // Returns every BusinessInt row with the same CheckSum column and no ordering.
            SP op=new SP("SelectBusinessIntList", OpusAppVer.Opus60, 0,"");
            _commandLine="";
            _commandLine+="CREATE PROCEDURE dbo.[SelectBusinessIntList] \n";
            _commandLine+="AS\n";
            _commandLine+="SELECT\n";
            _commandLine+="\t[BusinessIntID],\n";
            _commandLine+="\t[LicenseProfileInt_ID],\n";
            _commandLine+="\t[BusinessOPUSID],\n";
            _commandLine+="\t[BusinessName],\n";
            _commandLine+="\tBINARY_CHECKSUM([BusinessName]) AS [CheckSum]\n";
            _commandLine+="FROM [BusinessInt]\n";
            op.CommandLine=_commandLine;
            return op;
        }

        #endregion

        #region UpdateBusinessInt
        /// <summary>
        /// Stored Procedure UpdateBusinessInt
        /// </summary>
        //This part is needed to be able to code create on this storedprocedure
        [OpusDB("UpdateBusinessInt", 5060, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP UpdateBusinessInt()
        {
            // The leading newline and spaces before CREATE are whitespace only and do not affect
            // the statement.
            SP op=new SP("UpdateBusinessInt", OpusAppVer.Opus60, 0,"");
            _commandLine="";
            _commandLine+="\n";
            _commandLine+="            CREATE PROCEDURE dbo.[UpdateBusinessInt]\n";
            _commandLine+="(\n";
            _commandLine+="\t@BusinessIntID [int],\n";
            _commandLine+="\t@LicenseProfileInt_ID [int],\n";
            _commandLine+="\t@BusinessOPUSID [int],\n";
            _commandLine+="\t@BusinessName [varchar](50)\n";
            _commandLine+=")\n";
            _commandLine+="AS \n";
            // The row is located by the pair BusinessOPUSID and LicenseProfileInt_ID, not by
            // @BusinessIntID. If a row with that pair exists it is updated; otherwise
            // InsertBusinessInt creates and returns one, so the procedure acts as an upsert.
            _commandLine+="if (EXISTS (Select  BusinessIntID from BusinessInt where BusinessOPUSID =  Cast(@BusinessOPUSID as int) AND LicenseProfileInt_ID = Cast(@LicenseProfileInt_ID as int)))\n";
            _commandLine+="begin\n";
            _commandLine+="\tUPDATE [BusinessInt] \n";
            _commandLine+="\tSET [LicenseProfileInt_ID] = @LicenseProfileInt_ID, [BusinessOPUSID] = @BusinessOPUSID, [BusinessName] = @BusinessName\n";
            _commandLine+="\tWHERE BusinessOPUSID =  Cast(@BusinessOPUSID as int) AND LicenseProfileInt_ID = Cast(@LicenseProfileInt_ID as int)\n";
            _commandLine+="\t\n";
            // The re-read uses @BusinessIntID, so it returns the updated row only when the
            // caller's ID is that of the row the pair matched.
            _commandLine+="\texec SelectBusinessIntByID @BusinessIntID\n";
            _commandLine+="end\n";
            _commandLine+="else\n";
            _commandLine+="begin\n";
            // Positional arguments follow InsertBusinessInt's parameter order:
            // LicenseProfileInt_ID, BusinessOPUSID, BusinessName. @BusinessIntID is not passed
            // because a new identity is generated.
            _commandLine+="\tEXEC InsertBusinessInt @LicenseProfileInt_ID, @BusinessOPUSID, @BusinessName\n";
            _commandLine+="end\n";
            op.CommandLine=_commandLine;
            return op;
        }

        #endregion

        #region DeleteEmployeeInt
        /// <summary>
        /// Stored Procedure DeleteEmployeeInt
        /// </summary>
        //This part is needed to be able to code create on this storedprocedure
        [OpusDB("DeleteEmployeeInt", 5070, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP DeleteEmployeeInt()
        {
            // Removes an EmployeeInt row and its PermissionInt rows, in two statements with no
            // transaction.
            SP op=new SP("DeleteEmployeeInt", OpusAppVer.Opus60, 0,"");
            _commandLine="";
            _commandLine+=" CREATE PROCEDURE dbo.[DeleteEmployeeInt] \n";
            _commandLine+="(\n";
            _commandLine+="\t@EmployeeIntID [int]\n";
            _commandLine+=")\n";
            _commandLine+="AS\n";
            _commandLine+="\n";
            // Unlike DeleteBusinessInt, PermissionInt is matched on the EmployeeOPUSID looked up
            // from EmployeeInt, so this must run before the EmployeeInt row is deleted. For an
            // unknown ID the subquery yields NULL and no permission rows match.
            _commandLine+="DELETE FROM  PermissionInt\n";
            _commandLine+="WHERE Employee_ID = (SELECT EmployeeOPUSID FROM EmployeeInt WHERE EmployeeIntID = @EmployeeIntID)\n";
            _commandLine+="\n";
            _commandLine+="DELETE FROM [EmployeeInt]\n";
            _commandLine+="WHERE \n";
            _commandLine+="\t[EmployeeIntID] = @EmployeeIntID\n";
            op.CommandLine=_commandLine;
            return op;
        }

        #endregion

        #region InsertEmployeeInt
        /// <summary>
        /// Stored Procedure InsertEmployeeInt
        /// </summary>
        //This part is needed to be able to code create on this storedprocedure
        [OpusDB("InsertEmployeeInt", 5080, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP InsertEmployeeInt()
        {
            // Mirrors InsertBusinessInt for employees: insert, mark the OPUS ID through a helper
            // procedure, then return the new row.
            SP op=new SP("InsertEmployeeInt", OpusAppVer.Opus60, 0,"");
            _commandLine="";
            _commandLine+="CREATE PROCEDURE dbo.InsertEmployeeInt\n";
            _commandLine+="(\n";
            _commandLine+="\t@LicenseProfileInt_ID int,\n";
            _commandLine+="\t@EmployeeOPUSID int,\n";
            _commandLine+="\t@EmployeeNo int,\n";
            _commandLine+="\t@EmployeeType tinyint,\n";
            _commandLine+="\t@RegQuitted smalldatetime,\n";
            _commandLine+="\t@Title varchar(20),\n";
            _commandLine+="\t@FirstName varchar(50),\n";
            _commandLine+="\t@LastName varchar(50)\n";
            _commandLine+=")\n";
            _commandLine+="\n";
            _commandLine+="AS\n";
            _commandLine+="\n";
            _commandLine+="\n";
            // The insert and the UpdateEmployeeOPUSID call are committed together in one
            // transaction.
            _commandLine+="BEGIN TRAN\n";
            // Columns are matched to values by position, so RegQuitted must stay last in both the
            // column list and the VALUES list even though it is fifth among the parameters.
            _commandLine+="\tINSERT INTO EmployeeInt (LicenseProfileInt_ID, EmployeeOPUSID, EmployeeNo, EmployeeType, Title, FirstName, LastName, RegQuitted) \n";
            _commandLine+="\tVALUES (@LicenseProfileInt_ID, @EmployeeOPUSID, @EmployeeNo, @EmployeeType, @Title, @FirstName, @LastName, @RegQuitted)\n";
            _commandLine+="\n";
            // @InUse = 0 is passed for the same EmployeeOPUSID as the row just inserted.
            _commandLine+="\tEXEC UpdateEmployeeOPUSID @employeeOPUSID = @EmployeeOPUSID, @InUse = 0\n";
            _commandLine+="\t\n";
            _commandLine+="COMMIT TRAN\n";
            _commandLine+="\n";
            // As in InsertBusinessInt, @@Identity after COMMIT is passed to SelectEmployeeIntByID
            // to return the new row.
            _commandLine+="exec SelectEmployeeIntByID @@Identity\n";
            op.CommandLine=_commandLine;
            return op;
        }

        #endregion

    }
}
