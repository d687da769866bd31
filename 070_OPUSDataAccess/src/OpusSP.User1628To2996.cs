/*
 * Builds SQL Server CREATE PROCEDURE scripts for three procedures on the [User] table: InsertUser,
 * UpdateUser and SelectUserList. Each method creates a new SP object, assembles one script and
 * stores it in the SP's CommandLine, then returns it. Nothing in these methods runs the script.
 * Each method carries an OpusDB attribute that repeats the procedure name and the two start and
 * end pairs passed to the SP constructor. Within a procedure, later builders mostly repeat the
 * earlier script and add parameters and columns. The InsertUser and UpdateUser builders and the
 * first two SelectUserList builders write through the shared _commandLine field, while the later
 * SelectUserList builders use a local string.
 */
namespace OPUS.DataAccess
{
    using OPUS.Main;

    internal partial class OpusSP
    {
        /// <summary>
        /// Builds the InsertUser script for twelve [User] columns. The attribute's pairs (Opus62,
        /// 0x69d) and (Opus71, 0x953) are the same values the SP constructor receives on the next
        /// line, so keep the two matched when editing either one. Besides returning the SP, the
        /// method leaves the complete script in _commandLine, where it stays until the next builder
        /// clears it.
        /// </summary>
        [OpusDB("InsertUser", 0x33e, OpusAppVer.Opus62, 0x69d, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 0x953)]
        public SP InsertUser2387()
        {
            SP sp = new SP("InsertUser", OpusAppVer.Opus62, 0x69d, "", OpusAppVer.Opus71, 0x953);
            // _commandLine is an instance field shared by every builder in this class that uses
            // it, so it must be emptied first. Without this reset, the script would be appended to
            // whatever text the previous call on the same instance left behind, and CREATE
            // PROCEDURE would no longer be the first statement.
            this._commandLine = "";
            this._commandLine = this._commandLine + "CREATE PROCEDURE dbo.InsertUser\n";
            this._commandLine = this._commandLine + "(\n";
            // The trailing space before the newline is only whitespace inside the script and has
            // no effect on the procedure.
            this._commandLine = this._commandLine + "\t@ExternalUser_ID int, \n";
            this._commandLine = this._commandLine + "\t@Employee_ID int,\n";
            this._commandLine = this._commandLine + "\t@FullName varchar(60),\n";
            this._commandLine = this._commandLine + "\t@ShortName varchar(6),\n";
            this._commandLine = this._commandLine + "\t@Username varchar(50),\n";
            this._commandLine = this._commandLine + "\t@Description varchar(100),\n";
            this._commandLine = this._commandLine + "\t@Active bit,\n";
            // @RegDeletedDate is the only parameter with a default. A caller may omit it, and the
            // row then gets NULL in RegDeletedDate. Every other parameter must be supplied, or SQL
            // Server rejects the call.
            this._commandLine = this._commandLine + "\t@RegDeletedDate smalldatetime = null,\n";
            this._commandLine = this._commandLine + "\t@PersonalIdentityNumber varchar(30),\n";
            this._commandLine = this._commandLine + "\t@ForceUpdatePassword bit,\n";
            // The square brackets around bit and datetime only quote the type names. @Expires and
            // @ExpiryDate have the same types as they would without brackets.
            this._commandLine = this._commandLine + "\t@Expires [bit],\n";
            this._commandLine = this._commandLine + "\t@ExpiryDate [datetime]\n";
            this._commandLine = this._commandLine + ")\n";
            this._commandLine = this._commandLine + "AS\n";
            this._commandLine = this._commandLine + "\n";
            // [User] is bracketed because USER is a reserved word in T-SQL. Without the brackets
            // the INSERT would not parse as a table reference.
            this._commandLine = this._commandLine + "INSERT INTO [User]\n";
            // The order of the column list decides which value lands in which column.
            // RegDeletedDate comes before Active here, even though the parameters are declared
            // with @Active first.
            this._commandLine = this._commandLine + " (ExternalUser_ID, Employee_ID, FullName, ShortName, Username, [Description], RegDeletedDate, Active, PersonalIdentityNumber, ForceUpdatePassword, Expires, ExpiryDate)\n";
            // VALUES must match the column list position by position, not the parameter
            // declaration order. @RegDeletedDate sits seventh in both lists, so it fills
            // RegDeletedDate and @Active fills Active. Swapping one list without the other would
            // write the date into the bit column.
            this._commandLine = this._commandLine + "VALUES (@ExternalUser_ID, @Employee_ID, @FullName, @ShortName, @Username, @Description, @RegDeletedDate, @Active, @PersonalIdentityNumber, @ForceUpdatePassword, @Expires, @ExpiryDate);\n";
            this._commandLine = this._commandLine + "\n";
            // @@IDENTITY is read straight after the INSERT, which relies on [User] having an
            // identity column. Its value goes to SelectUserByID, so the caller receives the stored
            // row as a result set instead of only a rows-affected count.
            this._commandLine = this._commandLine + "Exec SelectUserByID @@IDENTITY\n";
            // CommandLine receives the finished text. Because _commandLine is also left holding
            // the same script, a later builder call on this instance will reset it again before
            // use.
            sp.CommandLine = this._commandLine;
            return sp;
        }

        /// <summary>
        /// Builds the same InsertUser script with two more bit parameters and columns,
        /// EprescriptionAssistant and EprescriptionPrescriber, for fourteen in all. Its start pair
        /// (Opus71, 0x953) equals the end pair of the builder above. Each later InsertUser builder
        /// likewise starts where the previous one ends.
        /// </summary>
        [OpusDB("InsertUser", 0x33e, OpusAppVer.Opus71, 0x953, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 0xa17)]
        public SP InsertUser2583()
        {
            SP sp = new SP("InsertUser", OpusAppVer.Opus71, 0x953, "", OpusAppVer.Opus71, 0xa17);
            this._commandLine = "";
            this._commandLine = this._commandLine + "CREATE PROCEDURE dbo.InsertUser\n";
            this._commandLine = this._commandLine + "(\n";
            this._commandLine = this._commandLine + "\t@ExternalUser_ID int, \n";
            this._commandLine = this._commandLine + "\t@Employee_ID int,\n";
            this._commandLine = this._commandLine + "\t@FullName varchar(60),\n";
            this._commandLine = this._commandLine + "\t@ShortName varchar(6),\n";
            this._commandLine = this._commandLine + "\t@Username varchar(50),\n";
            this._commandLine = this._commandLine + "\t@Description varchar(100),\n";
            this._commandLine = this._commandLine + "\t@Active bit,\n";
            this._commandLine = this._commandLine + "\t@RegDeletedDate smalldatetime = null,\n";
            this._commandLine = this._commandLine + "\t@PersonalIdentityNumber varchar(30),\n";
            this._commandLine = this._commandLine + "\t@ForceUpdatePassword bit,\n";
            this._commandLine = this._commandLine + "\t@Expires [bit],\n";
            // A comma now follows @ExpiryDate, because further parameters come after it. Leaving
            // it out would make the declaration list invalid.
            this._commandLine = this._commandLine + "\t@ExpiryDate [datetime],\n";
            this._commandLine = this._commandLine + "\t@EprescriptionAssistant bit,\n";
            // The closing parenthesis of the parameter list is appended on the same line as the
            // last parameter. Neither new bit has a default, so callers must pass both.
            this._commandLine = this._commandLine + "\t@EprescriptionPrescriber bit)\n";
            this._commandLine = this._commandLine + "AS\n";
            this._commandLine = this._commandLine + "\n";
            this._commandLine = this._commandLine + "INSERT INTO [User]\n";
            // This piece ends without a closing parenthesis or newline so that the next line can
            // extend the same column list.
            this._commandLine = this._commandLine + " (ExternalUser_ID, Employee_ID, FullName, ShortName, Username, [Description], RegDeletedDate, Active, PersonalIdentityNumber, ForceUpdatePassword, Expires, ExpiryDate";
            // The leading comma is what separates the pieces. " ... ExpiryDate" plus ",
            // EprescriptionAssistant, EprescriptionPrescriber" yields "ExpiryDate,
            // EprescriptionAssistant, EprescriptionPrescriber" on one line.
            this._commandLine = this._commandLine + ", EprescriptionAssistant, EprescriptionPrescriber";
            this._commandLine = this._commandLine + ")\n";
            // The VALUES list is split the same way as the column list. Appended parameters must
            // stay in the same positions as the columns they fill.
            this._commandLine = this._commandLine + "VALUES (@ExternalUser_ID, @Employee_ID, @FullName, @ShortName, @Username, @Description, @RegDeletedDate, @Active, @PersonalIdentityNumber, @ForceUpdatePassword, @Expires, @ExpiryDate";
            // @EprescriptionAssistant and @EprescriptionPrescriber are thirteenth and fourteenth,
            // matching the two columns appended to the column list.
            this._commandLine = this._commandLine + ", @EprescriptionAssistant, @EprescriptionPrescriber";
            this._commandLine = this._commandLine + ");\n";
            this._commandLine = this._commandLine + "\n";
            // The new row is again returned through SelectUserByID using the identity value just
            // generated.
            this._commandLine = this._commandLine + "Exec SelectUserByID @@IDENTITY\n";
            sp.CommandLine = this._commandLine;
            return sp;
        }

        /// <summary>
        /// Builds InsertUser with AnonymizedTimebook added as a fifteenth bit parameter and column.
        /// It starts from the pair (Opus71, 0xa17) where the builder above ends and runs to
        /// (Opus71, 0xba9).
        /// </summary>
        [OpusDB("InsertUser", 0x33e, OpusAppVer.Opus71, 0xa17, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 0xba9)]
        public SP InsertUser2985()
        {
            SP sp = new SP("InsertUser", OpusAppVer.Opus71, 0xa17, "", OpusAppVer.Opus71, 0xba9);
            this._commandLine = "";
            this._commandLine = this._commandLine + "CREATE PROCEDURE dbo.InsertUser\n";
            this._commandLine = this._commandLine + "(\n";
            this._commandLine = this._commandLine + "\t@ExternalUser_ID int, \n";
            this._commandLine = this._commandLine + "\t@Employee_ID int,\n";
            this._commandLine = this._commandLine + "\t@FullName varchar(60),\n";
            this._commandLine = this._commandLine + "\t@ShortName varchar(6),\n";
            this._commandLine = this._commandLine + "\t@Username varchar(50),\n";
            this._commandLine = this._commandLine + "\t@Description varchar(100),\n";
            this._commandLine = this._commandLine + "\t@Active bit,\n";
            this._commandLine = this._commandLine + "\t@RegDeletedDate smalldatetime = null,\n";
            this._commandLine = this._commandLine + "\t@PersonalIdentityNumber varchar(30),\n";
            this._commandLine = this._commandLine + "\t@ForceUpdatePassword bit,\n";
            this._commandLine = this._commandLine + "\t@Expires [bit],\n";
            this._commandLine = this._commandLine + "\t@ExpiryDate [datetime],\n";
            this._commandLine = this._commandLine + "\t@EprescriptionAssistant bit,\n";
            this._commandLine = this._commandLine + "\t@EprescriptionPrescriber bit,\n";
            // @AnonymizedTimebook has no default, so every call must now supply fifteen arguments
            // apart from the optional @RegDeletedDate.
            this._commandLine = this._commandLine + "\t@AnonymizedTimebook bit)\n";
            this._commandLine = this._commandLine + "AS\n";
            this._commandLine = this._commandLine + "\n";
            this._commandLine = this._commandLine + "INSERT INTO [User]\n";
            this._commandLine = this._commandLine + " (ExternalUser_ID, Employee_ID, FullName, ShortName, Username, [Description], RegDeletedDate, Active, PersonalIdentityNumber, ForceUpdatePassword, Expires, ExpiryDate";
            // AnonymizedTimebook is appended last in the column list, after the two Eprescription
            // columns.
            this._commandLine = this._commandLine + ", EprescriptionAssistant, EprescriptionPrescriber, AnonymizedTimebook";
            this._commandLine = this._commandLine + ")\n";
            this._commandLine = this._commandLine + "VALUES (@ExternalUser_ID, @Employee_ID, @FullName, @ShortName, @Username, @Description, @RegDeletedDate, @Active, @PersonalIdentityNumber, @ForceUpdatePassword, @Expires, @ExpiryDate";
            // It is also appended last in the VALUES list, keeping fifteen values aligned with
            // fifteen columns.
            this._commandLine = this._commandLine + ", @EprescriptionAssistant, @EprescriptionPrescriber, @AnonymizedTimebook";
            this._commandLine = this._commandLine + ");\n";
            this._commandLine = this._commandLine + "\n";
            this._commandLine = this._commandLine + "Exec SelectUserByID @@IDENTITY\n";
            sp.CommandLine = this._commandLine;
            return sp;
        }

        /// <summary>
        /// Builds the latest InsertUser script shown, adding SFMAdmin as a sixteenth column. It
        /// starts at the pair (Opus71, 0xba9) where the builder above ends and runs to (Opus71,
        /// 0xbb4).
        /// </summary>
        [OpusDB("InsertUser", 0x33e, OpusAppVer.Opus71, 0xba9, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 0xbb4)]
        public SP InsertUser2996()
        {
            SP sp = new SP("InsertUser", OpusAppVer.Opus71, 0xba9, "", OpusAppVer.Opus71, 0xbb4);
            this._commandLine = "";
            this._commandLine = this._commandLine + "CREATE PROCEDURE dbo.InsertUser\n";
            this._commandLine = this._commandLine + "(\n";
            this._commandLine = this._commandLine + "\t@ExternalUser_ID int, \n";
            this._commandLine = this._commandLine + "\t@Employee_ID int,\n";
            this._commandLine = this._commandLine + "\t@FullName varchar(60),\n";
            this._commandLine = this._commandLine + "\t@ShortName varchar(6),\n";
            this._commandLine = this._commandLine + "\t@Username varchar(50),\n";
            this._commandLine = this._commandLine + "\t@Description varchar(100),\n";
            this._commandLine = this._commandLine + "\t@Active bit,\n";
            this._commandLine = this._commandLine + "\t@RegDeletedDate smalldatetime = null,\n";
            this._commandLine = this._commandLine + "\t@PersonalIdentityNumber varchar(30),\n";
            this._commandLine = this._commandLine + "\t@ForceUpdatePassword bit,\n";
            this._commandLine = this._commandLine + "\t@Expires [bit],\n";
            this._commandLine = this._commandLine + "\t@ExpiryDate [datetime],\n";
            this._commandLine = this._commandLine + "\t@EprescriptionAssistant bit,\n";
            this._commandLine = this._commandLine + "\t@EprescriptionPrescriber bit,\n";
            this._commandLine = this._commandLine + "\t@AnonymizedTimebook bit,\n";
            // The default of 0 lets a caller that passes only the earlier parameters still
            // succeed. The new row then gets 0 in SFMAdmin, and only a caller that passes
            // @SFMAdmin = 1 stores 1.
            this._commandLine = this._commandLine + "\t@SFMAdmin bit = 0 )\n";
            this._commandLine = this._commandLine + "AS\n";
            this._commandLine = this._commandLine + "\n";
            this._commandLine = this._commandLine + "INSERT INTO [User]\n";
            this._commandLine = this._commandLine + " (ExternalUser_ID, Employee_ID, FullName, ShortName, Username, [Description], RegDeletedDate, Active, PersonalIdentityNumber, ForceUpdatePassword, Expires, ExpiryDate";
            // SFMAdmin is appended after AnonymizedTimebook, and @SFMAdmin takes the same
            // sixteenth position in the VALUES list below.
            this._commandLine = this._commandLine + ", EprescriptionAssistant, EprescriptionPrescriber, AnonymizedTimebook, SFMAdmin";
            this._commandLine = this._commandLine + ")\n";
            this._commandLine = this._commandLine + "VALUES (@ExternalUser_ID, @Employee_ID, @FullName, @ShortName, @Username, @Description, @RegDeletedDate, @Active, @PersonalIdentityNumber, @ForceUpdatePassword, @Expires, @ExpiryDate";
            this._commandLine = this._commandLine + ", @EprescriptionAssistant, @EprescriptionPrescriber, @AnonymizedTimebook, @SFMAdmin";
            this._commandLine = this._commandLine + ");\n";
            this._commandLine = this._commandLine + "\n";
            // The final statement is unchanged from the earlier InsertUser builders, so the result
            // set still comes from SelectUserByID.
            this._commandLine = this._commandLine + "Exec SelectUserByID @@IDENTITY\n";
            sp.CommandLine = this._commandLine;
            return sp;
        }

        /// <summary>
        /// Builds the first UpdateUser script, starting from the pair (Opus60, 0). It overwrites
        /// the editable columns of one [User] row, found by UserID and guarded by TS_User. It then
        /// returns that row through SelectUserByID. Like the insert builders, it writes through the
        /// shared _commandLine field.
        /// </summary>
        [OpusDB("UpdateUser", 0x58c, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 0x65c)]
        public SP UpdateUser1628()
        {
            SP sp = new SP("UpdateUser", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus62, 0x65c);
            // The reset matters here for the same reason as in the insert builders: the field may
            // still hold another builder's script.
            this._commandLine = "";
            this._commandLine = this._commandLine + "CREATE PROCEDURE dbo.[UpdateUser] \n";
            this._commandLine = this._commandLine + "(\n";
            this._commandLine = this._commandLine + "\t@UserID int,\n";
            // timestamp is SQL Server's older name for the rowversion type. The caller passes back
            // the value it read with the row, and the WHERE clause below compares it.
            this._commandLine = this._commandLine + "\t@TS_User timestamp,\n";
            this._commandLine = this._commandLine + "\t@ExternalUser_ID int, \n";
            this._commandLine = this._commandLine + "\t@Employee_ID int,\n";
            this._commandLine = this._commandLine + "\t@FullName varchar(60),\n";
            // ShortName is declared as varchar(5) here. SQL Server cuts string arguments to the
            // declared parameter length without raising an error, so a six-character short name
            // such as "ABCDEF" would be stored as "ABCDE".
            this._commandLine = this._commandLine + "\t@ShortName varchar(5),\n";
            this._commandLine = this._commandLine + "\t@Username varchar(50),\n";
            // The same silent cut applies to @Description: text longer than 50 characters keeps
            // only its first 50.
            this._commandLine = this._commandLine + "\t@Description varchar(50),\n";
            this._commandLine = this._commandLine + "\t@Active bit,\n";
            // With the null default, a caller that omits @RegDeletedDate clears the stored
            // RegDeletedDate, because the SET list below assigns it unconditionally.
            this._commandLine = this._commandLine + "\t@RegDeletedDate smalldatetime = null,\n";
            this._commandLine = this._commandLine + "\t@PersonalIdentityNumber varchar(30)\n";
            this._commandLine = this._commandLine + ")\n";
            this._commandLine = this._commandLine + "AS\n";
            this._commandLine = this._commandLine + "\n";
            // Every listed column is assigned from its parameter, so a caller must send the full
            // current record. Any value left out or sent as NULL replaces what was stored.
            this._commandLine = this._commandLine + "UPDATE [User] SET\n";
            this._commandLine = this._commandLine + "\tExternalUser_ID = @ExternalUser_ID,\n";
            this._commandLine = this._commandLine + "\tEmployee_ID = @Employee_ID,\n";
            this._commandLine = this._commandLine + "\tFullName = @FullName, \n";
            this._commandLine = this._commandLine + "\tShortName = @ShortName, \n";
            this._commandLine = this._commandLine + "\tUsername = @Username, \n";
            this._commandLine = this._commandLine + "\t[Description] = @Description, \n";
            this._commandLine = this._commandLine + "\tActive = @Active, \n";
            this._commandLine = this._commandLine + "\tRegDeletedDate = @RegDeletedDate, \n";
            // PersonalIdentityNumber is the last SET item, so it has no trailing comma. Adding a
            // column after it means adding a comma here first.
            this._commandLine = this._commandLine + "\tPersonalIdentityNumber = @PersonalIdentityNumber\n";
            this._commandLine = this._commandLine + "\n";
            // Matching both UserID and TS_User gives optimistic concurrency. If another session
            // changed the row after the caller read it, TS_User no longer matches, the UPDATE
            // affects zero rows, and no error is raised.
            this._commandLine = this._commandLine + "WHERE UserID = @UserID And TS_User = @TS_User\n";
            this._commandLine = this._commandLine + "\n";
            // SelectUserByID runs whether or not the UPDATE matched, so a result set comes back in
            // both cases. If TS_User is a rowversion column it changes on each update, and the
            // returned value is the one the caller must send next time.
            this._commandLine = this._commandLine + "Exec SelectUserByID @UserID\n";
            sp.CommandLine = this._commandLine;
            return sp;
        }

        /// <summary>
        /// Builds UpdateUser with ForceUpdatePassword added as a parameter and a SET item. It
        /// starts at the pair (Opus62, 0x65c) where UpdateUser1628 ends and runs to (Opus62,
        /// 0x69d).
        /// </summary>
        [OpusDB("UpdateUser", 0x58c, OpusAppVer.Opus62, 0x65c, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 0x69d)]
        public SP UpdateUser1693()
        {
            SP sp = new SP("UpdateUser", OpusAppVer.Opus62, 0x65c, "", OpusAppVer.Opus62, 0x69d);
            this._commandLine = "";
            this._commandLine = this._commandLine + "CREATE PROCEDURE dbo.[UpdateUser] \n";
            this._commandLine = this._commandLine + "(\n";
            this._commandLine = this._commandLine + "\t@UserID int,\n";
            this._commandLine = this._commandLine + "\t@TS_User timestamp,\n";
            this._commandLine = this._commandLine + "\t@ExternalUser_ID int, \n";
            this._commandLine = this._commandLine + "\t@Employee_ID int,\n";
            this._commandLine = this._commandLine + "\t@FullName varchar(60),\n";
            this._commandLine = this._commandLine + "\t@ShortName varchar(5),\n";
            this._commandLine = this._commandLine + "\t@Username varchar(50),\n";
            this._commandLine = this._commandLine + "\t@Description varchar(50),\n";
            this._commandLine = this._commandLine + "\t@Active bit,\n";
            this._commandLine = this._commandLine + "\t@RegDeletedDate smalldatetime = null,\n";
            // A comma was added after @PersonalIdentityNumber because a parameter now follows it.
            this._commandLine = this._commandLine + "\t@PersonalIdentityNumber varchar(30),\n";
            // @ForceUpdatePassword has no default, so callers must pass it on every update.
            this._commandLine = this._commandLine + "\t@ForceUpdatePassword bit\n";
            this._commandLine = this._commandLine + ")\n";
            this._commandLine = this._commandLine + "AS\n";
            this._commandLine = this._commandLine + "\n";
            this._commandLine = this._commandLine + "UPDATE [User] SET\n";
            this._commandLine = this._commandLine + "\tExternalUser_ID = @ExternalUser_ID,\n";
            this._commandLine = this._commandLine + "\tEmployee_ID = @Employee_ID,\n";
            this._commandLine = this._commandLine + "\tFullName = @FullName, \n";
            this._commandLine = this._commandLine + "\tShortName = @ShortName, \n";
            this._commandLine = this._commandLine + "\tUsername = @Username, \n";
            this._commandLine = this._commandLine + "\t[Description] = @Description, \n";
            this._commandLine = this._commandLine + "\tActive = @Active, \n";
            this._commandLine = this._commandLine + "\tRegDeletedDate = @RegDeletedDate, \n";
            // The comma after this SET item is needed now that ForceUpdatePassword follows it.
            this._commandLine = this._commandLine + "\tPersonalIdentityNumber = @PersonalIdentityNumber, \n";
            // ForceUpdatePassword is the new last SET item. The space before the newline is only
            // whitespace.
            this._commandLine = this._commandLine + "\tForceUpdatePassword = @ForceUpdatePassword \n";
            this._commandLine = this._commandLine + "\n";
            this._commandLine = this._commandLine + "WHERE UserID = @UserID And TS_User = @TS_User\n";
            this._commandLine = this._commandLine + "\n";
            // The updated or unchanged row is returned by UserID exactly as in the earlier
            // builder.
            this._commandLine = this._commandLine + "Exec SelectUserByID @UserID\n";
            sp.CommandLine = this._commandLine;
            return sp;
        }

        /// <summary>
        /// Builds UpdateUser with ShortName widened to six characters and Expires and ExpiryDate
        /// added. It runs from (Opus62, 0x69d) to (Opus71, 0x953), the same pairs as
        /// InsertUser2387.
        /// </summary>
        [OpusDB("UpdateUser", 0x58c, OpusAppVer.Opus62, 0x69d, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 0x953)]
        public SP UpdateUser2387()
        {
            SP sp = new SP("UpdateUser", OpusAppVer.Opus62, 0x69d, "", OpusAppVer.Opus71, 0x953);
            this._commandLine = "";
            this._commandLine = this._commandLine + "CREATE PROCEDURE dbo.[UpdateUser] \n";
            this._commandLine = this._commandLine + "(\n";
            this._commandLine = this._commandLine + "\t@UserID int,\n";
            this._commandLine = this._commandLine + "\t@TS_User timestamp,\n";
            this._commandLine = this._commandLine + "\t@ExternalUser_ID int, \n";
            this._commandLine = this._commandLine + "\t@Employee_ID int,\n";
            this._commandLine = this._commandLine + "\t@FullName varchar(60),\n";
            // ShortName now accepts six characters, so a six-character value like "ABCDEF" is kept
            // whole instead of being cut to five.
            this._commandLine = this._commandLine + "\t@ShortName varchar(6),\n";
            this._commandLine = this._commandLine + "\t@Username varchar(50),\n";
            // @Description stays varchar(50) in every UpdateUser builder shown, so longer text is
            // still cut to its first 50 characters.
            this._commandLine = this._commandLine + "\t@Description varchar(50),\n";
            this._commandLine = this._commandLine + "\t@Active bit,\n";
            this._commandLine = this._commandLine + "\t@RegDeletedDate smalldatetime = null,\n";
            this._commandLine = this._commandLine + "\t@PersonalIdentityNumber varchar(30),\n";
            this._commandLine = this._commandLine + "\t@ForceUpdatePassword bit,\n";
            this._commandLine = this._commandLine + "\t@Expires [bit],\n";
            // @ExpiryDate closes the parameter list. It has no default, so callers must supply it,
            // even if only as NULL.
            this._commandLine = this._commandLine + "\t@ExpiryDate [datetime]\n";
            this._commandLine = this._commandLine + ")\n";
            this._commandLine = this._commandLine + "AS\n";
            this._commandLine = this._commandLine + "\n";
            this._commandLine = this._commandLine + "UPDATE [User] SET\n";
            this._commandLine = this._commandLine + "\tExternalUser_ID = @ExternalUser_ID,\n";
            this._commandLine = this._commandLine + "\tEmployee_ID = @Employee_ID,\n";
            this._commandLine = this._commandLine + "\tFullName = @FullName, \n";
            this._commandLine = this._commandLine + "\tShortName = @ShortName, \n";
            this._commandLine = this._commandLine + "\tUsername = @Username, \n";
            this._commandLine = this._commandLine + "\t[Description] = @Description, \n";
            this._commandLine = this._commandLine + "\tActive = @Active, \n";
            this._commandLine = this._commandLine + "\tRegDeletedDate = @RegDeletedDate, \n";
            this._commandLine = this._commandLine + "\tPersonalIdentityNumber = @PersonalIdentityNumber, \n";
            this._commandLine = this._commandLine + "\tForceUpdatePassword = @ForceUpdatePassword, \n";
            // Expires and ExpiryDate are always overwritten together with the other columns.
            // Sending NULL for @ExpiryDate therefore clears a stored date.
            this._commandLine = this._commandLine + "\tExpires = @Expires, \n";
            this._commandLine = this._commandLine + "\tExpiryDate = @ExpiryDate \n";
            this._commandLine = this._commandLine + "\n";
            // The concurrency guard on TS_User is unchanged. A stale TS_User still leads to zero
            // updated rows followed by the unconditional select.
            this._commandLine = this._commandLine + "WHERE UserID = @UserID And TS_User = @TS_User\n";
            this._commandLine = this._commandLine + "\n";
            this._commandLine = this._commandLine + "Exec SelectUserByID @UserID\n";
            sp.CommandLine = this._commandLine;
            return sp;
        }

        /// <summary>
        /// Builds UpdateUser with the two Eprescription bits added as parameters and SET items. It
        /// runs from (Opus71, 0x953) to (Opus71, 0xa17), matching InsertUser2583.
        /// </summary>
        [OpusDB("UpdateUser", 0x58c, OpusAppVer.Opus71, 0x953, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 0xa17)]
        public SP UpdateUser2583()
        {
            SP sp = new SP("UpdateUser", OpusAppVer.Opus71, 0x953, "", OpusAppVer.Opus71, 0xa17);
            this._commandLine = "";
            this._commandLine = this._commandLine + "CREATE PROCEDURE dbo.[UpdateUser] \n";
            this._commandLine = this._commandLine + "(\n";
            this._commandLine = this._commandLine + "\t@UserID int,\n";
            this._commandLine = this._commandLine + "\t@TS_User timestamp,\n";
            this._commandLine = this._commandLine + "\t@ExternalUser_ID int, \n";
            this._commandLine = this._commandLine + "\t@Employee_ID int,\n";
            this._commandLine = this._commandLine + "\t@FullName varchar(60),\n";
            this._commandLine = this._commandLine + "\t@ShortName varchar(6),\n";
            this._commandLine = this._commandLine + "\t@Username varchar(50),\n";
            this._commandLine = this._commandLine + "\t@Description varchar(50),\n";
            this._commandLine = this._commandLine + "\t@Active bit,\n";
            this._commandLine = this._commandLine + "\t@RegDeletedDate smalldatetime = null,\n";
            this._commandLine = this._commandLine + "\t@PersonalIdentityNumber varchar(30),\n";
            this._commandLine = this._commandLine + "\t@ForceUpdatePassword bit,\n";
            this._commandLine = this._commandLine + "\t@Expires [bit],\n";
            this._commandLine = this._commandLine + "\t@ExpiryDate [datetime],\n";
            this._commandLine = this._commandLine + "\t@EprescriptionAssistant bit,\n";
            // The closing parenthesis is placed on its own line here. In the script this is only
            // layout.
            this._commandLine = this._commandLine + "\t@EprescriptionPrescriber bit\n)\n";
            this._commandLine = this._commandLine + "AS\n";
            this._commandLine = this._commandLine + "\n";
            this._commandLine = this._commandLine + "UPDATE [User] SET\n";
            this._commandLine = this._commandLine + "\tExternalUser_ID = @ExternalUser_ID,\n";
            this._commandLine = this._commandLine + "\tEmployee_ID = @Employee_ID,\n";
            this._commandLine = this._commandLine + "\tFullName = @FullName, \n";
            this._commandLine = this._commandLine + "\tShortName = @ShortName, \n";
            this._commandLine = this._commandLine + "\tUsername = @Username, \n";
            this._commandLine = this._commandLine + "\t[Description] = @Description, \n";
            this._commandLine = this._commandLine + "\tActive = @Active, \n";
            this._commandLine = this._commandLine + "\tRegDeletedDate = @RegDeletedDate, \n";
            this._commandLine = this._commandLine + "\tPersonalIdentityNumber = @PersonalIdentityNumber, \n";
            this._commandLine = this._commandLine + "\tForceUpdatePassword = @ForceUpdatePassword, \n";
            this._commandLine = this._commandLine + "\tExpires = @Expires, \n";
            // A comma is now needed after ExpiryDate because the two Eprescription assignments
            // follow.
            this._commandLine = this._commandLine + "\tExpiryDate = @ExpiryDate, \n";
            this._commandLine = this._commandLine + "\tEprescriptionAssistant = @EprescriptionAssistant, \n";
            // EprescriptionPrescriber is the last SET item, with no comma. WHERE follows on the
            // next line without the blank line the earlier builders used, which changes nothing in
            // the SQL.
            this._commandLine = this._commandLine + "\tEprescriptionPrescriber = @EprescriptionPrescriber\n";
            this._commandLine = this._commandLine + "WHERE UserID = @UserID And TS_User = @TS_User\n";
            this._commandLine = this._commandLine + "\n";
            // The row is returned through SelectUserByID whether or not the guarded UPDATE
            // matched.
            this._commandLine = this._commandLine + "Exec SelectUserByID @UserID\n";
            sp.CommandLine = this._commandLine;
            return sp;
        }

        /// <summary>
        /// Builds UpdateUser with AnonymizedTimebook added. It runs from (Opus71, 0xa17) to
        /// (Opus71, 0xba9), matching InsertUser2985.
        /// </summary>
        [OpusDB("UpdateUser", 0x58c, OpusAppVer.Opus71, 0xa17, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 0xba9)]
        public SP UpdateUser2985()
        {
            SP sp = new SP("UpdateUser", OpusAppVer.Opus71, 0xa17, "", OpusAppVer.Opus71, 0xba9);
            this._commandLine = "";
            this._commandLine = this._commandLine + "CREATE PROCEDURE dbo.[UpdateUser] \n";
            this._commandLine = this._commandLine + "(\n";
            this._commandLine = this._commandLine + "\t@UserID int,\n";
            this._commandLine = this._commandLine + "\t@TS_User timestamp,\n";
            this._commandLine = this._commandLine + "\t@ExternalUser_ID int, \n";
            this._commandLine = this._commandLine + "\t@Employee_ID int,\n";
            this._commandLine = this._commandLine + "\t@FullName varchar(60),\n";
            this._commandLine = this._commandLine + "\t@ShortName varchar(6),\n";
            this._commandLine = this._commandLine + "\t@Username varchar(50),\n";
            this._commandLine = this._commandLine + "\t@Description varchar(50),\n";
            this._commandLine = this._commandLine + "\t@Active bit,\n";
            this._commandLine = this._commandLine + "\t@RegDeletedDate smalldatetime = null,\n";
            this._commandLine = this._commandLine + "\t@PersonalIdentityNumber varchar(30),\n";
            this._commandLine = this._commandLine + "\t@ForceUpdatePassword bit,\n";
            this._commandLine = this._commandLine + "\t@Expires [bit],\n";
            this._commandLine = this._commandLine + "\t@ExpiryDate [datetime],\n";
            this._commandLine = this._commandLine + "\t@EprescriptionAssistant bit,\n";
            this._commandLine = this._commandLine + "\t@EprescriptionPrescriber bit,\n";
            // @AnonymizedTimebook has no default, so older callers that send only the
            // Eprescription bits will fail with a missing-parameter error.
            this._commandLine = this._commandLine + "\t@AnonymizedTimebook bit\n)\n";
            this._commandLine = this._commandLine + "AS\n";
            this._commandLine = this._commandLine + "\n";
            this._commandLine = this._commandLine + "UPDATE [User] SET\n";
            this._commandLine = this._commandLine + "\tExternalUser_ID = @ExternalUser_ID,\n";
            this._commandLine = this._commandLine + "\tEmployee_ID = @Employee_ID,\n";
            this._commandLine = this._commandLine + "\tFullName = @FullName, \n";
            this._commandLine = this._commandLine + "\tShortName = @ShortName, \n";
            this._commandLine = this._commandLine + "\tUsername = @Username, \n";
            this._commandLine = this._commandLine + "\t[Description] = @Description, \n";
            this._commandLine = this._commandLine + "\tActive = @Active, \n";
            this._commandLine = this._commandLine + "\tRegDeletedDate = @RegDeletedDate, \n";
            this._commandLine = this._commandLine + "\tPersonalIdentityNumber = @PersonalIdentityNumber, \n";
            this._commandLine = this._commandLine + "\tForceUpdatePassword = @ForceUpdatePassword, \n";
            this._commandLine = this._commandLine + "\tExpires = @Expires, \n";
            this._commandLine = this._commandLine + "\tExpiryDate = @ExpiryDate, \n";
            this._commandLine = this._commandLine + "\tEprescriptionAssistant = @EprescriptionAssistant, \n";
            // The comma after EprescriptionPrescriber became necessary once AnonymizedTimebook was
            // appended.
            this._commandLine = this._commandLine + "\tEprescriptionPrescriber = @EprescriptionPrescriber,\n";
            // AnonymizedTimebook is the final SET item before WHERE, so it has no comma.
            this._commandLine = this._commandLine + "\tAnonymizedTimebook = @AnonymizedTimebook\n";
            this._commandLine = this._commandLine + "WHERE UserID = @UserID And TS_User = @TS_User\n";
            this._commandLine = this._commandLine + "\n";
            this._commandLine = this._commandLine + "Exec SelectUserByID @UserID\n";
            sp.CommandLine = this._commandLine;
            return sp;
        }

        /// <summary>
        /// Builds the latest UpdateUser script shown, adding SFMAdmin with a default of 0. It runs
        /// from (Opus71, 0xba9) to (Opus71, 0xbb4), matching InsertUser2996.
        /// </summary>
        [OpusDB("UpdateUser", 0x58c, OpusAppVer.Opus71, 0xba9, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 0xbb4)]
        public SP UpdateUser2996()
        {
            SP sp = new SP("UpdateUser", OpusAppVer.Opus71, 0xba9, "", OpusAppVer.Opus71, 0xbb4);
            this._commandLine = "";
            this._commandLine = this._commandLine + "CREATE PROCEDURE dbo.[UpdateUser] \n";
            this._commandLine = this._commandLine + "(\n";
            this._commandLine = this._commandLine + "\t@UserID int,\n";
            this._commandLine = this._commandLine + "\t@TS_User timestamp,\n";
            this._commandLine = this._commandLine + "\t@ExternalUser_ID int, \n";
            this._commandLine = this._commandLine + "\t@Employee_ID int,\n";
            this._commandLine = this._commandLine + "\t@FullName varchar(60),\n";
            this._commandLine = this._commandLine + "\t@ShortName varchar(6),\n";
            this._commandLine = this._commandLine + "\t@Username varchar(50),\n";
            this._commandLine = this._commandLine + "\t@Description varchar(50),\n";
            this._commandLine = this._commandLine + "\t@Active bit,\n";
            this._commandLine = this._commandLine + "\t@RegDeletedDate smalldatetime = null,\n";
            this._commandLine = this._commandLine + "\t@PersonalIdentityNumber varchar(30),\n";
            this._commandLine = this._commandLine + "\t@ForceUpdatePassword bit,\n";
            this._commandLine = this._commandLine + "\t@Expires [bit],\n";
            this._commandLine = this._commandLine + "\t@ExpiryDate [datetime],\n";
            this._commandLine = this._commandLine + "\t@EprescriptionAssistant bit,\n";
            this._commandLine = this._commandLine + "\t@EprescriptionPrescriber bit,\n";
            this._commandLine = this._commandLine + "\t@AnonymizedTimebook bit,\n";
            // Because of the default and the unconditional SET below, a caller that omits
            // @SFMAdmin resets the column. A user stored with SFMAdmin = 1 and updated without the
            // parameter ends up with SFMAdmin = 0.
            this._commandLine = this._commandLine + "\t@SFMAdmin bit = 0 )\n";
            this._commandLine = this._commandLine + "AS\n";
            this._commandLine = this._commandLine + "\n";
            this._commandLine = this._commandLine + "UPDATE [User] SET\n";
            this._commandLine = this._commandLine + "\tExternalUser_ID = @ExternalUser_ID,\n";
            this._commandLine = this._commandLine + "\tEmployee_ID = @Employee_ID,\n";
            this._commandLine = this._commandLine + "\tFullName = @FullName, \n";
            this._commandLine = this._commandLine + "\tShortName = @ShortName, \n";
            this._commandLine = this._commandLine + "\tUsername = @Username, \n";
            this._commandLine = this._commandLine + "\t[Description] = @Description, \n";
            this._commandLine = this._commandLine + "\tActive = @Active, \n";
            this._commandLine = this._commandLine + "\tRegDeletedDate = @RegDeletedDate, \n";
            this._commandLine = this._commandLine + "\tPersonalIdentityNumber = @PersonalIdentityNumber, \n";
            this._commandLine = this._commandLine + "\tForceUpdatePassword = @ForceUpdatePassword, \n";
            this._commandLine = this._commandLine + "\tExpires = @Expires, \n";
            this._commandLine = this._commandLine + "\tExpiryDate = @ExpiryDate, \n";
            this._commandLine = this._commandLine + "\tEprescriptionAssistant = @EprescriptionAssistant, \n";
            this._commandLine = this._commandLine + "\tEprescriptionPrescriber = @EprescriptionPrescriber,\n";
            // A comma was added after AnonymizedTimebook because SFMAdmin now follows it.
            this._commandLine = this._commandLine + "\tAnonymizedTimebook = @AnonymizedTimebook,\n";
            // SFMAdmin is the last SET item. Adding another column means putting a comma here
            // first.
            this._commandLine = this._commandLine + "\tSFMAdmin = @SFMAdmin \n";
            this._commandLine = this._commandLine + "WHERE UserID = @UserID And TS_User = @TS_User\n";
            this._commandLine = this._commandLine + "\n";
            // The result set again comes from SelectUserByID, so callers read SFMAdmin back from
            // whatever that procedure returns.
            this._commandLine = this._commandLine + "Exec SelectUserByID @UserID\n";
            sp.CommandLine = this._commandLine;
            return sp;
        }

        /// <summary>
        /// Builds the first SelectUserList script, starting from the pair (Opus60, 0). It takes no
        /// parameters and returns every [User] row with eleven columns, ordered by Username.
        /// </summary>
        [OpusDB("SelectUserList", 0x53c, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 0x65c)]
        public SP SelectUserList1628()
        {
            SP sp = new SP("SelectUserList", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus62, 0x65c);
            this._commandLine = "";
            this._commandLine = this._commandLine + "CREATE PROCEDURE dbo.[SelectUserList] \n";
            this._commandLine = this._commandLine + "AS \n";
            this._commandLine = this._commandLine + "\n";
            // This piece ends with a comma and no newline. The next piece starts with a tab, so
            // the script reads "ShortName,\tUsername", which is valid column-list whitespace.
            this._commandLine = this._commandLine + "\tSELECT UserID, TS_User, ExternalUser_ID, Employee_ID, [FullName], ShortName,";
            // Description is not bracketed here, unlike in the insert and update scripts. The
            // SELECT works the same either way.
            this._commandLine = this._commandLine + "\tUsername, Description, Active, RegDeletedDate, PersonalIdentityNumber\n";
            this._commandLine = this._commandLine + "\tFROM [User] \n";
            // Rows are sorted only by Username, so rows with equal usernames come back in no
            // guaranteed order.
            this._commandLine = this._commandLine + "\tORDER BY Username\n";
            sp.CommandLine = this._commandLine;
            return sp;
        }

        /// <summary>
        /// Builds SelectUserList with ForceUpdatePassword added as a twelfth column. It runs from
        /// (Opus62, 0x65c) to (Opus62, 0x69d) and still returns every row, with no filter.
        /// </summary>
        [OpusDB("SelectUserList", 0x53c, OpusAppVer.Opus62, 0x65c, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 0x69d)]
        public SP SelectUserList1693()
        {
            SP sp = new SP("SelectUserList", OpusAppVer.Opus62, 0x65c, "", OpusAppVer.Opus62, 0x69d);
            this._commandLine = "";
            this._commandLine = this._commandLine + "CREATE PROCEDURE dbo.[SelectUserList] \n";
            this._commandLine = this._commandLine + "AS \n";
            this._commandLine = this._commandLine + "\n";
            this._commandLine = this._commandLine + "\tSELECT UserID, TS_User, ExternalUser_ID, Employee_ID, [FullName], ShortName,";
            // ForceUpdatePassword is appended at the end of the select list, so readers that use
            // column positions see the earlier eleven columns unchanged.
            this._commandLine = this._commandLine + "\tUsername, Description, Active, RegDeletedDate, PersonalIdentityNumber, ForceUpdatePassword\n";
            this._commandLine = this._commandLine + "\tFROM [User] \n";
            this._commandLine = this._commandLine + "\tORDER BY Username\n";
            sp.CommandLine = this._commandLine;
            return sp;
        }

        /// <summary>
        /// Builds SelectUserList with an optional filter parameter and three more columns: Expires,
        /// ExpiryDate and UsePKILogin. It starts at the pair (Opus71, 0x873). This builder and the
        /// ones after it assemble the script in a local variable and never touch _commandLine,
        /// which keeps whatever the previous builder left there.
        /// </summary>
        [OpusDB("SelectUserList", 0x53c, OpusAppVer.Opus71, 0x873, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 0x953)]
        public SP SelectUserList2387()
        {
            SP sp = new SP("SelectUserList", OpusAppVer.Opus71, 0x873, "", OpusAppVer.Opus71, 0x953);
            // The procedure name is written as [SelectUserlist] in the script, while the SP is
            // registered as "SelectUserList". The parameter defaults to 0, so a call with no
            // arguments uses the filtered form.
            string commandLine = "CREATE PROCEDURE [dbo].[SelectUserlist] (@includeNonInteractiveUsers BIT = 0) \n";
            commandLine = commandLine + "AS \n";
            commandLine = commandLine + "    SELECT UserID, \n";
            commandLine = commandLine + "           TS_User, \n";
            commandLine = commandLine + "           ExternalUser_ID, \n";
            commandLine = commandLine + "           Employee_ID, \n";
            commandLine = commandLine + "           [FullName], \n";
            commandLine = commandLine + "           ShortName, \n";
            commandLine = commandLine + "           Username, \n";
            commandLine = commandLine + "           Description, \n";
            commandLine = commandLine + "           Active, \n";
            commandLine = commandLine + "           RegDeletedDate, \n";
            commandLine = commandLine + "           PersonalIdentityNumber, \n";
            commandLine = commandLine + "           ForceUpdatePassword, \n";
            commandLine = commandLine + "           Expires, \n";
            commandLine = commandLine + "           ExpiryDate, \n";
            commandLine = commandLine + "           UsePKILogin \n";
            commandLine = commandLine + "    FROM   [User] \n";
            // With the default @includeNonInteractiveUsers = 0, only rows with IsOnlineBooking = 0
            // are returned. Rows where IsOnlineBooking is NULL also drop out, because NULL = 0 is
            // not true.
            commandLine = commandLine + "    WHERE  IsOnlineBooking = 0 \n";
            // Passing 1 makes the OR true for every row, so the WHERE clause keeps all rows. For
            // example, a row with IsOnlineBooking = 1 is returned only when the caller passes
            // @includeNonInteractiveUsers = 1.
            commandLine = commandLine + "            OR @includeNonInteractiveUsers = 1 \n";
            // The script ends without a newline after ORDER BY. This is harmless, because CREATE
            // PROCEDURE takes everything up to the end of the batch.
            commandLine = commandLine + "    ORDER  BY Username ";
            // The local string is handed to CommandLine directly, so this builder leaves no side
            // effect on the instance.
            sp.CommandLine = commandLine;
            return sp;
        }

        /// <summary>
        /// Builds SelectUserList with the two Eprescription bits added after UsePKILogin. It runs
        /// from (Opus71, 0x953) to (Opus71, 0xa17) and keeps the same optional filter.
        /// </summary>
        [OpusDB("SelectUserList", 0x53c, OpusAppVer.Opus71, 0x953, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 0xa17)]
        public SP SelectUserList2583()
        {
            SP sp = new SP("SelectUserList", OpusAppVer.Opus71, 0x953, "", OpusAppVer.Opus71, 0xa17);
            string commandLine = "CREATE PROCEDURE [dbo].[SelectUserlist] (@includeNonInteractiveUsers BIT = 0) \n";
            commandLine = commandLine + "AS \n";
            commandLine = commandLine + "    SELECT UserID, \n";
            commandLine = commandLine + "           TS_User, \n";
            commandLine = commandLine + "           ExternalUser_ID, \n";
            commandLine = commandLine + "           Employee_ID, \n";
            commandLine = commandLine + "           [FullName], \n";
            commandLine = commandLine + "           ShortName, \n";
            commandLine = commandLine + "           Username, \n";
            commandLine = commandLine + "           Description, \n";
            commandLine = commandLine + "           Active, \n";
            commandLine = commandLine + "           RegDeletedDate, \n";
            commandLine = commandLine + "           PersonalIdentityNumber, \n";
            commandLine = commandLine + "           ForceUpdatePassword, \n";
            commandLine = commandLine + "           Expires, \n";
            commandLine = commandLine + "           ExpiryDate, \n";
            // UsePKILogin now needs a trailing comma because more columns follow it.
            commandLine = commandLine + "           UsePKILogin, \n";
            // The tab indentation differs from the surrounding lines but is only whitespace inside
            // the select list.
            commandLine = commandLine + "\tEprescriptionAssistant,\n";
            commandLine = commandLine + "\tEprescriptionPrescriber\n";
            commandLine = commandLine + "    FROM   [User] \n";
            commandLine = commandLine + "    WHERE  IsOnlineBooking = 0 \n";
            // The filter is unchanged: the default 0 hides rows with IsOnlineBooking not equal to
            // 0, and passing 1 returns all rows.
            commandLine = commandLine + "            OR @includeNonInteractiveUsers = 1 \n";
            commandLine = commandLine + "    ORDER  BY Username ";
            sp.CommandLine = commandLine;
            return sp;
        }

        /// <summary>
        /// Builds SelectUserList with AnonymizedTimebook appended as the last returned column. It
        /// runs from (Opus71, 0xa17) to (Opus71, 0xba9) and keeps the same optional filter and
        /// ordering.
        /// </summary>
        [OpusDB("SelectUserList", 0x53c, OpusAppVer.Opus71, 0xa17, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 0xba9)]
        public SP SelectUserList2985()
        {
            SP sp = new SP("SelectUserList", OpusAppVer.Opus71, 0xa17, "", OpusAppVer.Opus71, 0xba9);
            string commandLine = "CREATE PROCEDURE [dbo].[SelectUserlist] (@includeNonInteractiveUsers BIT = 0) \n";
            commandLine = commandLine + "AS \n";
            commandLine = commandLine + "    SELECT UserID, \n";
            commandLine = commandLine + "           TS_User, \n";
            commandLine = commandLine + "           ExternalUser_ID, \n";
            commandLine = commandLine + "           Employee_ID, \n";
            commandLine = commandLine + "           [FullName], \n";
            commandLine = commandLine + "           ShortName, \n";
            commandLine = commandLine + "           Username, \n";
            commandLine = commandLine + "           Description, \n";
            commandLine = commandLine + "           Active, \n";
            commandLine = commandLine + "           RegDeletedDate, \n";
            commandLine = commandLine + "           PersonalIdentityNumber, \n";
            commandLine = commandLine + "           ForceUpdatePassword, \n";
            commandLine = commandLine + "           Expires, \n";
            commandLine = commandLine + "           ExpiryDate, \n";
            commandLine = commandLine + "           UsePKILogin, \n";
            commandLine = commandLine + "\t       EprescriptionAssistant,\n";
            // A comma was added after EprescriptionPrescriber because AnonymizedTimebook now
            // follows it in the select list.
            commandLine = commandLine + "\t       EprescriptionPrescriber,\n";
            commandLine = commandLine + "\t       AnonymizedTimebook\n";
            commandLine = commandLine + "    FROM   [User] \n";
            commandLine = commandLine + "    WHERE  IsOnlineBooking = 0 \n";
            // The OR with the parameter still decides between the filtered list and the full list,
            // as in the two builders above.
            commandLine = commandLine + "            OR @includeNonInteractiveUsers = 1 \n";
            commandLine = commandLine + "    ORDER  BY Username ";
            // The script again goes into CommandLine from a local variable, leaving _commandLine
            // as it was before the call.
            sp.CommandLine = commandLine;
            return sp;
        }
    }
}
