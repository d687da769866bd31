/*
 * Builds the text of four successive definitions of the UpdateCustomer stored procedure and
 * returns each one inside an SP object. The SP constructor arguments repeat the from and to
 * version/build pairs of the method's OpusDB attribute. Each method creates the SP, assembles the
 * CREATE PROCEDURE text, assigns it to sp.CommandLine and returns the object; none of them runs
 * any SQL. The first three methods build the text in the class member _commandLine, emptying it
 * first, while UpdateCustomer2184 uses a local StringBuilder. Every definition guards its writes
 * with a timestamp match on MainActor, runs them in one transaction and ends by executing
 * SelectCustomer for the same actor.
 */
namespace OPUS.DataAccess
{
    using System.Data.SqlClient;
    using OPUS.DataAccess;

    internal partial class OpusSP
    {
#region UpdateCustomer1795
/// <summary>
/// Description: UpdateCustomer, Stored Procedure, Opus70
/// </summary>
        [OpusDB("UpdateCustomer", 2541, OpusAppVer.Opus62, 1685, global::OPUS.Main.OpusBuild.None, OpusAppVer.Opus70, 1795)]
        public SP UpdateCustomer1795()
        {
            // The SP is created before any text exists, and its version/build pairs match the
            // attribute above. Its CommandLine is set only at the end, once the whole CREATE
            // PROCEDURE text has been assembled.
            SP sp = new SP("UpdateCustomer", OpusAppVer.Opus62, 1685, "", OpusAppVer.Opus70, 1795);
                                // _commandLine is a class member that these methods share, so it
                                // is emptied first. Without this reset, the new text would be
                                // appended to whatever the last method left there, and the
                                // resulting procedure text would not parse.
                                _commandLine = "";
                                // Each appended piece ends in \n, so the stored text keeps one SQL
                                // line per appended string.
                                _commandLine += "    CREATE PROCEDURE dbo.UpdateCustomer\n";
                                _commandLine += "(\n";
                                // None of these 37 parameters has a default, so an EXEC of this
                                // procedure must pass every one of them, even if only as NULL.
                                _commandLine += "	@ActorID int,\n";
                                // @TS_MainActor is declared as a timestamp. It is compared with
                                // MainActor.TS_MainActor further down to decide whether any write
                                // happens at all.
                                _commandLine += "	@TS_MainActor timestamp,\n";
                                _commandLine += "	@ClassicID int,\n";
                                _commandLine += "	@Active bit,\n";
                                _commandLine += "	@Notes varchar(2000),\n";
                                _commandLine += "	@Country varchar(50),\n";
                                _commandLine += "	@HaveNBActor bit,\n";
                                _commandLine += "	@Email varchar(50),\n";
                                _commandLine += "	@CompanyName varchar(50),\n";
                                _commandLine += "	@OrgNo varchar(50),\n";
                                _commandLine += "	@Title varchar(20),\n";
                                _commandLine += "	@FirstName varchar(50),\n";
                                _commandLine += "	@LastName varchar(50),\n";
                                _commandLine += "	@Initials varchar(5),\n";
                                // smalldatetime only stores values to the minute and has a limited
                                // year range. A birth date outside that range fails the call
                                // before any statement in the body runs.
                                _commandLine += "	@BirthDate smalldatetime,\n";
                                _commandLine += "	@PersonalNo varchar(40),\n";
                                _commandLine += "	@Sex tinyint,\n";
                                _commandLine += "	@Profession varchar(50),\n";
                                _commandLine += "	@Home varchar(30), \n";
                                _commandLine += "	@Work varchar(30), \n";
                                _commandLine += "	@Fax varchar(30), \n";
                                _commandLine += "	@Mobile varchar(30), \n";
                                _commandLine += "	@Address1 varchar(50),\n";
                                _commandLine += "	@Address2 varchar(50),\n";
                                _commandLine += "	@PostalCode varchar(10),\n";
                                _commandLine += "	@City varchar(50),\n";
                                _commandLine += "	@MunicipalityCode varchar(4),\n";
                                _commandLine += "	@AddressDiffer bit,\n";
                                _commandLine += "	@AccountNumber VarChar(20),\n";
                                _commandLine += "	@AccountType smallint,\n";
                                _commandLine += "	@RespEmployee_ID int,\n";
                                _commandLine += "	@CustomerNo int,\n";
                                _commandLine += "	@Protected bit,\n";
                                _commandLine += "	@speciality int,\n";
                                _commandLine += "	@SocialSecurityOfficeNo VarChar(16),\n";
                                _commandLine += "	@InvoicingRefNo VarChar(16),\n";
                                // @Locked is the last parameter, so it has no trailing comma; any
                                // parameter added after it needs one added here.
                                _commandLine += "	@Locked bit\n";
                                _commandLine += ")\n";
                                _commandLine += "AS\n";
                                // SET NOCOUNT OFF keeps the rows-affected messages of each UPDATE
                                // and INSERT, so the client receives them along with
                                // SelectCustomer's output.
                                _commandLine += "	SET NOCOUNT OFF;\n";
                                // The transaction covers only the writes. It is committed before
                                // SelectCustomer runs, so the final select sits outside it.
                                _commandLine += "	BEGIN TRAN\n";
                                // This is an optimistic concurrency check: the writes run only if
                                // the MainActor row still carries the timestamp the caller sent.
                                // For example, the caller reads a row with timestamp T1, and
                                // another session then updates it to T2. This call passes T1, so
                                // EXISTS is false, nothing is written, the empty transaction
                                // commits and SelectCustomer still runs. An @ActorID that matches
                                // no row takes the same path.
                                _commandLine += "	if EXISTS (Select  TS_MainActor from MainActor where ActorID =  @ActorID AND TS_MainActor = @TS_MainActor)\n";
                                _commandLine += "	begin\n";
                                // A NULL @CustomerNo is replaced by a number from
                                // SelectNewCustomerNo. That procedure is called with the output
                                // parameter, the fixed value -9 and the responsible employee, and
                                // the result is what CustomerActor receives below. A non-NULL
                                // value is stored exactly as given.
                                _commandLine += "		if (@CustomerNo is null) \n";
                                _commandLine += "		begin\n";
                                _commandLine += "		EXEC SelectNewCustomerNo @CustomerNo output, -9, @RespEmployee_ID\n";
                                _commandLine += "		Set @CustomerNo = @CustomerNo\n";
                                _commandLine += "		end\n";
                                _commandLine += "	\n";
                                // RevDate is taken from the server clock with getdate() rather
                                // than from a parameter, so every successful call restamps it with
                                // the time of the update.
                                _commandLine += "		UPDATE MainActor SET Active = @Active, Notes = @Notes, Country = @Country, HaveNBActor = @HaveNBActor, Email = @Email, RevDate = getdate(), Title = @Title, FirstName = @FirstName, LastName = @LastName, Initials = @Initials, PersonalNo = @PersonalNo,Sex = @Sex,\n";
                                // Every listed column is overwritten, with NULL wherever the
                                // parameter is NULL. The caller must therefore send the full
                                // current record, not only the fields it changed.
                                _commandLine += "			CompanyName = @CompanyName,OrgNo = @OrgNo, Profession = @Profession, BirthDate =  @BirthDate, AccountNumber = @AccountNumber, AccountType = @AccountType, Home = @Home, Work = @Work, Fax = @Fax, Mobile = @Mobile\n";
                                _commandLine += "		WHERE ActorID = @ActorID\n";
                                _commandLine += "		\n";
                                // CustomerActor is updated by the same @ActorID. If no
                                // CustomerActor row exists for that actor, this statement affects
                                // zero rows and no row is created. CustomerNo here is either the
                                // caller's value or the one just generated.
                                _commandLine += "		UPDATE  CustomerActor SET RespEmployee_ID = @RespEmployee_ID, CustomerNo = @CustomerNo, Protected = @Protected, Speciality = @Speciality, SocialSecurityOfficeNo = @SocialSecurityOfficeNo, InvoicingRefNo = @InvoicingRefNo, Locked = @Locked\n";
                                _commandLine += "		WHERE ActorID = @ActorID\n";
                                _commandLine += "\n";
                                // Address is handled as an upsert keyed on Actor_ID. When a row
                                // exists, all six address values are overwritten, NULLs included.
                                // If several Address rows share this Actor_ID, every one of them
                                // receives the same values.
                                _commandLine += "		if exists (select Actor_ID from Address where Actor_ID =  @ActorID) begin\n";
                                _commandLine += "		update Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @ActorID\n";
                                _commandLine += "		end\n";
                                // A new Address row is inserted only when at least one of
                                // Address1, Address2, PostalCode or City is non-NULL;
                                // MunicipalityCode and AddressDiffer alone never trigger it. For
                                // example, if all four are NULL and only a MunicipalityCode is
                                // sent, no Address row is written. If City = 'X' is sent, a row is
                                // inserted.
                                _commandLine += "		else if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
                                // Priority 1 and an empty Unicode Name are fixed in the text, not
                                // passed in, so every row created here gets the same Priority and
                                // Name.
                                _commandLine += "		insert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\n";
                                _commandLine += "		end\n";
                                // This end closes the timestamp-match block, so the commit and the
                                // final select run on both the matched and the unmatched path.
                                _commandLine += "		end\n";
                                _commandLine += "\n";
                                _commandLine += "Commit tran\n";
                                _commandLine += "\n";
                                // SelectCustomer runs after the commit, whatever the timestamp
                                // check decided. The procedure's result set therefore comes from
                                // it in both cases, and a mismatch raises no error. The missing
                                // rows-affected messages of the writes are what differ between the
                                // two cases.
                                _commandLine += "  Exec SelectCustomer @ActorID\n";
            // The finished text is assigned only here; until this line the SP carries no SQL.
            sp.CommandLine = _commandLine;
            return sp;
        }
#endregion

#region UpdateCustomer1980
/// <summary>
/// Description: UpdateCustomer, Stored Procedure, Opus71 
/// </summary>
        [OpusDB("UpdateCustomer", 2541, OpusAppVer.Opus70, 1795, global::OPUS.Main.OpusBuild.None, OpusAppVer.Opus71, 1980)]
        public SP UpdateCustomer1980()
        {
            // This is the same procedure text as UpdateCustomer1795 with one addition:
            // @EmailExtranet, written to MainActor.EmailExtranet. The from pair here (Opus70,
            // 1795) equals the to pair of UpdateCustomer1795, so the attributes chain the
            // definitions in order.
            SP sp = new SP("UpdateCustomer", OpusAppVer.Opus70, 1795, "", OpusAppVer.Opus71, 1980);
                                // The reset matters here too, because the member may still hold
                                // the text built by another of these methods.
                                _commandLine = "";
                                _commandLine += "    CREATE PROCEDURE dbo.UpdateCustomer\n";
                                _commandLine += "(\n";
                                _commandLine += "	@ActorID int,\n";
                                _commandLine += "	@TS_MainActor timestamp,\n";
                                _commandLine += "	@ClassicID int,\n";
                                _commandLine += "	@Active bit,\n";
                                _commandLine += "	@Notes varchar(2000),\n";
                                _commandLine += "	@Country varchar(50),\n";
                                _commandLine += "	@HaveNBActor bit,\n";
                                _commandLine += "	@Email varchar(50),\n";
                                _commandLine += "	@CompanyName varchar(50),\n";
                                _commandLine += "	@OrgNo varchar(50),\n";
                                _commandLine += "	@Title varchar(20),\n";
                                _commandLine += "	@FirstName varchar(50),\n";
                                _commandLine += "	@LastName varchar(50),\n";
                                _commandLine += "	@Initials varchar(5),\n";
                                _commandLine += "	@BirthDate smalldatetime,\n";
                                _commandLine += "	@PersonalNo varchar(40),\n";
                                _commandLine += "	@Sex tinyint,\n";
                                _commandLine += "	@Profession varchar(50),\n";
                                _commandLine += "	@Home varchar(30), \n";
                                _commandLine += "	@Work varchar(30), \n";
                                _commandLine += "	@Fax varchar(30), \n";
                                _commandLine += "	@Mobile varchar(30), \n";
                                _commandLine += "	@Address1 varchar(50),\n";
                                _commandLine += "	@Address2 varchar(50),\n";
                                _commandLine += "	@PostalCode varchar(10),\n";
                                _commandLine += "	@City varchar(50),\n";
                                _commandLine += "	@MunicipalityCode varchar(4),\n";
                                _commandLine += "	@AddressDiffer bit,\n";
                                _commandLine += "	@AccountNumber VarChar(20),\n";
                                _commandLine += "	@AccountType smallint,\n";
                                _commandLine += "	@RespEmployee_ID int,\n";
                                _commandLine += "	@CustomerNo int,\n";
                                _commandLine += "	@Protected bit,\n";
                                _commandLine += "	@speciality int,\n";
                                _commandLine += "	@SocialSecurityOfficeNo VarChar(16),\n";
                                _commandLine += "	@InvoicingRefNo VarChar(16),\n";
                                // @Locked now ends in a comma because @EmailExtranet follows it.
                                // The final parameter must have none, or the CREATE PROCEDURE does
                                // not parse.
                                _commandLine += "	@Locked bit,\n";
                                // @EmailExtranet has no default, like every parameter here. A
                                // caller that still sends only the 37 earlier parameters gets an
                                // error from SQL Server for the missing one.
                                _commandLine += "	@EmailExtranet VarChar(300)\n";
                                _commandLine += ")\n";
                                _commandLine += "AS\n";
                                _commandLine += "	SET NOCOUNT OFF;\n";
                                _commandLine += "	BEGIN TRAN\n";
                                // The concurrency check, the customer number assignment, the
                                // CustomerActor update and the Address upsert below are unchanged
                                // from UpdateCustomer1795.
                                _commandLine += "	if EXISTS (Select  TS_MainActor from MainActor where ActorID =  @ActorID AND TS_MainActor = @TS_MainActor)\n";
                                _commandLine += "	begin\n";
                                _commandLine += "		if (@CustomerNo is null) \n";
                                _commandLine += "		begin\n";
                                _commandLine += "		EXEC SelectNewCustomerNo @CustomerNo output, -9, @RespEmployee_ID\n";
                                _commandLine += "		Set @CustomerNo = @CustomerNo\n";
                                _commandLine += "		end\n";
                                _commandLine += "	\n";
                                _commandLine += "		UPDATE MainActor SET Active = @Active, Notes = @Notes, Country = @Country, HaveNBActor = @HaveNBActor, Email = @Email, RevDate = getdate(), Title = @Title, FirstName = @FirstName, LastName = @LastName, Initials = @Initials, PersonalNo = @PersonalNo,Sex = @Sex,\n";
                                // EmailExtranet is the only column added to the MainActor update.
                                // It is overwritten on every successful call, with NULL when the
                                // parameter is NULL.
                                _commandLine += "			CompanyName = @CompanyName,OrgNo = @OrgNo, Profession = @Profession, BirthDate =  @BirthDate, AccountNumber = @AccountNumber, AccountType = @AccountType, Home = @Home, Work = @Work, Fax = @Fax, Mobile = @Mobile, EmailExtranet = @EmailExtranet \n";
                                _commandLine += "		WHERE ActorID = @ActorID\n";
                                _commandLine += "		\n";
                                _commandLine += "		UPDATE  CustomerActor SET RespEmployee_ID = @RespEmployee_ID, CustomerNo = @CustomerNo, Protected = @Protected, Speciality = @Speciality, SocialSecurityOfficeNo = @SocialSecurityOfficeNo, InvoicingRefNo = @InvoicingRefNo, Locked = @Locked\n";
                                _commandLine += "		WHERE ActorID = @ActorID\n";
                                _commandLine += "\n";
                                _commandLine += "		if exists (select Actor_ID from Address where Actor_ID =  @ActorID) begin\n";
                                _commandLine += "		update Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @ActorID\n";
                                _commandLine += "		end\n";
                                _commandLine += "		else if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
                                _commandLine += "		insert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\n";
                                _commandLine += "		end\n";
                                _commandLine += "		end\n";
                                _commandLine += "\n";
                                _commandLine += "Commit tran\n";
                                _commandLine += "\n";
                                // As before, this select runs after the commit on both the matched
                                // and the unmatched path.
                                _commandLine += "  Exec SelectCustomer @ActorID\n";
            sp.CommandLine = _commandLine;
            return sp;
        }
#endregion

#region UpdateCustomer2009
/// <summary>
/// Description: UpdateCustomer, Stored Procedure, Opus71 
/// </summary>
        [OpusDB("UpdateCustomer", 2541, OpusAppVer.Opus71, 1980, global::OPUS.Main.OpusBuild.None, OpusAppVer.Opus71, 2009)]
        public SP UpdateCustomer2009()
        {
            // This text adds @AlternativeID, written to CustomerActor.AlternativeID, and widens
            // @Initials from varchar(5) to varchar(6). Everything else matches UpdateCustomer1980.
            // Both version pairs name Opus71 and differ only in build, 1980 to 2009.
            SP sp = new SP("UpdateCustomer", OpusAppVer.Opus71, 1980, "", OpusAppVer.Opus71, 2009);
                                _commandLine = "";
                                _commandLine += "    CREATE PROCEDURE dbo.UpdateCustomer\n";
                                _commandLine += "(\n";
                                _commandLine += "	@ActorID int,\n";
                                _commandLine += "	@TS_MainActor timestamp,\n";
                                _commandLine += "	@ClassicID int,\n";
                                _commandLine += "	@Active bit,\n";
                                _commandLine += "	@Notes varchar(2000),\n";
                                _commandLine += "	@Country varchar(50),\n";
                                _commandLine += "	@HaveNBActor bit,\n";
                                _commandLine += "	@Email varchar(50),\n";
                                _commandLine += "	@CompanyName varchar(50),\n";
                                _commandLine += "	@OrgNo varchar(50),\n";
                                _commandLine += "	@Title varchar(20),\n";
                                _commandLine += "	@FirstName varchar(50),\n";
                                _commandLine += "	@LastName varchar(50),\n";
                                // @Initials is one character wider than in the two methods above,
                                // so six-character initials reach the MainActor update at full
                                // length.
                                _commandLine += "	@Initials varchar(6),\n";
                                _commandLine += "	@BirthDate smalldatetime,\n";
                                _commandLine += "	@PersonalNo varchar(40),\n";
                                _commandLine += "	@Sex tinyint,\n";
                                _commandLine += "	@Profession varchar(50),\n";
                                _commandLine += "	@Home varchar(30), \n";
                                _commandLine += "	@Work varchar(30), \n";
                                _commandLine += "	@Fax varchar(30), \n";
                                _commandLine += "	@Mobile varchar(30), \n";
                                _commandLine += "	@Address1 varchar(50),\n";
                                _commandLine += "	@Address2 varchar(50),\n";
                                _commandLine += "	@PostalCode varchar(10),\n";
                                _commandLine += "	@City varchar(50),\n";
                                _commandLine += "	@MunicipalityCode varchar(4),\n";
                                _commandLine += "	@AddressDiffer bit,\n";
                                _commandLine += "	@AccountNumber VarChar(20),\n";
                                _commandLine += "	@AccountType smallint,\n";
                                _commandLine += "	@RespEmployee_ID int,\n";
                                _commandLine += "	@CustomerNo int,\n";
                                _commandLine += "	@Protected bit,\n";
                                _commandLine += "	@speciality int,\n";
                                _commandLine += "	@SocialSecurityOfficeNo VarChar(16),\n";
                                _commandLine += "	@InvoicingRefNo VarChar(16),\n";
                                _commandLine += "	@Locked bit,\n";
                                // @EmailExtranet gains a trailing comma because @AlternativeID now
                                // follows it.
                                _commandLine += "	@EmailExtranet VarChar(300),\n";
                                // @AlternativeID is required like the rest, which brings the
                                // parameter list to 39 entries without defaults.
                                _commandLine += "	@AlternativeID int\n";
                                _commandLine += ")\n";
                                _commandLine += "AS\n";
                                _commandLine += "	SET NOCOUNT OFF;\n";
                                _commandLine += "	BEGIN TRAN\n";
                                // Only a matching ActorID and timestamp lets any of the writes
                                // below run.
                                _commandLine += "	if EXISTS (Select  TS_MainActor from MainActor where ActorID =  @ActorID AND TS_MainActor = @TS_MainActor)\n";
                                _commandLine += "	begin\n";
                                _commandLine += "		if (@CustomerNo is null) \n";
                                _commandLine += "		begin\n";
                                _commandLine += "		EXEC SelectNewCustomerNo @CustomerNo output, -9, @RespEmployee_ID\n";
                                _commandLine += "		Set @CustomerNo = @CustomerNo\n";
                                _commandLine += "		end\n";
                                _commandLine += "	\n";
                                _commandLine += "		UPDATE MainActor SET Active = @Active, Notes = @Notes, Country = @Country, HaveNBActor = @HaveNBActor, Email = @Email, RevDate = getdate(), Title = @Title, FirstName = @FirstName, LastName = @LastName, Initials = @Initials, PersonalNo = @PersonalNo,Sex = @Sex,\n";
                                _commandLine += "			CompanyName = @CompanyName,OrgNo = @OrgNo, Profession = @Profession, BirthDate =  @BirthDate, AccountNumber = @AccountNumber, AccountType = @AccountType, Home = @Home, Work = @Work, Fax = @Fax, Mobile = @Mobile, EmailExtranet = @EmailExtranet \n";
                                _commandLine += "		WHERE ActorID = @ActorID\n";
                                _commandLine += "		\n";
                                // AlternativeID is the only new CustomerActor assignment. It is
                                // set on every successful call, including to NULL.
                                _commandLine += "		UPDATE  CustomerActor SET RespEmployee_ID = @RespEmployee_ID, CustomerNo = @CustomerNo, Protected = @Protected, Speciality = @Speciality, SocialSecurityOfficeNo = @SocialSecurityOfficeNo, InvoicingRefNo = @InvoicingRefNo, Locked = @Locked, AlternativeID = @AlternativeID\n";
                                _commandLine += "		WHERE ActorID = @ActorID\n";
                                _commandLine += "\n";
                                _commandLine += "		if exists (select Actor_ID from Address where Actor_ID =  @ActorID) begin\n";
                                // The Address update and the conditional insert below keep the
                                // same rules as in UpdateCustomer1795.
                                _commandLine += "		update Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @ActorID\n";
                                _commandLine += "		end\n";
                                _commandLine += "		else if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
                                _commandLine += "		insert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\n";
                                _commandLine += "		end\n";
                                _commandLine += "		end\n";
                                _commandLine += "\n";
                                _commandLine += "Commit tran\n";
                                _commandLine += "\n";
                                // The select still follows the commit, so its output is returned
                                // whether or not the writes ran.
                                _commandLine += "  Exec SelectCustomer @ActorID\n";
            sp.CommandLine = _commandLine;
            return sp;
        }
#endregion

#region UpdateCustomer2184
/// <summary>
/// Description: UpdateCustomer, Stored Procedure, Opus71 
/// </summary>
        [OpusDB("UpdateCustomer", 2541, OpusAppVer.Opus71, 2009, global::OPUS.Main.OpusBuild.None, OpusAppVer.Opus71, 2184)]
        public SP UpdateCustomer2184()
        {
            // The SP is built the same way as in the other methods, chained from build 2009 to
            // 2184. The text, however, is assembled in a local StringBuilder rather than in the
            // shared _commandLine member, so this method neither reads nor changes that member.
            SP sp = new SP("UpdateCustomer", OpusAppVer.Opus71, 2009, "", OpusAppVer.Opus71, 2184);
            // The StringBuilder grows in place with each Append, and the single string is produced
            // by ToString at the end.
            System.Text.StringBuilder _com = new System.Text.StringBuilder();
            // There is one parameter per Append, aligned in columns; the alignment spaces do not
            // affect the SQL. The first 39 parameters are the same as in UpdateCustomer2009 and
            // have no defaults.
            _com.Append("CREATE PROCEDURE dbo.Updatecustomer (@ActorID                      INT, \n");
            _com.Append("                                     @TS_MainActor                 TIMESTAMP, \n");
            _com.Append("                                     @ClassicID                    INT, \n");
            _com.Append("                                     @Active                       BIT, \n");
            _com.Append("                                     @Notes                        VARCHAR(2000), \n");
            _com.Append("                                     @Country                      VARCHAR(50), \n");
            _com.Append("                                     @HaveNBActor                  BIT, \n");
            _com.Append("                                     @Email                        VARCHAR(50), \n");
            _com.Append("                                     @CompanyName                  VARCHAR(50), \n");
            _com.Append("                                     @OrgNo                        VARCHAR(50), \n");
            _com.Append("                                     @Title                        VARCHAR(20), \n");
            _com.Append("                                     @FirstName                    VARCHAR(50), \n");
            _com.Append("                                     @LastName                     VARCHAR(50), \n");
            _com.Append("                                     @Initials                     VARCHAR(6), \n");
            _com.Append("                                     @BirthDate                    SMALLDATETIME, \n");
            _com.Append("                                     @PersonalNo                   VARCHAR(40), \n");
            _com.Append("                                     @Sex                          TINYINT, \n");
            _com.Append("                                     @Profession                   VARCHAR(50), \n");
            _com.Append("                                     @Home                         VARCHAR(30), \n");
            _com.Append("                                     @Work                         VARCHAR(30), \n");
            _com.Append("                                     @Fax                          VARCHAR(30), \n");
            _com.Append("                                     @Mobile                       VARCHAR(30), \n");
            _com.Append("                                     @Address1                     VARCHAR(50), \n");
            _com.Append("                                     @Address2                     VARCHAR(50), \n");
            _com.Append("                                     @PostalCode                   VARCHAR(10), \n");
            _com.Append("                                     @City                         VARCHAR(50), \n");
            _com.Append("                                     @MunicipalityCode             VARCHAR(4), \n");
            _com.Append("                                     @AddressDiffer                BIT, \n");
            _com.Append("                                     @AccountNumber                VARCHAR(20), \n");
            _com.Append("                                     @AccountType                  SMALLINT, \n");
            _com.Append("                                     @RespEmployee_ID              INT, \n");
            _com.Append("                                     @CustomerNo                   INT, \n");
            _com.Append("                                     @Protected                    BIT, \n");
            _com.Append("                                     @speciality                   INT, \n");
            _com.Append("                                     @SocialSecurityOfficeNo       VARCHAR(16), \n");
            _com.Append("                                     @InvoicingRefNo               VARCHAR(16), \n");
            _com.Append("                                     @Locked                       BIT, \n");
            _com.Append("                                     @EmailExtranet                VARCHAR(300), \n");
            _com.Append("                                     @AlternativeID                INT, \n");
            // From here on every parameter defaults to NULL. A caller that passes only the first
            // 39 parameters still works, and each omitted parameter arrives as NULL.
            _com.Append("                                     @DentistFee                   INT = NULL, \n");
            _com.Append("                                     @HygienistFee                 INT = NULL, \n");
            // The three uniqueidentifier parameters are written to the CountyActor columns whose
            // names end in _GUID.
            _com.Append("                                     @CountyPriceList              UNIQUEIDENTIFIER = NULL, \n");
            _com.Append("                                     @CountyTreatmentListDentist   UNIQUEIDENTIFIER = NULL, \n");
            _com.Append("                                     @CountyTreatmentListHygienist UNIQUEIDENTIFIER = NULL, \n");
            _com.Append("                                     @DemandCertificateNr          BIT = NULL, \n");
            _com.Append("                                     @CheckCertificateNr           BIT = NULL, \n");
            _com.Append("                                     @RegExCertificateNr           VARCHAR(50) = NULL, \n");
            _com.Append("                                     @PreliminaryAssessmentLevel   INT = NULL, \n");
            _com.Append("                                     @WarningLevel                 INT = NULL, \n");
            // @PeriodStart closes the parameter list, so its line ends with a closing parenthesis
            // instead of a comma.
            _com.Append("                                     @PeriodStart                  SMALLINT = NULL) \n");
            _com.Append("AS \n");
            _com.Append("    SET NOCOUNT OFF \n");
            _com.Append("    BEGIN TRAN \n");
            _com.Append(" \n");
            // @TSMatch records the outcome of the timestamp check. The CountyActor block, which
            // sits after the first block's END, can then be gated on the same result without
            // repeating the lookup.
            _com.Append("    DECLARE @TSMatch BIT \n");
            // @TSMatch starts at 0, so a failed match leaves it at 0, and neither block writes
            // anything.
            _com.Append("    SET @TSMatch = 0 \n");
            _com.Append(" \n");
            // The timestamp check is the same as before: the ActorID and the timestamp must both
            // match.
            _com.Append("    IF EXISTS (SELECT TS_MainActor \n");
            _com.Append("               FROM   MainActor \n");
            _com.Append("               WHERE  ActorID = @ActorID \n");
            _com.Append("                      AND TS_MainActor = @TS_MainActor) \n");
            _com.Append("      BEGIN \n");
            // @TSMatch is set before any write in the matched branch, so it is 1 exactly when the
            // MainActor, CustomerActor and Address steps run.
            _com.Append("          SET @TSMatch = 1 \n");
            _com.Append("          IF ( @CustomerNo IS NULL ) \n");
            _com.Append("            BEGIN \n");
            // As in the other methods, a NULL @CustomerNo is filled from this call with the fixed
            // -9 and @RespEmployee_ID before CustomerActor is updated.
            _com.Append("                EXEC Selectnewcustomerno \n");
            _com.Append("                  @CustomerNo output, \n");
            _com.Append("                  -9, \n");
            _com.Append("                  @RespEmployee_ID \n");
            _com.Append(" \n");
            _com.Append("                SET @CustomerNo = @CustomerNo \n");
            _com.Append("            END \n");
            _com.Append(" \n");
            // The MainActor update has the same columns as in UpdateCustomer2009, EmailExtranet
            // included, and every one is overwritten.
            _com.Append("          UPDATE MainActor \n");
            _com.Append("          SET    Active = @Active, \n");
            _com.Append("                 Notes = @Notes, \n");
            _com.Append("                 Country = @Country, \n");
            _com.Append("                 HaveNBActor = @HaveNBActor, \n");
            _com.Append("                 Email = @Email, \n");
            // RevDate still comes from the server clock on each successful call.
            _com.Append("                 RevDate = Getdate(), \n");
            _com.Append("                 Title = @Title, \n");
            _com.Append("                 FirstName = @FirstName, \n");
            _com.Append("                 LastName = @LastName, \n");
            _com.Append("                 Initials = @Initials, \n");
            _com.Append("                 PersonalNo = @PersonalNo, \n");
            _com.Append("                 Sex = @Sex, \n");
            _com.Append("                 CompanyName = @CompanyName, \n");
            _com.Append("                 OrgNo = @OrgNo, \n");
            _com.Append("                 Profession = @Profession, \n");
            _com.Append("                 BirthDate = @BirthDate, \n");
            _com.Append("                 AccountNumber = @AccountNumber, \n");
            _com.Append("                 AccountType = @AccountType, \n");
            _com.Append("                 Home = @Home, \n");
            _com.Append("                 Work = @Work, \n");
            _com.Append("                 Fax = @Fax, \n");
            _com.Append("                 Mobile = @Mobile, \n");
            _com.Append("                 EmailExtranet = @EmailExtranet \n");
            _com.Append("          WHERE  ActorID = @ActorID \n");
            _com.Append(" \n");
            // The CustomerActor update includes AlternativeID. It still creates no row when none
            // exists for the actor.
            _com.Append("          UPDATE CustomerActor \n");
            _com.Append("          SET    RespEmployee_ID = @RespEmployee_ID, \n");
            _com.Append("                 CustomerNo = @CustomerNo, \n");
            _com.Append("                 Protected = @Protected, \n");
            _com.Append("                 Speciality = @Speciality, \n");
            _com.Append("                 SocialSecurityOfficeNo = @SocialSecurityOfficeNo, \n");
            _com.Append("                 InvoicingRefNo = @InvoicingRefNo, \n");
            _com.Append("                 Locked = @Locked, \n");
            _com.Append("                 AlternativeID = @AlternativeID \n");
            _com.Append("          WHERE  ActorID = @ActorID \n");
            _com.Append(" \n");
            // The Address upsert is unchanged: an existing row is overwritten, and a new one is
            // inserted only if one of the four address-line values is non-NULL.
            _com.Append("          IF EXISTS (SELECT Actor_ID \n");
            _com.Append("                     FROM   Address \n");
            _com.Append("                     WHERE  Actor_ID = @ActorID) \n");
            _com.Append("            BEGIN \n");
            _com.Append("                UPDATE Address \n");
            _com.Append("                SET    Address1 = @Address1, \n");
            _com.Append("                       Address2 = @Address2, \n");
            _com.Append("                       PostalCode = @PostalCode, \n");
            _com.Append("                       City = @City, \n");
            _com.Append("                       MunicipalityCode = @MunicipalityCode, \n");
            _com.Append("                       AddressDiffer = @AddressDiffer \n");
            _com.Append("                WHERE  Address.Actor_ID = @ActorID \n");
            _com.Append("            END \n");
            // MunicipalityCode and AddressDiffer alone still do not cause an insert.
            _com.Append("          ELSE IF ( @Address1 IS NOT NULL \n");
            _com.Append("                OR @Address2 IS NOT NULL \n");
            _com.Append("                OR @PostalCode IS NOT NULL \n");
            _com.Append("                OR @City IS NOT NULL ) \n");
            _com.Append("            BEGIN \n");
            _com.Append("                INSERT INTO Address \n");
            _com.Append("                            (Priority, \n");
            _com.Append("                             Name, \n");
            _com.Append("                             Address1, \n");
            _com.Append("                             Address2, \n");
            _com.Append("                             PostalCode, \n");
            _com.Append("                             City, \n");
            _com.Append("                             MunicipalityCode, \n");
            _com.Append("                             AddressDiffer, \n");
            _com.Append("                             Actor_ID) \n");
            // The inserted Address row again gets the fixed Priority 1 and an empty Unicode Name.
            _com.Append("                VALUES      (1, \n");
            _com.Append("                             N'', \n");
            _com.Append("                             @Address1, \n");
            _com.Append("                             @Address2, \n");
            _com.Append("                             @PostalCode, \n");
            _com.Append("                             @City, \n");
            _com.Append("                             @MunicipalityCode, \n");
            _com.Append("                             @AddressDiffer, \n");
            _com.Append("                             @ActorID) \n");
            _com.Append("            END \n");
            // This END closes the matched branch. @TSMatch carries its result to the next block.
            _com.Append("      END \n");
            _com.Append(" \n");
            // This second block is outside the timestamp check above but runs only when that check
            // passed. It looks up the actor type from the stored row, not from a parameter. Only
            // actors whose ActorType is -7 get a CountyActor row.
            _com.Append("    IF @TSMatch = 1 AND EXISTS(SELECT ActorID \n");
            // For example, when an actor has ActorType -7 and its timestamp matched, the county
            // values are written. For any other type, or on a mismatch, the county parameters are
            // ignored, even when the caller supplied them.
            _com.Append("              FROM   [MainActor] \n");
            _com.Append("              WHERE  ActorID = @ActorID \n");
            _com.Append("                     AND ActorType = -7) \n");
            _com.Append("      BEGIN \n");
            // CountyActor is handled as an upsert keyed on ActorID. An existing row is overwritten
            // with all eleven county values, so omitted parameters, which default to NULL, clear
            // those columns.
            _com.Append("          IF EXISTS (SELECT ActorID \n");
            _com.Append("                     FROM   [CountyActor] \n");
            _com.Append("                     WHERE  ActorID = @ActorID) \n");
            _com.Append("            BEGIN \n");
            _com.Append("                UPDATE [dbo].[CountyActor] \n");
            _com.Append("                SET    [ActorID] = @ActorID, \n");
            _com.Append("                       [DentistFee] = @DentistFee, \n");
            _com.Append("                       [HygienistFee] = @HygienistFee, \n");
            _com.Append("                       [CountyPriceList_GUID] = @CountyPriceList, \n");
            _com.Append("                       [CountyTreatmentListDentist_GUID] = @CountyTreatmentListDentist, \n");
            _com.Append("                       [CountyTreatmentListHygienist_GUID] = @CountyTreatmentListHygienist, \n");
            _com.Append("                       [DemandCertificateNr] = @DemandCertificateNr, \n");
            _com.Append("                       [CheckCertificateNr] = @CheckCertificateNr, \n");
            _com.Append("                       [RegExCertificateNr] = @RegExCertificateNr, \n");
            _com.Append("                       [PreliminaryAssessmentLevel] = @PreliminaryAssessmentLevel, \n");
            _com.Append("                       [WarningLevel] = @WarningLevel, \n");
            _com.Append("                       [PeriodStart] = @PeriodStart \n");
            _com.Append("                WHERE  ActorID = @ActorID \n");
            _com.Append("            END \n");
            // Unlike the Address insert, this insert has no non-NULL test. An actor that qualifies
            // and has no CountyActor row always gets one, even when every county parameter is
            // NULL.
            _com.Append("          ELSE \n");
            _com.Append("            BEGIN \n");
            _com.Append("                INSERT INTO [CountyActor] \n");
            _com.Append("                            ([ActorID], \n");
            _com.Append("                             [DentistFee], \n");
            _com.Append("                             [HygienistFee], \n");
            _com.Append("                             [CountyPriceList_GUID], \n");
            _com.Append("                             [CountyTreatmentListDentist_GUID], \n");
            _com.Append("                             [CountyTreatmentListHygienist_GUID], \n");
            _com.Append("                             [DemandCertificateNr], \n");
            _com.Append("                             [CheckCertificateNr], \n");
            _com.Append("                             [RegExCertificateNr], \n");
            _com.Append("                             [PreliminaryAssessmentLevel], \n");
            _com.Append("                             [WarningLevel], \n");
            _com.Append("                             [PeriodStart]) \n");
            // The VALUES order matches the column list above position by position; adding a column
            // means adding it at the same position in both lists.
            _com.Append("                VALUES      (@ActorID, \n");
            _com.Append("                             @DentistFee, \n");
            _com.Append("                             @HygienistFee, \n");
            _com.Append("                             @CountyPriceList, \n");
            _com.Append("                             @CountyTreatmentListDentist, \n");
            _com.Append("                             @CountyTreatmentListHygienist, \n");
            _com.Append("                             @DemandCertificateNr, \n");
            _com.Append("                             @CheckCertificateNr, \n");
            _com.Append("                             @RegExCertificateNr, \n");
            _com.Append("                             @PreliminaryAssessmentLevel, \n");
            _com.Append("                             @WarningLevel, \n");
            _com.Append("                             @PeriodStart) \n");
            _com.Append("            END \n");
            _com.Append("      END \n");
            _com.Append(" \n");
            // The commit comes after both blocks, so the MainActor, CustomerActor, Address and
            // CountyActor writes are committed together.
            _com.Append("    COMMIT TRAN \n");
            _com.Append(" \n");
            // The select runs after the commit on both paths. This last string has no trailing
            // newline, since nothing follows it.
            _com.Append("    EXEC Selectcustomer @ActorID ");
            // ToString is called once, after the last Append, to produce the whole CREATE
            // PROCEDURE text for the SP.
            sp.CommandLine = _com.ToString();
            return sp;
        }
#endregion
    }
}
