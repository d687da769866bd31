/*
 * Builds the T-SQL text of the CREATE PROCEDURE scripts for guardian and customer stored
 * procedures, one method per procedure version. Each method creates an SP object with the
 * procedure name and a start and end application version and build, fills the shared _commandLine
 * field line by line, copies that text into SP.CommandLine and returns the SP. The OpusDB
 * attribute on each method repeats the same name and version pairs as the SP constructor call
 * inside it. The three UpdateGuardian methods cover builds that follow on from each other (2555 to
 * 2798, 2798 to 2874, 2874 to 3096), as do the two InsertCustomer methods (1137 to 1500, 1500 to
 * 1640). Because _commandLine is one field shared by all these methods, each method clears it
 * before appending, and the SP reads it only after the script is complete.
 */
using System.Data.SqlClient;
using OPUS.Main;
using System.Windows.Forms;

namespace OPUS.DataAccess
{
    #region NOT UPDATED TO MIG71
    //------------------------------------------------------------------------
    // All stored procedures
    //------------------------------------------------------------------------
    internal partial class OpusSP
    {
        #region Guardian

        #region UpdateGuardian 6
        /// <summary>
        /// Updates an existing Actor with new values.
        /// </summary>

        #region UpdateGuardian 7.1.4.2798
        [OpusDB("UpdateGuardian", 5701, OpusAppVer.Opus71, 2555,
            OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2798)]
        public SP UpdateGuardian2798()
        {
            // The version arguments (Opus71 build 2555 to Opus71 build 2798) repeat the
            // attribute's pairs. The empty string sits between the start and end versions. If this
            // range changes, the attribute and this call have to be edited together or they will
            // disagree.
            SP tSP = new SP("UpdateGuardian", OpusAppVer.Opus71,2555,
                "", OpusAppVer.Opus71, 2798);
            // Clearing the shared field first matters: without it, the script left by the
            // previously called generator method would be prefixed to this one and produce an
            // invalid CREATE PROCEDURE batch.
            _commandLine = "";
            // The script uses CREATE rather than ALTER, so SQL Server will reject it while a
            // procedure named dbo.UpdateGuardian still exists. The leading spaces are only part of
            // the text and have no effect.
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
            // Only the trailing bit parameters have defaults of 0. A caller may omit these, but
            // SQL Server raises an error if any of the earlier parameters is left out.
            _commandLine += "@GuardianAccess bit = 0,\n";
            _commandLine += "@HasBeenSet bit = 0,\n";
            _commandLine += "@HasDNumber bit = 0,\n";
            _commandLine += "@GuardianSMS bit = 0\n";
            _commandLine += "\t\t\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            // NOCOUNT OFF keeps the "rows affected" messages, so the client receives a count for
            // each UPDATE and INSERT before the final result set.
            _commandLine += "\tSET NOCOUNT OFF\n";
            _commandLine += "\n";
            _commandLine += "\n";
            _commandLine += "\t\n";
            _commandLine += "\tDECLARE @DisplayedPersonalNumber as varchar(40)\n";
            // The MainActor, lnkPatientGuardian and Address changes are opened in one transaction
            // and committed together at COMMIT TRAN below.
            _commandLine += "\tBEGIN TRAN\n";
            _commandLine += "\n";
            // RevDate is always set to the server's current time, whatever the caller passes. The
            // four phone numbers are written as columns on MainActor here, not as Phone rows.
            _commandLine += "\t\tUPDATE    MainActor\n"; 
            _commandLine += "\t\tSET Email = @Email, RevDate = getdate(), FirstName = @FirstName, LastName = @LastName,   Sex = @Sex,\n";
            // This string ends without a newline, so the next appended fragment continues the same
            // SET list. An extra column is added as ", Column = @Param" before the "\n" line.
            _commandLine += "\t\t\tCompanyName = @CompanyName, OrgNo = @OrgNo, Title = @Title, Initials = @Initials, BirthDate = @BirthDate, PersonalNo = @PersonalNo, Profession = @Profession, Notes = @Notes, Home = @Home, Work = @Work, Fax = @Fax, Mobile = @Mobile"; 
            _commandLine += ", HasDNumber = @HasDNumber";
            _commandLine += "\n";
            // If no MainActor row has this ID, the UPDATE affects zero rows and raises no error.
            // The link and address steps still run.
            _commandLine += "\t\tWHERE     ActorID = @GuardianID;\n";
            _commandLine += "\t\t\n";
            _commandLine += "\t\tSET @DisplayedPersonalNumber = (SELECT DisplayedPersonalNo FROM MainActor WHERE ActorID = @GuardianID) \n";
            _commandLine += "\t\t\n";
            // The filter is only on Guardian_ID, not on @PatientID. Every patient link of this
            // guardian gets the same GuardianType, GuardianAccess, HasBeenSet and GuardianSMS
            // values.
            _commandLine += "\tUPDATE lnkPatientGuardian\n";
            _commandLine += "\tSET GuardianType = @GuardianType, GuardianAccess = @GuardianAccess, HasBeenSet = @HasBeenSet, GuardianSMS = @GuardianSMS\n";
            _commandLine += "\tWHERE Guardian_ID = @GuardianID\n";
            _commandLine += "\t\n";
            _commandLine += "\n";
            _commandLine += "\n";
            // The address is either updated or inserted. When any Address row exists for the
            // guardian, every such row is overwritten with the new values, including nulls.
            _commandLine += "if exists (select Actor_ID from Address where Actor_ID =  @GuardianID) begin\n";
            _commandLine += "\t\tupdate Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @GuardianID\n";
            _commandLine += "\t\tend\n";
            // With no existing address, a row is inserted only if at least one of Address1,
            // Address2, PostalCode or City is non-null. For example, passing just MunicipalityCode
            // and AddressDiffer with the other four null creates no row.
            _commandLine += "\telse if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            // A new address always gets Priority 1 and an empty Unicode Name. It is linked to the
            // guardian through Actor_ID.
            _commandLine += "\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @GuardianID)\n";
            _commandLine += "\tend\n";
            _commandLine += "\n";
            _commandLine += "\tCOMMIT TRAN\n";
            _commandLine += "\n";
            // After the commit, SelectGuardianByID is run with the same ID, so the caller receives
            // the guardian as stored after the update as this procedure's result set.
            _commandLine += "exec SelectGuardianByID @GuardianID\n";
            _commandLine += "\tRETURN\n";


            tSP.CommandLine = _commandLine;
            return tSP;
        }
        #endregion
        #region UpdateGuardian 7.1.4.2874
        [OpusDB("UpdateGuardian", 5701, OpusAppVer.Opus71, 2798,
            OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2874)]
        public SP UpdateGuardian2874()
        {
            // Constructor version pairs match the attribute above: Opus71 from build 2798 to build
            // 2874.
            SP tSP = new SP("UpdateGuardian", OpusAppVer.Opus71, 2798,
                "", OpusAppVer.Opus71, 2874);
            // Resets the shared buffer so that only this version's script ends up in CommandLine.
            _commandLine = "";
            // CREATE PROCEDURE again, so the existing UpdateGuardian procedure must be gone before
            // this text can run.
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
            _commandLine += "@HasDNumber bit = 0,\n";
            // New in this version. The default of 0 keeps callers that do not send the parameter
            // working, and for them it stores 0.
            _commandLine += "@HasTestNumber bit = 0,\n";
            _commandLine += "@GuardianSMS bit = 0\n";
            _commandLine += "\t\t\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            // Row-count messages stay on, as in the earlier version.
            _commandLine += "\tSET NOCOUNT OFF\n";
            _commandLine += "\n";
            _commandLine += "\n";
            _commandLine += "\t\n";
            _commandLine += "\tDECLARE @DisplayedPersonalNumber as varchar(40)\n";
            // The MainActor, link and address changes are grouped in one transaction up to COMMIT
            // TRAN.
            _commandLine += "\tBEGIN TRAN\n";
            _commandLine += "\n";
            _commandLine += "\t\tUPDATE    MainActor\n";
            _commandLine += "\t\tSET Email = @Email, RevDate = getdate(), FirstName = @FirstName, LastName = @LastName,   Sex = @Sex,\n";
            _commandLine += "\t\t\tCompanyName = @CompanyName, OrgNo = @OrgNo, Title = @Title, Initials = @Initials, BirthDate = @BirthDate, PersonalNo = @PersonalNo, Profession = @Profession, Notes = @Notes, Home = @Home, Work = @Work, Fax = @Fax, Mobile = @Mobile";
            // HasTestNumber is appended to the same SET list as HasDNumber. A caller omitting
            // @HasTestNumber therefore resets the column to 0 on every update.
            _commandLine += ", HasDNumber = @HasDNumber, HasTestNumber = @HasTestNumber";
            _commandLine += "\n";
            // Updates only the MainActor row whose ActorID equals @GuardianID. No match means zero
            // rows changed and no error.
            _commandLine += "\t\tWHERE     ActorID = @GuardianID;\n";
            _commandLine += "\t\t\n";
            _commandLine += "\t\tSET @DisplayedPersonalNumber = (SELECT DisplayedPersonalNo FROM MainActor WHERE ActorID = @GuardianID) \n";
            _commandLine += "\t\t\n";
            // As before, all link rows for the guardian are updated, whichever patient they belong
            // to.
            _commandLine += "\tUPDATE lnkPatientGuardian\n";
            _commandLine += "\tSET GuardianType = @GuardianType, GuardianAccess = @GuardianAccess, HasBeenSet = @HasBeenSet, GuardianSMS = @GuardianSMS\n";
            _commandLine += "\tWHERE Guardian_ID = @GuardianID\n";
            _commandLine += "\t\n";
            _commandLine += "\n";
            _commandLine += "\n";
            // Update-or-insert of the address. Existing rows for the actor are all overwritten.
            // Otherwise a row is inserted only if one of the four main address fields is non-null.
            _commandLine += "if exists (select Actor_ID from Address where Actor_ID =  @GuardianID) begin\n";
            _commandLine += "\t\tupdate Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @GuardianID\n";
            _commandLine += "\t\tend\n";
            _commandLine += "\telse if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            _commandLine += "\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @GuardianID)\n";
            _commandLine += "\tend\n";
            _commandLine += "\n";
            _commandLine += "\tCOMMIT TRAN\n";
            _commandLine += "\n";
            // Returns the stored guardian through SelectGuardianByID after the transaction has
            // been committed.
            _commandLine += "exec SelectGuardianByID @GuardianID\n";
            _commandLine += "\tRETURN\n";


            tSP.CommandLine = _commandLine;
            return tSP;
        }
        #endregion
        #region UpdateGuardian 7.1.4.3108
        [OpusDB("UpdateGuardian", 5701, OpusAppVer.Opus71, 2874,
           OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 3096)]
        public SP UpdateGuardian3108()
        {
            // Same version pairs as the attribute: Opus71 build 2874 to build 3096.
            SP tSP = new SP("UpdateGuardian", OpusAppVer.Opus71, 2874,
                "", OpusAppVer.Opus71, 3096);
            // Clears the shared buffer before this version's script is appended.
            _commandLine = "";
            // The generated script creates the procedure from scratch, so it cannot run while a
            // procedure of the same name exists.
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
            _commandLine += "@HasDNumber bit = 0,\n";
            _commandLine += "@HasTestNumber bit = 0,\n";
            // Defaults to 0 like the other trailing flags, so callers may omit it.
            _commandLine += "@HasTestNumber65 bit = 0,\n";
            _commandLine += "@GuardianSMS bit = 0\n";
            _commandLine += "\t\t\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            // Row counts stay on, so callers see an affected-row message per statement.
            _commandLine += "\tSET NOCOUNT OFF\n";
            _commandLine += "\n";
            _commandLine += "\n";
            _commandLine += "\t\n";
            _commandLine += "\tDECLARE @DisplayedPersonalNumber as varchar(40)\n";
            // All data changes up to COMMIT TRAN form one transaction.
            _commandLine += "\tBEGIN TRAN\n";
            _commandLine += "\n";
            _commandLine += "\t\tUPDATE    MainActor\n";
            _commandLine += "\t\tSET Email = @Email, RevDate = getdate(), FirstName = @FirstName, LastName = @LastName,   Sex = @Sex,\n";
            _commandLine += "\t\t\tCompanyName = @CompanyName, OrgNo = @OrgNo, Title = @Title, Initials = @Initials, BirthDate = @BirthDate, PersonalNo = @PersonalNo, Profession = @Profession, Notes = @Notes, Home = @Home, Work = @Work, Fax = @Fax, Mobile = @Mobile";
            // All three flag columns are set on every call. Any flag a caller leaves out is
            // written as 0, not left unchanged.
            _commandLine += ", HasDNumber = @HasDNumber, HasTestNumber = @HasTestNumber, HasTestNumber65 = @HasTestNumber65";
            _commandLine += "\n";
            // A missing guardian ID updates nothing and lets the later statements run anyway.
            _commandLine += "\t\tWHERE     ActorID = @GuardianID;\n";
            _commandLine += "\t\t\n";
            _commandLine += "\t\tSET @DisplayedPersonalNumber = (SELECT DisplayedPersonalNo FROM MainActor WHERE ActorID = @GuardianID) \n";
            _commandLine += "\t\t\n";
            // Link flags are set for every patient this guardian is linked to, not just
            // @PatientID.
            _commandLine += "\tUPDATE lnkPatientGuardian\n";
            _commandLine += "\tSET GuardianType = @GuardianType, GuardianAccess = @GuardianAccess, HasBeenSet = @HasBeenSet, GuardianSMS = @GuardianSMS\n";
            _commandLine += "\tWHERE Guardian_ID = @GuardianID\n";
            _commandLine += "\t\n";
            _commandLine += "\n";
            _commandLine += "\n";
            // An existing address is updated, or a new one is inserted only when at least one of
            // Address1, Address2, PostalCode or City is given.
            _commandLine += "if exists (select Actor_ID from Address where Actor_ID =  @GuardianID) begin\n";
            _commandLine += "\t\tupdate Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @GuardianID\n";
            _commandLine += "\t\tend\n";
            _commandLine += "\telse if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            _commandLine += "\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @GuardianID)\n";
            _commandLine += "\tend\n";
            _commandLine += "\n";
            _commandLine += "\tCOMMIT TRAN\n";
            _commandLine += "\n";
            // The final result set is the guardian as read back by SelectGuardianByID after
            // commit.
            _commandLine += "exec SelectGuardianByID @GuardianID\n";
            _commandLine += "\tRETURN\n";


            tSP.CommandLine = _commandLine;
            return tSP;
        }
        #endregion
        #endregion
        #region DeleteGuardian
        /// <summary>
        /// Covers Opus60 build 0 through Opus62 build 1500. It removes a guardian and the rows that
        /// refer to it, all inside one transaction.
        /// </summary>
        [OpusDB("DeleteGuardian", 5703, OpusAppVer.Opus60, 0,
            OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1500)]
        public SP DeleteGuardian1500()
        {
            // The constructor repeats the attribute's range: Opus60 build 0 to Opus62 build 1500.
            SP tSP = new SP("DeleteGuardian", OpusAppVer.Opus60, 0,
                "", OpusAppVer.Opus62, 1500);
            // Resets the shared buffer for this script.
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.DeleteGuardian\n";
            _commandLine += "(\n";
            _commandLine += "@ActorID int,\n";
            // The timestamp (rowversion) parameter is compared in the final MainActor delete. That
            // row is removed only if it has not changed since the caller read this value.
            _commandLine += "@TS_MainActor timestamp\n";
            _commandLine += ")\n";
            _commandLine += "\n";
            // Row counts remain on, so the caller can see how many rows each statement touched,
            // including zero for the final delete when the timestamp differs.
            _commandLine += "AS SET NOCOUNT OFF; \n";
            _commandLine += "\n";
            _commandLine += "BEGIN TRAN\n";
            _commandLine += "\n";
            // References to this actor as economic responsible or phone-display contact are set to
            // NULL, so no PatientActor row keeps pointing at the removed actor.
            _commandLine += "\tUPDATE PatientActor SET EconomicResp_ID = NULL WHERE EconomicResp_ID = @ActorID\n";
            _commandLine += "\n";
            _commandLine += "\tUPDATE PatientActor SET ShowPhone_ID = NULL WHERE ShowPhone_ID = @ActorID\n";
            _commandLine += "\n";
            // Rows that refer to the actor are deleted first: address, phone, patient links and
            // the GuardianActor row, before the MainActor row they depend on.
            _commandLine += "\tDELETE FROM Address WHERE Actor_ID = @ActorID\n";
            _commandLine += "\t\n";
            _commandLine += "\tDELETE FROM Phone WHERE Actor_ID = @ActorID\n";
            _commandLine += "\n";
            _commandLine += "\tDELETE FROM lnkPatientGuardian WHERE Guardian_ID = @ActorID\n";
            _commandLine += "\n";
            _commandLine += "\tDELETE FROM GuardianActor WHERE ActorID = @ActorID\n";
            _commandLine += "\n";
            // Both ActorID and TS_MainActor must match. With a stale timestamp this statement
            // deletes nothing and raises no error.
            _commandLine += "\tDELETE FROM MainActor WHERE ActorID = @ActorID  AND TS_MainActor = @TS_MainActor\n";
            _commandLine += "\n";
            // Unlike UpdateGuardian, no select follows, so this procedure returns no result set.
            _commandLine += "COMMIT TRAN\n";
            tSP.CommandLine = _commandLine;
            return tSP;
        }
        #endregion
        #endregion
        #region Customer

        #region InsertCustomer 6.2.4.1137
        /// <summary>
        /// Covers Opus60 build 1137 through Opus62 build 1500. It creates a MainActor row, its
        /// CustomerActor row and optional Address and Phone rows, then returns the new customer.
        /// </summary>
        [OpusDB("InsertCustomer", 2540, OpusAppVer.Opus60, 1137,
            OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1500)]
        public SP InsertCustomer1500()
        {
            // Version pairs match the attribute: Opus60 build 1137 to Opus62 build 1500.
            SP tSP = new SP("InsertCustomer", OpusAppVer.Opus60, 1137,
                "", OpusAppVer.Opus62, 1500);
            // Clears the shared buffer before this script is built.
            _commandLine = "";
            // The script creates dbo.InsertCustomer, so no procedure of that name may exist when
            // it runs.
            _commandLine += "     CREATE PROCEDURE dbo.InsertCustomer\n";
            _commandLine += "(\n";
            _commandLine += "\t@ActorType int,\n";
            _commandLine += "\t@ClassicID int,\n";
            // RegDate and RevDate default to null and are replaced by the server time in the body
            // when not supplied.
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
            // @CustomerNo has no default, so callers must pass it, but they may pass NULL to have
            // a number generated.
            _commandLine += "\t@CustomerNo int,\n";
            _commandLine += "\t@Protected bit,\n";
            _commandLine += "\t@Speciality int,\n";
            _commandLine += "\t@SocialSecurityOfficeNo VarChar(16)\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "SET NOCOUNT OFF;\n";
            _commandLine += "\n";
            _commandLine += "\n";
            // With XACT_ABORT ON, any runtime error rolls back the whole transaction. No MainActor
            // row is then left without its CustomerActor row.
            _commandLine += "SET XACT_ABORT ON\n";
            _commandLine += "BEGIN TRAN\n";
            _commandLine += "\n";
            _commandLine += "\tDECLARE @ActorID int\n";
            _commandLine += "\n";
            // When no customer number is given, SelectNewCustomerNo writes one into @CustomerNo
            // through its output parameter. It receives -9 and the responsible employee ID as
            // further arguments.
            _commandLine += "\tif (@CustomerNo is null) \n";
            _commandLine += "\tbegin\n";
            _commandLine += "\tEXEC SelectNewCustomerNo @CustomerNo output, -9, @RespEmployee_ID\n";
            _commandLine += "\tSet @CustomerNo = @CustomerNo\n";
            _commandLine += "\tend\n";
            _commandLine += "\n";
            // Missing dates become the server's current time. For example, calling with both dates
            // null stores the same getDate() moment in RegDate and RevDate unless the clock ticks
            // between the two statements.
            _commandLine += "\tif (@RegDate is null)  set @RegDate = getDate()\n";
            _commandLine += "\tif (@RevDate is null)  set @RevDate = getDate()\n";
            _commandLine += "\n";
            // Phone numbers are not stored on MainActor here. They go into separate Phone rows
            // further down.
            _commandLine += "INSERT INTO MainActor (ActorType, Country, RegDate, RevDate,Active,Notes,CreationType, HaveNBActor, Email, Title, FirstName, LastName, Initials, BirthDate, PersonalNo, Sex, Profession, CompanyName, OrgNo, AccountNumber, AccountType)\n";
            _commandLine += "VALUES (@ActorType, @Country,  @RegDate, @RevDate,@Active,@Notes,@CreationType, @HaveNBActor, @Email, @Title, @FirstName, @LastName, @Initials, @BirthDate, @PersonalNo, @Sex, @Profession, @CompanyName, @OrgNo, @AccountNumber, @AccountType);\n";
            _commandLine += "\n";
            // @@Identity gives the last identity value created in this session, here the new
            // MainActor key. Every later insert uses it as the actor ID.
            _commandLine += "\tset @ActorID = @@Identity\n";
            _commandLine += "\n";
            // The CustomerActor row shares the MainActor key as its own ActorID, and it takes the
            // supplied or generated customer number.
            _commandLine += "INSERT INTO CustomerActor (ActorID, RespEmployee_ID, CustomerNo, Protected, Speciality, SocialSecurityOfficeNo)\n";
            _commandLine += "VALUES (@ActorID, @RespEmployee_ID, @CustomerNo, @Protected, @Speciality, @SocialSecurityOfficeNo);\n";
            _commandLine += "\n";
            // An Address row with Priority 1 and an empty Name is added only when at least one of
            // Address1, Address2, PostalCode or City is non-null.
            _commandLine += "\tif (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            _commandLine += "\tinsert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\n";
            _commandLine += "\tend\n";
            _commandLine += "\n";
            // Each non-null number gets its own Phone row with Priority 1: Home uses PhoneType_ID
            // 2, Work 1, Fax 3 and Mobile 4. For example, passing only Home and Mobile creates two
            // Phone rows.
            _commandLine += "\tif (@Home is not null) begin\n";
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
            // Commits all inserts together. With XACT_ABORT on, an earlier error means this line
            // is never reached.
            _commandLine += "COMMIT TRAN\n";
            _commandLine += "\n";
            // After commit, SelectCustomer with the new ActorID returns the created customer as
            // the procedure's result set.
            _commandLine += "Exec SelectCustomer @ActorID\n";

            tSP.CommandLine = _commandLine;
            return tSP;
        }
        #endregion
        #region InsertCustomer 6.2.4.1640
        /// <summary>
        /// Covers Opus60 build 1500 through Opus62 build 1640. The script text appended below is
        /// the same as in InsertCustomer1500; only the version range differs.
        /// </summary>
        [OpusDB("InsertCustomer", 2540, OpusAppVer.Opus60, 1500,
            OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1640)]
        public SP InsertCustomer1640()
        {
            // Constructor range matches the attribute: Opus60 build 1500 to Opus62 build 1640.
            SP tSP = new SP("InsertCustomer", OpusAppVer.Opus60, 1500,
                "", OpusAppVer.Opus62, 1640);
            // Clears the shared buffer before appending this version's text.
            _commandLine = "";
            _commandLine += "     CREATE PROCEDURE dbo.InsertCustomer\n";
            _commandLine += "(\n";
            _commandLine += "\t@ActorType int,\n";
            _commandLine += "\t@ClassicID int,\n";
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
            _commandLine += "\t@CustomerNo int,\n";
            _commandLine += "\t@Protected bit,\n";
            _commandLine += "\t@Speciality int,\n";
            _commandLine += "\t@SocialSecurityOfficeNo VarChar(16)\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "SET NOCOUNT OFF;\n";
            _commandLine += "\n";
            _commandLine += "\n";
            _commandLine += "SET XACT_ABORT ON\n";
            // XACT_ABORT ON just above makes any error roll back this whole transaction.
            _commandLine += "BEGIN TRAN\n";
            _commandLine += "\n";
            _commandLine += "\tDECLARE @ActorID int\n";
            _commandLine += "\n";
            // A NULL customer number is filled by SelectNewCustomerNo through its output parameter
            // before any insert runs.
            _commandLine += "\tif (@CustomerNo is null) \n";
            _commandLine += "\tbegin\n";
            _commandLine += "\tEXEC SelectNewCustomerNo @CustomerNo output, -9, @RespEmployee_ID\n";
            _commandLine += "\tSet @CustomerNo = @CustomerNo\n";
            _commandLine += "\tend\n";
            _commandLine += "\n";
            // Missing registration and revision dates become the server time.
            _commandLine += "\tif (@RegDate is null)  set @RegDate = getDate()\n";
            _commandLine += "\tif (@RevDate is null)  set @RevDate = getDate()\n";
            _commandLine += "\n";
            _commandLine += "INSERT INTO MainActor (ActorType, Country, RegDate, RevDate,Active,Notes,CreationType, HaveNBActor, Email, Title, FirstName, LastName, Initials, BirthDate, PersonalNo, Sex, Profession, CompanyName, OrgNo, AccountNumber, AccountType)\n";
            _commandLine += "VALUES (@ActorType, @Country,  @RegDate, @RevDate,@Active,@Notes,@CreationType, @HaveNBActor, @Email, @Title, @FirstName, @LastName, @Initials, @BirthDate, @PersonalNo, @Sex, @Profession, @CompanyName, @OrgNo, @AccountNumber, @AccountType);\n";
            _commandLine += "\n";
            // The identity from the MainActor insert becomes the key for the CustomerActor,
            // Address and Phone rows.
            _commandLine += "\tset @ActorID = @@Identity\n";
            _commandLine += "\n";
            _commandLine += "INSERT INTO CustomerActor (ActorID, RespEmployee_ID, CustomerNo, Protected, Speciality, SocialSecurityOfficeNo)\n";
            _commandLine += "VALUES (@ActorID, @RespEmployee_ID, @CustomerNo, @Protected, @Speciality, @SocialSecurityOfficeNo);\n";
            _commandLine += "\n";
            // An address row is created only when at least one of the four main address fields is
            // non-null.
            _commandLine += "\tif (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            _commandLine += "\tinsert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\n";
            _commandLine += "\tend\n";
            _commandLine += "\n";
            // Each supplied phone number becomes a Phone row with Priority 1 and its type ID. A
            // null number adds nothing.
            _commandLine += "\tif (@Home is not null) begin\n";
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
            _commandLine += "COMMIT TRAN\n";
            _commandLine += "\n";
            // Returns the new customer through SelectCustomer once the transaction is committed.
            _commandLine += "Exec SelectCustomer @ActorID\n";

            tSP.CommandLine = _commandLine;
            return tSP;
        }
        #endregion
        #endregion
    }
    #endregion
}
