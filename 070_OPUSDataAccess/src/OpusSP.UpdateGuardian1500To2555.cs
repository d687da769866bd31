/*
 * Builds the successive T-SQL texts of a stored procedure named UpdateGuardian, one method per
 * step, and wraps each in an SP object whose constructor takes a starting and an ending
 * application version and build. Each method's starting pair equals the previous method's ending
 * pair, so the five form one chain from Opus60 build 1060 to Opus71 build 2555. Every method
 * clears the shared _commandLine field, appends the procedure text line by line, copies the
 * finished text into sp.CommandLine and returns sp. Each generated procedure updates the
 * guardian's MainActor row, its lnkPatientGuardian links and its Address row inside one
 * transaction, then runs SelectGuardianByID for the same ID.
 */
using OPUS.Main;

namespace OPUS.DataAccess
{
    partial class OpusSP
    {
        #region UpdateGuardian1500()
        /// <summary>
        /// The attribute repeats the same starting pair and the ending pair Opus62 build 1500 that
        /// the SP constructor below receives, together with 5701 and OpusBuild.General, so the two
        /// sets of arguments must be kept in step when either is changed.
        /// </summary>
        [OpusDB("UpdateGuardian", 5701, OpusAppVer.Opus60, 1060, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1500)]
        public SP UpdateGuardian1500()
        {
            // SP receives the procedure name, the starting pair Opus60 build 1060, an empty string
            // argument and the ending pair Opus62 build 1500; its CommandLine stays unset until
            // the text is complete.
            SP sp = new SP("UpdateGuardian", OpusAppVer.Opus60, 1060, "", OpusAppVer.Opus62, 1500);

            // The reset must come before the first append: _commandLine is a field used by every
            // method in this file, so without it the text left by an earlier call would end up in
            // front of CREATE PROCEDURE.
            _commandLine = "";


        // CREATE rather than ALTER means this text runs without error only where no object named
        // dbo.UpdateGuardian exists yet; the leading spaces make no difference to SQL Server.
        _commandLine += "    CREATE PROCEDURE dbo.UpdateGuardian\n";
        _commandLine += "(\n";
        // @GuardianID is the key in every statement below: MainActor.ActorID,
        // lnkPatientGuardian.Guardian_ID, Address.Actor_ID and Phone.Actor_ID.
        _commandLine += "@GuardianID int,\n";
        _commandLine += "@FirstName varchar(50),\n";
        _commandLine += "@LastName varchar(50),\n";
        _commandLine += "@Sex tinyint,\n";
        _commandLine += "@GuardianType int, \n";
        // @Home, @Work, @Fax and @Mobile each drive one phone block further down, keyed by
        // PhoneType_ID 2, 1, 3 and 4 in that order.
        _commandLine += "@Home varchar(30), \n";
        _commandLine += "@Work varchar(30), \n";
        _commandLine += "@Fax varchar(30), \n";
        _commandLine += "@Mobile varchar(30), \n";
        _commandLine += "@Address1 varchar(50),\n";
        _commandLine += "@Address2 varchar(50),\n";
        _commandLine += "@PostalCode varchar(10),\n";
        _commandLine += "@City varchar(50),\n";
        _commandLine += "@MunicipalityCode varchar(4),\n";
        _commandLine += "@AddressDiffer bit,\n";
        _commandLine += "@Email varchar(50),\n";
        _commandLine += "@CompanyName varchar(50),\n";
        _commandLine += "@OrgNo varchar(50),\n";
        _commandLine += "@Title varchar(20),\n";
        _commandLine += "@Initials varchar(5),\n";
        _commandLine += "@BirthDate smalldatetime,\n";
        _commandLine += "@PersonalNo varchar(40),\n";
        _commandLine += "@Profession varchar(50),\n";
        _commandLine += "@Notes varchar(2000)\n";
        _commandLine += "\t\t\n";
        _commandLine += ")\n";
        _commandLine += "AS\n";
        // With NOCOUNT OFF a row-count message is returned for each update, insert and delete,
        // ahead of the result that SelectGuardianByID returns.
        _commandLine += "\tSET NOCOUNT OFF\n";
        _commandLine += "\n";
        _commandLine += "\n";
        _commandLine += "\t\n";
        // The actor, link, address and phone writes all sit between BEGIN TRAN and COMMIT TRAN, so
        // they are committed together.
        _commandLine += "\tBEGIN TRAN\n";
        _commandLine += "\t\tUPDATE    MainActor\n";
        // RevDate takes the server clock on every call, even when no other value changes; every
        // other listed column is overwritten with the value passed, null included.
        _commandLine += "\t\tSET Email = @Email, RevDate = getdate(), FirstName = @FirstName, LastName = @LastName,   Sex = @Sex,\n";
        _commandLine += "\t\t\tCompanyName = @CompanyName, OrgNo = @OrgNo, Title = @Title, Initials = @Initials, BirthDate = @BirthDate, PersonalNo = @PersonalNo, Profession = @Profession, Notes = @Notes\n";
        // If no MainActor row has this ID, the update affects zero rows without raising an error,
        // and the link, address and phone steps still run.
        _commandLine += "\t\tWHERE     ActorID = @GuardianID;\n";
        _commandLine += "\t\t\n";
        _commandLine += "\t\t\n";
        // GuardianType is written to every lnkPatientGuardian row for this guardian, so a guardian
        // linked to several patients gets the same type on all of those links.
        _commandLine += "\tUPDATE lnkPatientGuardian\n";
        _commandLine += "\tSET GuardianType = @GuardianType\n";
        _commandLine += "\tWHERE Guardian_ID = @GuardianID\n";
        _commandLine += "\t\n";
        _commandLine += "\n";
        _commandLine += "\n";
        // When address rows exist for the actor, every one of them is overwritten with the passed
        // values. Otherwise a row is inserted only if Address1, Address2, PostalCode or City is
        // non-null; for example, all four null with only MunicipalityCode and AddressDiffer set
        // inserts nothing.
        _commandLine += "if exists (select Actor_ID from Address where Actor_ID =  @GuardianID) begin\n";
        _commandLine += "\t\tupdate Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @GuardianID\n";
        _commandLine += "\t\tend\n";
        _commandLine += "\telse if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
        // A new address row gets Priority 1 and Name N'', and it carries MunicipalityCode and
        // AddressDiffer even though neither of them decides whether the insert happens.
        _commandLine += "\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @GuardianID)\n";
        _commandLine += "\tend\n";
        _commandLine += "\n";
        // The four phone blocks share one rule per PhoneType_ID. An existing row with a non-null
        // number is updated, an existing row with a null number is deleted, a missing row with a
        // non-null number is inserted with Priority 1, and a missing row with a null number is
        // left alone. An empty string is not null, so it is stored instead of removing the row.
        _commandLine += "\t\tif exists (select Actor_ID from Phone where PhoneType_ID = 2 AND Actor_ID =  @GuardianID) begin\n";
        _commandLine += "\t\tif (NOT @Home IS NULL)\n";
        _commandLine += "\t\tbegin\n";
        // This update sets DisplayedNumber on every type-2 row the actor has, not just one of
        // them.
        _commandLine += "\t\tupdate Phone set DisplayedNumber = @Home  where PhoneType_ID = 2 AND Phone.Actor_ID = @GuardianID\n";
        _commandLine += "\t\tend\n";
        _commandLine += "\t\telse\n";
        _commandLine += "\t\tbegin\n";
        // Passing null for @Home removes every type-2 Phone row for the actor, so the home number
        // is cleared entirely.
        _commandLine += "\t\tDELETE Phone WHERE Actor_ID = @GuardianID AND PhoneType_ID = 2\n";
        _commandLine += "\t\tend\n";
        _commandLine += "\t\tend\n";
        _commandLine += "\t\telse begin\n";
        _commandLine += "\t\tif (NOT @Home IS NULL)\n";
        _commandLine += "\t\tbegin\n";
        _commandLine += "\t\tINSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES (@GuardianID, @Home, 2, 1)\n";
        _commandLine += "\t\tend\n";
        _commandLine += "\t\tend\n";
        _commandLine += "\n";
        // Same four-way rule for @Mobile, keyed by PhoneType_ID 4.
        _commandLine += "\t\tif exists (select Actor_ID from Phone where PhoneType_ID = 4 AND Actor_ID =  @GuardianID) begin\n";
        _commandLine += "\t\tif (NOT @Mobile IS NULL)\n";
        _commandLine += "\t\tbegin\n";
        _commandLine += "\t\tupdate Phone set DisplayedNumber = @Mobile  where PhoneType_ID = 4 AND Phone.Actor_ID = @GuardianID\n";
        _commandLine += "\t\tend\n";
        _commandLine += "\t\telse\n";
        _commandLine += "\t\tbegin\n";
        _commandLine += "\t\tDELETE Phone WHERE Actor_ID = @GuardianID AND PhoneType_ID = 4\n";
        _commandLine += "\t\tend\n";
        _commandLine += "\t\tend\n";
        _commandLine += "\t\telse begin\n";
        _commandLine += "\t\tif (NOT @Mobile IS NULL)\n";
        _commandLine += "\t\tbegin\n";
        _commandLine += "\t\tINSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES (@GuardianID, @Mobile, 4, 1)\n";
        _commandLine += "\t\tend\n";
        _commandLine += "\t\tend\n";
        _commandLine += "\n";
        // Same four-way rule for @Work, keyed by PhoneType_ID 1.
        _commandLine += "\t\tif exists (select Actor_ID from Phone where PhoneType_ID = 1 AND Actor_ID =  @GuardianID) begin\n";
        _commandLine += "\t\tif (NOT @Work IS NULL)\n";
        _commandLine += "\t\tbegin\n";
        _commandLine += "\t\tupdate Phone set DisplayedNumber = @Work  where PhoneType_ID = 1 AND Phone.Actor_ID = @GuardianID\n";
        _commandLine += "\t\tend\n";
        _commandLine += "\t\telse\n";
        _commandLine += "\t\tbegin\n";
        _commandLine += "\t\tDELETE Phone WHERE Actor_ID = @GuardianID AND PhoneType_ID = 1\n";
        _commandLine += "\t\tend\n";
        _commandLine += "\t\tend\n";
        _commandLine += "\t\telse begin\n";
        _commandLine += "\t\tif (NOT @Work IS NULL)\n";
        _commandLine += "\t\tbegin\n";
        _commandLine += "\t\tINSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES (@GuardianID, @Work, 1, 1)\n";
        _commandLine += "\t\tend\n";
        _commandLine += "\t\tend\n";
        _commandLine += "\t\t\n";
        // Same four-way rule for @Fax, keyed by PhoneType_ID 3.
        _commandLine += "\t\tif exists (select Actor_ID from Phone where PhoneType_ID = 3 AND Actor_ID =  @GuardianID) begin\n";
        _commandLine += "\t\tif (NOT @Fax IS NULL)\n";
        _commandLine += "\t\tbegin\n";
        _commandLine += "\t\tupdate Phone set DisplayedNumber = @Fax  where PhoneType_ID = 3 AND Phone.Actor_ID = @GuardianID\n";
        _commandLine += "\t\tend\n";
        _commandLine += "\t\telse\n";
        _commandLine += "\t\tbegin\n";
        _commandLine += "\t\tDELETE Phone WHERE Actor_ID = @GuardianID AND PhoneType_ID = 3\n";
        _commandLine += "\t\tend\n";
        _commandLine += "\t\tend\n";
        _commandLine += "\t\telse begin\n";
        _commandLine += "\t\tif (NOT @Fax IS NULL)\n";
        _commandLine += "\t\tbegin\n";
        _commandLine += "\t\tINSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES (@GuardianID, @Fax, 3, 1)\n";
        _commandLine += "\t\tend\n";
        _commandLine += "\t\tend\n";
        _commandLine += "\n";
        _commandLine += "\n";
        _commandLine += "\n";
        _commandLine += "\n";
        // COMMIT comes before the exec, so SelectGuardianByID runs outside the transaction and
        // reads the rows as already committed.
        _commandLine += "\tCOMMIT TRAN\n";
        _commandLine += "\n";
        // The caller gets back whatever SelectGuardianByID returns for @GuardianID, after the row
        // counts, so the procedure both writes the guardian and reads it back in one call.
        _commandLine += "exec SelectGuardianByID @GuardianID\n";
        _commandLine += "\tRETURN\n";

            // This is the only point where the built text reaches the returned object; the field
            // still holds the same text until the next method resets it.
            sp.CommandLine = _commandLine;
            return sp;
        }
        #endregion

        #region UpdateGuardian1687()
        /// <summary>
        /// The starting pair Opus62 build 1500 equals the ending pair of UpdateGuardian1500, which
        /// links this step to that one in the chain.
        /// </summary>
        [OpusDB("UpdateGuardian", 5701, OpusAppVer.Opus62, 1500, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1687)]
        public SP UpdateGuardian1687()
        {
            // The ending pair here is Opus62 build 1687, which the next method takes as its
            // starting pair.
            SP sp = new SP("UpdateGuardian", OpusAppVer.Opus62, 1500, "", OpusAppVer.Opus62, 1687);

            // Reset for the same reason as in UpdateGuardian1500: the shared field would otherwise
            // still hold the previous text.
            _commandLine = "";


        _commandLine += "    CREATE PROCEDURE dbo.UpdateGuardian\n";
        _commandLine += "(\n";
        // The parameter list matches UpdateGuardian1500 name for name and size for size, so a
        // caller does not need to change what it passes.
        _commandLine += "@GuardianID int,\n";
        _commandLine += "@FirstName varchar(50),\n";
        _commandLine += "@LastName varchar(50),\n";
        _commandLine += "@Sex tinyint,\n";
        _commandLine += "@GuardianType int, \n";
        _commandLine += "@Home varchar(30), \n";
        _commandLine += "@Work varchar(30), \n";
        _commandLine += "@Fax varchar(30), \n";
        _commandLine += "@Mobile varchar(30), \n";
        _commandLine += "@Address1 varchar(50),\n";
        _commandLine += "@Address2 varchar(50),\n";
        _commandLine += "@PostalCode varchar(10),\n";
        _commandLine += "@City varchar(50),\n";
        _commandLine += "@MunicipalityCode varchar(4),\n";
        _commandLine += "@AddressDiffer bit,\n";
        _commandLine += "@Email varchar(50),\n";
        _commandLine += "@CompanyName varchar(50),\n";
        _commandLine += "@OrgNo varchar(50),\n";
        _commandLine += "@Title varchar(20),\n";
        _commandLine += "@Initials varchar(5),\n";
        _commandLine += "@BirthDate smalldatetime,\n";
        _commandLine += "@PersonalNo varchar(40),\n";
        _commandLine += "@Profession varchar(50),\n";
        _commandLine += "@Notes varchar(2000)\n";
        _commandLine += "\t\t\n";
        _commandLine += ")\n";
        _commandLine += "AS\n";
        _commandLine += "\tSET NOCOUNT OFF\n";
        _commandLine += "\n";
        _commandLine += "\n";
        _commandLine += "\t\n";
        _commandLine += "\tBEGIN TRAN\n";
        _commandLine += "\t\tUPDATE    MainActor\n";
        _commandLine += "\t\tSET Email = @Email, RevDate = getdate(), FirstName = @FirstName, LastName = @LastName,   Sex = @Sex,\n";
        // Here the four numbers go straight into the MainActor columns Home, Work, Fax and Mobile,
        // and nothing in this text reads or writes the Phone table; a null number therefore
        // overwrites its column with null instead of deleting a row.
        _commandLine += "\t\t\tCompanyName = @CompanyName, OrgNo = @OrgNo, Title = @Title, Initials = @Initials, BirthDate = @BirthDate, PersonalNo = @PersonalNo, Profession = @Profession, Notes = @Notes, Home = @Home, Work = @Work, Fax = @Fax, Mobile = @Mobile\n";
        _commandLine += "\t\tWHERE     ActorID = @GuardianID;\n";
        _commandLine += "\t\t\n";
        _commandLine += "\t\t\n";
        _commandLine += "\tUPDATE lnkPatientGuardian\n";
        _commandLine += "\tSET GuardianType = @GuardianType\n";
        // As before, every link row of this guardian receives the same GuardianType.
        _commandLine += "\tWHERE Guardian_ID = @GuardianID\n";
        _commandLine += "\t\n";
        _commandLine += "\n";
        _commandLine += "\n";
        _commandLine += "if exists (select Actor_ID from Address where Actor_ID =  @GuardianID) begin\n";
        _commandLine += "\t\tupdate Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @GuardianID\n";
        _commandLine += "\t\tend\n";
        // The insert guard is unchanged: at least one of Address1, Address2, PostalCode or City
        // must be non-null before a new address row is created.
        _commandLine += "\telse if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
        _commandLine += "\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @GuardianID)\n";
        _commandLine += "\tend\n";
        _commandLine += "\n";
        // With no phone blocks left, the commit follows the address step directly.
        _commandLine += "\tCOMMIT TRAN\n";
        _commandLine += "\n";
        // The guardian is read back after the commit, as in UpdateGuardian1500.
        _commandLine += "exec SelectGuardianByID @GuardianID\n";
        _commandLine += "\tRETURN\n";

            // This hands the finished text to sp, the same last step as in every method here.
            sp.CommandLine = _commandLine;
            return sp;
        }
        #endregion

        #region UpdateGuardian2445()
        /// <summary>
        /// The chain continues from Opus62 build 1687 and ends at Opus71 build 2445.
        /// </summary>
        [OpusDB("UpdateGuardian", 5701, OpusAppVer.Opus62, 1687, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2445)]
        public SP UpdateGuardian2445()
        {
            SP sp = new SP("UpdateGuardian", OpusAppVer.Opus62, 1687, "", OpusAppVer.Opus71, 2445);

            // The reset again discards any text the shared field still holds from an earlier call.
            _commandLine = "";


        _commandLine += "    CREATE PROCEDURE dbo.UpdateGuardian\n";
        _commandLine += "(\n";
        _commandLine += "@GuardianID int,\n";
        _commandLine += "@FirstName varchar(50),\n";
        _commandLine += "@LastName varchar(50),\n";
        _commandLine += "@Sex tinyint,\n";
        _commandLine += "@GuardianType int, \n";
        _commandLine += "@Home varchar(30), \n";
        _commandLine += "@Work varchar(30), \n";
        _commandLine += "@Fax varchar(30), \n";
        _commandLine += "@Mobile varchar(30), \n";
        _commandLine += "@Address1 varchar(50),\n";
        _commandLine += "@Address2 varchar(50),\n";
        _commandLine += "@PostalCode varchar(10),\n";
        _commandLine += "@City varchar(50),\n";
        _commandLine += "@MunicipalityCode varchar(4),\n";
        _commandLine += "@AddressDiffer bit,\n";
        _commandLine += "@Email varchar(50),\n";
        _commandLine += "@CompanyName varchar(50),\n";
        _commandLine += "@OrgNo varchar(50),\n";
        _commandLine += "@Title varchar(20),\n";
        // @Initials grows from varchar(5) to varchar(6). SQL Server silently cuts a longer varchar
        // argument to the declared size, so a six-character value such as "ABCDEF" would otherwise
        // arrive as "ABCDE".
        _commandLine += "@Initials varchar(6),\n";
        _commandLine += "@BirthDate smalldatetime,\n";
        _commandLine += "@PersonalNo varchar(40),\n";
        _commandLine += "@Profession varchar(50),\n";
        _commandLine += "@Notes varchar(2000),\n";
        // @PatientID has no default, so from this version on every call must supply it.
        _commandLine += "@PatientID int\n";
        _commandLine += "\t\t\n";
        _commandLine += ")\n";
        _commandLine += "AS\n";
        _commandLine += "\tSET NOCOUNT OFF\n";
        _commandLine += "\n";
        _commandLine += "\n";
        _commandLine += "\t\n";
        _commandLine += "\tDECLARE @DisplayedPersonalNumber as varchar(40)\n";
        _commandLine += "\tBEGIN TRAN\n";
        _commandLine += "\n";
        _commandLine += "\t\tUPDATE    MainActor\n";
        _commandLine += "\t\tSET Email = @Email, RevDate = getdate(), FirstName = @FirstName, LastName = @LastName,   Sex = @Sex,\n";
        // The MainActor update keeps the Home, Work, Fax and Mobile columns from
        // UpdateGuardian1687.
        _commandLine += "\t\t\tCompanyName = @CompanyName, OrgNo = @OrgNo, Title = @Title, Initials = @Initials, BirthDate = @BirthDate, PersonalNo = @PersonalNo, Profession = @Profession, Notes = @Notes, Home = @Home, Work = @Work, Fax = @Fax, Mobile = @Mobile\n";
        _commandLine += "\t\tWHERE     ActorID = @GuardianID;\n";
        _commandLine += "\t\t\n";
        _commandLine += "\t\tSET @DisplayedPersonalNumber = (SELECT DisplayedPersonalNo FROM MainActor WHERE ActorID = @GuardianID) \n";
        _commandLine += "\t\t\n";
        _commandLine += "\tUPDATE lnkPatientGuardian\n";
        _commandLine += "\tSET GuardianType = @GuardianType\n";
        _commandLine += "\tWHERE Guardian_ID = @GuardianID\n";
        _commandLine += "\t\n";
        _commandLine += "\n";
        _commandLine += "\n";
        _commandLine += "if exists (select Actor_ID from Address where Actor_ID =  @GuardianID) begin\n";
        // The address upsert is the same as in the earlier texts: existing rows are overwritten,
        // and a new row is inserted only when any of the four address parts is non-null.
        _commandLine += "\t\tupdate Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @GuardianID\n";
        _commandLine += "\t\tend\n";
        _commandLine += "\telse if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
        _commandLine += "\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @GuardianID)\n";
        _commandLine += "\tend\n";
        _commandLine += "\n";
        // Every write above still commits as one unit.
        _commandLine += "\tCOMMIT TRAN\n";
        _commandLine += "\n";
        // The read-back happens after the commit, outside the transaction.
        _commandLine += "exec SelectGuardianByID @GuardianID\n";
        _commandLine += "\tRETURN\n";

            // The returned SP carries the ending pair Opus71 build 2445.
            sp.CommandLine = _commandLine;
            return sp;
        }
        #endregion

        #region UpdateGuardian2460()
        /// <summary>
        /// The starting pair Opus71 build 2445 equals the ending pair of UpdateGuardian2445.
        /// </summary>
        [OpusDB("UpdateGuardian", 5701, OpusAppVer.Opus71, 2445, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2460)]
        public SP UpdateGuardian2460()
        {
            SP sp = new SP("UpdateGuardian", OpusAppVer.Opus71, 2445, "", OpusAppVer.Opus71, 2460);

            // The reset keeps text from an earlier call out of this procedure.
            _commandLine = "";


        _commandLine += "    CREATE PROCEDURE dbo.UpdateGuardian\n";
        _commandLine += "(\n";
        _commandLine += "@GuardianID int,\n";
        _commandLine += "@FirstName varchar(50),\n";
        _commandLine += "@LastName varchar(50),\n";
        _commandLine += "@Sex tinyint,\n";
        _commandLine += "@GuardianType int, \n";
        _commandLine += "@Home varchar(30), \n";
        _commandLine += "@Work varchar(30), \n";
        _commandLine += "@Fax varchar(30), \n";
        _commandLine += "@Mobile varchar(30), \n";
        _commandLine += "@Address1 varchar(50),\n";
        _commandLine += "@Address2 varchar(50),\n";
        _commandLine += "@PostalCode varchar(10),\n";
        _commandLine += "@City varchar(50),\n";
        _commandLine += "@MunicipalityCode varchar(4),\n";
        _commandLine += "@AddressDiffer bit,\n";
        _commandLine += "@Email varchar(50),\n";
        _commandLine += "@CompanyName varchar(50),\n";
        _commandLine += "@OrgNo varchar(50),\n";
        _commandLine += "@Title varchar(20),\n";
        _commandLine += "@Initials varchar(6),\n";
        _commandLine += "@BirthDate smalldatetime,\n";
        _commandLine += "@PersonalNo varchar(40),\n";
        _commandLine += "@Profession varchar(50),\n";
        _commandLine += "@Notes varchar(2000),\n";
        _commandLine += "@PatientID int,\n";
        // Both new flags default to 0. A caller that passes only the UpdateGuardian2445 parameters
        // still succeeds, but GuardianAccess and HasBeenSet are then set to 0 on every link of the
        // guardian.
        _commandLine += "@GuardianAccess bit = 0,\n";
        _commandLine += "@HasBeenSet bit = 0\n";
        _commandLine += "\t\t\n";
        _commandLine += ")\n";
        _commandLine += "AS\n";
        _commandLine += "\tSET NOCOUNT OFF\n";
        _commandLine += "\n";
        _commandLine += "\n";
        _commandLine += "\t\n";
        _commandLine += "\tDECLARE @DisplayedPersonalNumber as varchar(40)\n";
        _commandLine += "\tBEGIN TRAN\n";
        _commandLine += "\n";
        _commandLine += "\t\tUPDATE    MainActor\n";
        _commandLine += "\t\tSET Email = @Email, RevDate = getdate(), FirstName = @FirstName, LastName = @LastName,   Sex = @Sex,\n";
        _commandLine += "\t\t\tCompanyName = @CompanyName, OrgNo = @OrgNo, Title = @Title, Initials = @Initials, BirthDate = @BirthDate, PersonalNo = @PersonalNo, Profession = @Profession, Notes = @Notes, Home = @Home, Work = @Work, Fax = @Fax, Mobile = @Mobile\n";
        _commandLine += "\t\tWHERE     ActorID = @GuardianID;\n";
        _commandLine += "\t\t\n";
        _commandLine += "\t\tSET @DisplayedPersonalNumber = (SELECT DisplayedPersonalNo FROM MainActor WHERE ActorID = @GuardianID) \n";
        _commandLine += "\t\t\n";
        _commandLine += "\tUPDATE lnkPatientGuardian\n";
        // All three link columns are written in one UPDATE, so each lnkPatientGuardian row for
        // this guardian ends up with identical values for them.
        _commandLine += "\tSET GuardianType = @GuardianType, GuardianAccess = @GuardianAccess, HasBeenSet = @HasBeenSet\n";
        _commandLine += "\tWHERE Guardian_ID = @GuardianID\n";
        _commandLine += "\t\n";
        _commandLine += "\n";
        _commandLine += "\n";
        _commandLine += "if exists (select Actor_ID from Address where Actor_ID =  @GuardianID) begin\n";
        _commandLine += "\t\tupdate Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @GuardianID\n";
        _commandLine += "\t\tend\n";
        // The address step is unchanged from UpdateGuardian2445.
        _commandLine += "\telse if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
        _commandLine += "\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @GuardianID)\n";
        _commandLine += "\tend\n";
        _commandLine += "\n";
        _commandLine += "\tCOMMIT TRAN\n";
        _commandLine += "\n";
        // The read-back is still the last statement before RETURN.
        _commandLine += "exec SelectGuardianByID @GuardianID\n";
        _commandLine += "\tRETURN\n";

            // The finished text goes into the SP whose ending pair is Opus71 build 2460.
            sp.CommandLine = _commandLine;
            return sp;
        }
        #endregion
        
        #region UpdateGuardian2555()
        /// <summary>
        /// The final step runs from Opus71 build 2460 to build 2555, continuing the chain from
        /// UpdateGuardian2460.
        /// </summary>
        [OpusDB("UpdateGuardian", 5701, OpusAppVer.Opus71, 2460, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2555)]
        public SP UpdateGuardian2555()
        {
            SP sp = new SP("UpdateGuardian", OpusAppVer.Opus71, 2460, "", OpusAppVer.Opus71, 2555);

            // The reset clears the shared field before this text is built.
            _commandLine = "";


        _commandLine += "    CREATE PROCEDURE dbo.UpdateGuardian\n";
        _commandLine += "(\n";
        _commandLine += "@GuardianID int,\n";
        _commandLine += "@FirstName varchar(50),\n";
        _commandLine += "@LastName varchar(50),\n";
        _commandLine += "@Sex tinyint,\n";
        _commandLine += "@GuardianType int, \n";
        _commandLine += "@Home varchar(30), \n";
        _commandLine += "@Work varchar(30), \n";
        _commandLine += "@Fax varchar(30), \n";
        _commandLine += "@Mobile varchar(30), \n";
        _commandLine += "@Address1 varchar(50),\n";
        _commandLine += "@Address2 varchar(50),\n";
        _commandLine += "@PostalCode varchar(10),\n";
        _commandLine += "@City varchar(50),\n";
        _commandLine += "@MunicipalityCode varchar(4),\n";
        _commandLine += "@AddressDiffer bit,\n";
        _commandLine += "@Email varchar(50),\n";
        _commandLine += "@CompanyName varchar(50),\n";
        _commandLine += "@OrgNo varchar(50),\n";
        _commandLine += "@Title varchar(20),\n";
        _commandLine += "@Initials varchar(6),\n";
        _commandLine += "@BirthDate smalldatetime,\n";
        _commandLine += "@PersonalNo varchar(40),\n";
        _commandLine += "@Profession varchar(50),\n";
        _commandLine += "@Notes varchar(2000),\n";
        _commandLine += "@PatientID int,\n";
        _commandLine += "@GuardianAccess bit = 0,\n";
        _commandLine += "@HasBeenSet bit = 0,\n";
        // @GuardianSMS also defaults to 0. Leaving out any of the three defaulted flags writes 0
        // to that column on all of the guardian's links; for example, passing only GuardianAccess
        // = 1 sets HasBeenSet and GuardianSMS to 0.
        _commandLine += "@GuardianSMS bit = 0\n";
        _commandLine += "\t\t\n";
        _commandLine += ")\n";
        _commandLine += "AS\n";
        _commandLine += "\tSET NOCOUNT OFF\n";
        _commandLine += "\n";
        _commandLine += "\n";
        _commandLine += "\t\n";
        _commandLine += "\tDECLARE @DisplayedPersonalNumber as varchar(40)\n";
        _commandLine += "\tBEGIN TRAN\n";
        _commandLine += "\n";
        _commandLine += "\t\tUPDATE    MainActor\n";
        _commandLine += "\t\tSET Email = @Email, RevDate = getdate(), FirstName = @FirstName, LastName = @LastName,   Sex = @Sex,\n";
        _commandLine += "\t\t\tCompanyName = @CompanyName, OrgNo = @OrgNo, Title = @Title, Initials = @Initials, BirthDate = @BirthDate, PersonalNo = @PersonalNo, Profession = @Profession, Notes = @Notes, Home = @Home, Work = @Work, Fax = @Fax, Mobile = @Mobile\n";
        _commandLine += "\t\tWHERE     ActorID = @GuardianID;\n";
        _commandLine += "\t\t\n";
        _commandLine += "\t\tSET @DisplayedPersonalNumber = (SELECT DisplayedPersonalNo FROM MainActor WHERE ActorID = @GuardianID) \n";
        _commandLine += "\t\t\n";
        _commandLine += "\tUPDATE lnkPatientGuardian\n";
        // GuardianSMS is written in the same UPDATE as GuardianType, GuardianAccess and
        // HasBeenSet, after the MainActor update and before the address step.
        _commandLine += "\tSET GuardianType = @GuardianType, GuardianAccess = @GuardianAccess, HasBeenSet = @HasBeenSet, GuardianSMS = @GuardianSMS\n";
        _commandLine += "\tWHERE Guardian_ID = @GuardianID\n";
        _commandLine += "\t\n";
        _commandLine += "\n";
        _commandLine += "\n";
        _commandLine += "if exists (select Actor_ID from Address where Actor_ID =  @GuardianID) begin\n";
        _commandLine += "\t\tupdate Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @GuardianID\n";
        _commandLine += "\t\tend\n";
        // A new address row still needs at least one of Address1, Address2, PostalCode or City to
        // be non-null.
        _commandLine += "\telse if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
        _commandLine += "\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @GuardianID)\n";
        _commandLine += "\tend\n";
        _commandLine += "\n";
        // The actor, link and address changes commit together before the guardian is read back.
        _commandLine += "\tCOMMIT TRAN\n";
        _commandLine += "\n";
        // SelectGuardianByID returns the guardian as committed, so the caller sees the values it
        // just wrote.
        _commandLine += "exec SelectGuardianByID @GuardianID\n";
        _commandLine += "\tRETURN\n";

            // This returns the last SP of the chain, whose CommandLine holds the complete
            // procedure text.
            sp.CommandLine = _commandLine;
            return sp;
        }
        #endregion

        
        
    }
}
