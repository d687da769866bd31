/*
 * Builds the T-SQL CREATE PROCEDURE scripts, as plain text, for four stored procedures that create
 * and edit two kinds of actor rows. The first kind has ActorType -14 and a CustomerActor row; the
 * second has ActorType 3 and a SectionActor row that points at a -14 actor through Home_ID. Each
 * method fills a new SP with its name and attribute values, appends the script line by line into
 * its own StringBuilder, stores the text in CommandLine and returns the SP. No state is shared
 * between the methods, so they can be called in any order. Order matters only when the procedures
 * run: Insertsection and Updatesection act only when @Home_ID names a MainActor row with ActorType
 * -14, which is the type Inserthome writes. All four procedures share one address rule: an Address
 * row is written only when an address field is given, and its MunicipalityCode is looked up in
 * Postadresseregister by postal code.
 */
namespace OPUS.DataAccess
{
    using OPUS.Main;

    internal partial class OpusSP
    {
        /// <summary>
        /// Create a new SP
        /// </summary>
        [OpusDB("InsertHome", 8000, OpusAppVer.Opus71, 2080, OPUS.Main.OpusBuild.General)]
        public SP InsertHome()
        {
            // The name, OpusAppVer value and 2080 passed here repeat the ones in the OpusDB
            // attribute above, so both places name the same procedure.
            SP sp   = new SP("InsertHome", OpusAppVer.Opus71, 2080, "");
            // Each Append adds one script line ending in a space and "\n", so the stored text
            // keeps the layout shown here; only the final Append, the Selectcustomer call, has no
            // trailing newline.
            var sql = new System.Text.StringBuilder();

            // None of the 21 parameters has a default, so a caller must pass every one and use
            // NULL for unknown values. A string longer than its declared VARCHAR size is cut to
            // fit when it is passed; for example, an Initials value of "ABCDEFG" arrives as
            // "ABCDEF".
            sql.Append("CREATE PROCEDURE [dbo].[Inserthome] (@CompanyName   VARCHAR(50), \n");
            sql.Append("                                     @OrgNo         VARCHAR(50), \n");
            sql.Append("                                     @Title         VARCHAR(20), \n");
            sql.Append("                                     @Initials      VARCHAR(6), \n");
            sql.Append("                                     @FirstName     VARCHAR(50), \n");
            sql.Append("                                     @LastName      VARCHAR(50), \n");
            sql.Append("                                     @Home          VARCHAR(30), \n");
            sql.Append("                                     @Work          VARCHAR(30), \n");
            sql.Append("                                     @Mobile        VARCHAR(30), \n");
            sql.Append("                                     @Fax           VARCHAR(30), \n");
            sql.Append("                                     @Email         VARCHAR(50), \n");
            sql.Append("                                     @AccountNumber VARCHAR(20), \n");
            sql.Append("                                     @AccountType   SMALLINT, \n");
            sql.Append("                                     @Address1      VARCHAR(50), \n");
            sql.Append("                                     @Address2      VARCHAR(50), \n");
            sql.Append("                                     @City          VARCHAR(50), \n");
            sql.Append("                                     @PostalCode    VARCHAR(10), \n");
            // Like any BIT parameter, @AddressDiffer stores any nonzero value as 1; it is written
            // only when an Address row is created below.
            sql.Append("                                     @AddressDiffer BIT, \n");
            sql.Append("                                     @Employee_ID   INT, \n");
            sql.Append("                                     @Notes         VARCHAR(2000), \n");
            sql.Append("                                     @Active        BIT) \n");
            sql.Append("AS \n");
            // NOCOUNT OFF keeps a row-count message for each statement. XACT_ABORT ON makes any
            // runtime error roll back the whole open transaction, so a failed CustomerActor or
            // Address insert also removes the MainActor row inserted before it.
            sql.Append("    SET NOCOUNT OFF \n");
            sql.Append("    SET XACT_ABORT ON \n");
            sql.Append(" \n");
            // Everything up to COMMIT TRAN, including the customer-number request, runs as one
            // transaction, so the MainActor, CustomerActor and optional Address rows are kept
            // together or not at all.
            sql.Append("    BEGIN TRAN \n");
            sql.Append(" \n");
            // These are locals filled inside the procedure, not inputs. @ActorID comes from the
            // identity of the new MainActor row, and @CustomerNo comes back from
            // Selectnewcustomerno.
            sql.Append("    DECLARE @ActorID INT \n");
            sql.Append("    DECLARE @CustomerNo INT \n");
            sql.Append("    DECLARE @RegDate DATETIME \n");
            sql.Append("    DECLARE @RevDate DATETIME \n");
            sql.Append("    DECLARE @ActorType INT \n");
            sql.Append(" \n");
            sql.Append("    SET @RegDate = Getdate() \n");
            sql.Append("    SET @RevDate = Getdate() \n");
            // This -14 is the same ActorType value that Insertsection and Updatesection test for
            // when they validate @Home_ID.
            sql.Append("    SET @ActorType = -14 \n");
            sql.Append(" \n");
            // Selectnewcustomerno receives the actor type and employee and fills @CustomerNo
            // through its OUTPUT parameter; the number is stored in CustomerActor.CustomerNo
            // below. That procedure must exist in the database by the time Inserthome runs.
            sql.Append("    EXEC Selectnewcustomerno \n");
            sql.Append("      @CustomerNo output, \n");
            sql.Append("      @ActorType, \n");
            sql.Append("      @Employee_ID \n");
            sql.Append(" \n");
            sql.Append("    SET @CustomerNo = @CustomerNo \n");
            sql.Append(" \n");
            // The column list and the VALUES list are matched by position, so adding or moving a
            // column means editing both lists at the same place. For example, the seventh column,
            // CreationType, takes the seventh value, the literal 5, and the eighth, HaveNBActor,
            // takes 0. Country, BirthDate, PersonalNo, Sex, Profession and EmailExtranet are
            // always inserted as NULL.
            sql.Append("    INSERT INTO MainActor \n");
            sql.Append("                (ActorType, \n");
            sql.Append("                 Country, \n");
            sql.Append("                 RegDate, \n");
            sql.Append("                 RevDate, \n");
            sql.Append("                 Active, \n");
            sql.Append("                 Notes, \n");
            sql.Append("                 CreationType, \n");
            sql.Append("                 HaveNBActor, \n");
            sql.Append("                 Email, \n");
            sql.Append("                 Title, \n");
            sql.Append("                 FirstName, \n");
            sql.Append("                 LastName, \n");
            sql.Append("                 Initials, \n");
            sql.Append("                 BirthDate, \n");
            sql.Append("                 PersonalNo, \n");
            sql.Append("                 Sex, \n");
            sql.Append("                 Profession, \n");
            sql.Append("                 CompanyName, \n");
            sql.Append("                 OrgNo, \n");
            sql.Append("                 AccountNumber, \n");
            sql.Append("                 AccountType, \n");
            sql.Append("                 Home, \n");
            sql.Append("                 Work, \n");
            sql.Append("                 Fax, \n");
            sql.Append("                 Mobile, \n");
            sql.Append("                 EmailExtranet) \n");
            sql.Append("    VALUES      (@ActorType, \n");
            sql.Append("                 NULL, \n");
            sql.Append("                 @RegDate, \n");
            sql.Append("                 @RevDate, \n");
            sql.Append("                 @Active, \n");
            sql.Append("                 @Notes, \n");
            sql.Append("                 5, \n");
            sql.Append("                 0, \n");
            sql.Append("                 @Email, \n");
            sql.Append("                 @Title, \n");
            sql.Append("                 @FirstName, \n");
            sql.Append("                 @LastName, \n");
            sql.Append("                 @Initials, \n");
            sql.Append("                 NULL, \n");
            sql.Append("                 NULL, \n");
            sql.Append("                 NULL, \n");
            sql.Append("                 NULL, \n");
            sql.Append("                 @CompanyName, \n");
            sql.Append("                 @OrgNo, \n");
            sql.Append("                 @AccountNumber, \n");
            sql.Append("                 @AccountType, \n");
            sql.Append("                 @Home, \n");
            sql.Append("                 @Work, \n");
            sql.Append("                 @Fax, \n");
            sql.Append("                 @Mobile, \n");
            sql.Append("                 NULL) \n");
            sql.Append(" \n");
            // @@IDENTITY is read right after the MainActor insert, before any other insert here
            // could replace it. The ActorID it yields is the key that ties the CustomerActor and
            // Address rows to the new actor.
            sql.Append("    SET @ActorID = @@IDENTITY \n");
            sql.Append(" \n");
            // The CustomerActor row shares the new ActorID and records @Employee_ID as
            // RespEmployee_ID together with the customer number. Protected starts at 0, and
            // Speciality, SocialSecurityOfficeNo, InvoicingRefNo, Locked and AlternativeID start
            // as NULL.
            sql.Append("    INSERT INTO CustomerActor \n");
            sql.Append("                (ActorID, \n");
            sql.Append("                 RespEmployee_ID, \n");
            sql.Append("                 CustomerNo, \n");
            sql.Append("                 Protected, \n");
            sql.Append("                 Speciality, \n");
            sql.Append("                 SocialSecurityOfficeNo, \n");
            sql.Append("                 InvoicingRefNo, \n");
            sql.Append("                 Locked, \n");
            sql.Append("                 AlternativeID) \n");
            sql.Append("    VALUES      (@ActorID, \n");
            sql.Append("                 @Employee_ID, \n");
            sql.Append("                 @CustomerNo, \n");
            sql.Append("                 0, \n");
            sql.Append("                 NULL, \n");
            sql.Append("                 NULL, \n");
            sql.Append("                 NULL, \n");
            sql.Append("                 NULL, \n");
            sql.Append("                 NULL) \n");
            sql.Append(" \n");
            // An Address row is written only when at least one of the four address fields is
            // non-NULL; @AddressDiffer alone does not trigger it. An empty string counts as
            // non-NULL, so passing '' for Address1 with the other three NULL still creates the
            // row.
            sql.Append("    IF ( @Address1 IS NOT NULL \n");
            sql.Append("          OR @Address2 IS NOT NULL \n");
            sql.Append("          OR @PostalCode IS NOT NULL \n");
            sql.Append("          OR @City IS NOT NULL ) \n");
            sql.Append("      BEGIN \n");
            sql.Append("          DECLARE @MunicipalityCode INT \n");
            sql.Append(" \n");
            // If no Postadresseregister row has Postnr equal to @PostalCode, or @PostalCode is
            // NULL (a comparison with NULL is never true), no assignment happens and
            // @MunicipalityCode stays NULL. If several rows match, the variable keeps the value
            // from one of them.
            sql.Append("          SELECT @MunicipalityCode = Kommunekode \n");
            sql.Append("          FROM   Postadresseregister \n");
            sql.Append("          WHERE  Postnr = @PostalCode \n");
            sql.Append(" \n");
            // The new address gets Priority 1 and an empty Name, and it is linked to the actor
            // only through Actor_ID.
            sql.Append("          INSERT INTO Address \n");
            sql.Append("                      (Priority, \n");
            sql.Append("                       Name, \n");
            sql.Append("                       Address1, \n");
            sql.Append("                       Address2, \n");
            sql.Append("                       PostalCode, \n");
            sql.Append("                       City, \n");
            sql.Append("                       MunicipalityCode, \n");
            sql.Append("                       AddressDiffer, \n");
            sql.Append("                       Actor_ID) \n");
            sql.Append("          VALUES      (1, \n");
            sql.Append("                       N'', \n");
            sql.Append("                       @Address1, \n");
            sql.Append("                       @Address2, \n");
            sql.Append("                       @PostalCode, \n");
            sql.Append("                       @City, \n");
            sql.Append("                       @MunicipalityCode, \n");
            sql.Append("                       @AddressDiffer, \n");
            sql.Append("                       @ActorID) \n");
            sql.Append("      END \n");
            sql.Append(" \n");
            sql.Append("    COMMIT TRAN \n");
            sql.Append(" \n");
            // Selectcustomer runs after COMMIT, so it reads the committed rows for the new
            // ActorID, and its output is what the caller sees after the insert row counts. It must
            // also exist when this procedure runs.
            sql.Append("    EXEC Selectcustomer @ActorID");

            // CommandLine holds the complete CREATE PROCEDURE text. Running it creates the
            // procedure, and running it again fails if a procedure with that name already exists.
            sp.CommandLine = sql.ToString();

            return sp;
        }

        /// <summary>
        /// Create a new SP
        /// </summary>
        [OpusDB("InsertSection", 8010, OpusAppVer.Opus71, 2080, OPUS.Main.OpusBuild.General)]
        public SP InsertSection()
        {
            // Builds Insertsection, which adds a type-3 actor under an existing -14 actor named by
            // @Home_ID. Unlike Inserthome, it requests no customer number, takes no employee and
            // writes no CustomerActor row.
            SP sp   = new SP("InsertSection", OpusAppVer.Opus71, 2080, "");
            var sql = new System.Text.StringBuilder();

            // @Home_ID comes first and is required. The remaining 20 parameters are Inserthome's
            // list in the same order, without @Employee_ID.
            sql.Append("CREATE PROCEDURE [dbo].[Insertsection] (@Home_ID       INT, \n");
            sql.Append("                                        @CompanyName   VARCHAR(50), \n");
            sql.Append("                                        @OrgNo         VARCHAR(50), \n");
            sql.Append("                                        @Title         VARCHAR(20), \n");
            sql.Append("                                        @Initials      VARCHAR(6), \n");
            sql.Append("                                        @FirstName     VARCHAR(50), \n");
            sql.Append("                                        @LastName      VARCHAR(50), \n");
            sql.Append("                                        @Home          VARCHAR(30), \n");
            sql.Append("                                        @Work          VARCHAR(30), \n");
            sql.Append("                                        @Mobile        VARCHAR(30), \n");
            sql.Append("                                        @Fax           VARCHAR(30), \n");
            sql.Append("                                        @Email         VARCHAR(50), \n");
            sql.Append("                                        @AccountNumber VARCHAR(20), \n");
            sql.Append("                                        @AccountType   SMALLINT, \n");
            sql.Append("                                        @Address1      VARCHAR(50), \n");
            sql.Append("                                        @Address2      VARCHAR(50), \n");
            sql.Append("                                        @City          VARCHAR(50), \n");
            sql.Append("                                        @PostalCode    VARCHAR(10), \n");
            sql.Append("                                        @AddressDiffer BIT, \n");
            sql.Append("                                        @Notes         VARCHAR(2000), \n");
            sql.Append("                                        @Active        BIT) \n");
            sql.Append("AS \n");
            // As in Inserthome, XACT_ABORT ON makes a runtime error inside the transaction roll
            // back every insert made so far.
            sql.Append("    SET NOCOUNT OFF \n");
            sql.Append("    SET XACT_ABORT ON \n");
            sql.Append(" \n");
            // The whole body, transaction included, runs only when @Home_ID is the ActorID of a
            // MainActor row with ActorType -14. For example, passing the ID of another type-3
            // actor, or an ID with no row, skips everything: nothing is inserted and no result set
            // is returned.
            sql.Append("    IF EXISTS (SELECT ActorID \n");
            sql.Append("               FROM   MainActor \n");
            sql.Append("               WHERE  ActorID = @Home_ID \n");
            sql.Append("                      AND ActorType = -14) \n");
            sql.Append("      BEGIN \n");
            // The transaction opens inside the guard, so a rejected call starts none and leaves
            // nothing to commit.
            sql.Append("          BEGIN TRAN \n");
            sql.Append(" \n");
            sql.Append("          DECLARE @ActorID INT \n");
            sql.Append("          DECLARE @RegDate DATETIME \n");
            sql.Append("          DECLARE @RevDate DATETIME \n");
            sql.Append("          DECLARE @ActorType INT \n");
            sql.Append(" \n");
            sql.Append("          SET @RegDate = Getdate() \n");
            sql.Append("          SET @RevDate = Getdate() \n");
            // Type 3 is set only here; neither update procedure in this class changes ActorType.
            sql.Append("          SET @ActorType = 3 \n");
            sql.Append(" \n");
            // This uses the same positional column and value lists as Inserthome, with the same
            // fixed 5, 0 and NULL values, so both must be edited in step.
            sql.Append("          INSERT INTO MainActor \n");
            sql.Append("                      (ActorType, \n");
            sql.Append("                       Country, \n");
            sql.Append("                       RegDate, \n");
            sql.Append("                       RevDate, \n");
            sql.Append("                       Active, \n");
            sql.Append("                       Notes, \n");
            sql.Append("                       CreationType, \n");
            sql.Append("                       HaveNBActor, \n");
            sql.Append("                       Email, \n");
            sql.Append("                       Title, \n");
            sql.Append("                       FirstName, \n");
            sql.Append("                       LastName, \n");
            sql.Append("                       Initials, \n");
            sql.Append("                       BirthDate, \n");
            sql.Append("                       PersonalNo, \n");
            sql.Append("                       Sex, \n");
            sql.Append("                       Profession, \n");
            sql.Append("                       CompanyName, \n");
            sql.Append("                       OrgNo, \n");
            sql.Append("                       AccountNumber, \n");
            sql.Append("                       AccountType, \n");
            sql.Append("                       Home, \n");
            sql.Append("                       Work, \n");
            sql.Append("                       Fax, \n");
            sql.Append("                       Mobile, \n");
            sql.Append("                       EmailExtranet) \n");
            sql.Append("          VALUES      (@ActorType, \n");
            sql.Append("                       NULL, \n");
            sql.Append("                       @RegDate, \n");
            sql.Append("                       @RevDate, \n");
            sql.Append("                       @Active, \n");
            sql.Append("                       @Notes, \n");
            sql.Append("                       5, \n");
            sql.Append("                       0, \n");
            sql.Append("                       @Email, \n");
            sql.Append("                       @Title, \n");
            sql.Append("                       @FirstName, \n");
            sql.Append("                       @LastName, \n");
            sql.Append("                       @Initials, \n");
            sql.Append("                       NULL, \n");
            sql.Append("                       NULL, \n");
            sql.Append("                       NULL, \n");
            sql.Append("                       NULL, \n");
            sql.Append("                       @CompanyName, \n");
            sql.Append("                       @OrgNo, \n");
            sql.Append("                       @AccountNumber, \n");
            sql.Append("                       @AccountType, \n");
            sql.Append("                       @Home, \n");
            sql.Append("                       @Work, \n");
            sql.Append("                       @Fax, \n");
            sql.Append("                       @Mobile, \n");
            sql.Append("                       NULL) \n");
            sql.Append(" \n");
            // The new ActorID is captured before the SectionActor and Address inserts, which both
            // use it as their link back to this actor.
            sql.Append("          SET @ActorID = @@IDENTITY \n");
            sql.Append(" \n");
            // The SectionActor row records which -14 actor the section belongs to; Updatesection
            // later rewrites this Home_ID to move the section.
            sql.Append("          INSERT INTO SectionActor \n");
            sql.Append("                      (ActorID, \n");
            sql.Append("                       Home_ID) \n");
            sql.Append("          VALUES      (@ActorID, \n");
            sql.Append("                       @Home_ID) \n");
            sql.Append(" \n");
            // The same address rule applies as in Inserthome: the row is written only when at
            // least one of the four fields is non-NULL, and MunicipalityCode is NULL when the
            // postal code has no match.
            sql.Append("          IF ( @Address1 IS NOT NULL \n");
            sql.Append("                OR @Address2 IS NOT NULL \n");
            sql.Append("                OR @PostalCode IS NOT NULL \n");
            sql.Append("                OR @City IS NOT NULL ) \n");
            sql.Append("            BEGIN \n");
            sql.Append("                DECLARE @MunicipalityCode INT \n");
            sql.Append(" \n");
            sql.Append("                SELECT @MunicipalityCode = Kommunekode \n");
            sql.Append("                FROM   Postadresseregister \n");
            sql.Append("                WHERE  Postnr = @PostalCode \n");
            sql.Append(" \n");
            sql.Append("                INSERT INTO Address \n");
            sql.Append("                            (Priority, \n");
            sql.Append("                             Name, \n");
            sql.Append("                             Address1, \n");
            sql.Append("                             Address2, \n");
            sql.Append("                             PostalCode, \n");
            sql.Append("                             City, \n");
            sql.Append("                             MunicipalityCode, \n");
            sql.Append("                             AddressDiffer, \n");
            sql.Append("                             Actor_ID) \n");
            sql.Append("                VALUES      (1, \n");
            sql.Append("                             N'', \n");
            sql.Append("                             @Address1, \n");
            sql.Append("                             @Address2, \n");
            sql.Append("                             @PostalCode, \n");
            sql.Append("                             @City, \n");
            sql.Append("                             @MunicipalityCode, \n");
            sql.Append("                             @AddressDiffer, \n");
            sql.Append("                             @ActorID) \n");
            sql.Append("            END \n");
            sql.Append(" \n");
            sql.Append("          COMMIT TRAN \n");
            sql.Append(" \n");
            // Returns the new actor joined to its Address rows. Because this is an inner JOIN, a
            // section created with all four address fields NULL gives an empty result even though
            // its rows were committed; with one address it gives one row holding every MainActor
            // and Address column.
            sql.Append("          SELECT * \n");
            sql.Append("          FROM   MainActor \n");
            sql.Append("                 JOIN Address \n");
            sql.Append("                   ON MainActor.ActorID = Address.Actor_ID \n");
            sql.Append("          WHERE  ActorID = @ActorID \n");
            sql.Append("      END");
            sp.CommandLine = sql.ToString();

            return sp;
        }

        /// <summary>
        /// Create a new SP
        /// </summary>
        [OpusDB("UpdateHome", 8020, OpusAppVer.Opus71, 2080, OPUS.Main.OpusBuild.General)]
        public SP UpdateHome()
        {
            // Builds Updatehome, which overwrites the editable fields of an existing actor, its
            // CustomerActor responsible employee and its address, then hands back Selectcustomer's
            // output.
            SP sp   = new SP("UpdateHome", OpusAppVer.Opus71, 2080, "");
            var sql = new System.Text.StringBuilder();

            // Takes Inserthome's 21 fields plus a leading @ActorID that names the row to change.
            // Every field is written exactly as passed, so a NULL clears the stored value instead
            // of keeping it.
            sql.Append("CREATE PROCEDURE [dbo].[Updatehome] (@ActorID       INT, \n");
            sql.Append("                                     @CompanyName   VARCHAR(50), \n");
            sql.Append("                                     @OrgNo         VARCHAR(50), \n");
            sql.Append("                                     @Title         VARCHAR(20), \n");
            sql.Append("                                     @Initials      VARCHAR(6), \n");
            sql.Append("                                     @FirstName     VARCHAR(50), \n");
            sql.Append("                                     @LastName      VARCHAR(50), \n");
            sql.Append("                                     @Home          VARCHAR(30), \n");
            sql.Append("                                     @Work          VARCHAR(30), \n");
            sql.Append("                                     @Mobile        VARCHAR(30), \n");
            sql.Append("                                     @Fax           VARCHAR(30), \n");
            sql.Append("                                     @Email         VARCHAR(50), \n");
            sql.Append("                                     @AccountNumber VARCHAR(20), \n");
            sql.Append("                                     @AccountType   SMALLINT, \n");
            sql.Append("                                     @Address1      VARCHAR(50), \n");
            sql.Append("                                     @Address2      VARCHAR(50), \n");
            sql.Append("                                     @City          VARCHAR(50), \n");
            sql.Append("                                     @PostalCode    VARCHAR(10), \n");
            sql.Append("                                     @AddressDiffer BIT, \n");
            sql.Append("                                     @Employee_ID   INT, \n");
            sql.Append("                                     @Notes         VARCHAR(2000), \n");
            sql.Append("                                     @Active        BIT) \n");
            sql.Append("AS \n");
            sql.Append("    SET NOCOUNT OFF \n");
            sql.Append(" \n");
            // One transaction wraps the MainActor and CustomerActor updates and the address update
            // or insert.
            sql.Append("    BEGIN TRAN \n");
            sql.Append(" \n");
            // EXISTS only checks whether a row with @ActorID exists; the selected column makes no
            // difference. If no row exists, the transaction still opens and commits with no
            // changes, and Selectcustomer still runs for that ID.
            sql.Append("    IF EXISTS (SELECT TS_MainActor \n");
            sql.Append("               FROM   MainActor \n");
            sql.Append("               WHERE  ActorID = @ActorID) \n");
            sql.Append("      BEGIN \n");
            // RegDate, ActorType, CreationType, HaveNBActor and the columns Inserthome fills with
            // NULL are left as they are. RevDate is set to the current time on every call that
            // finds the row.
            sql.Append("          UPDATE MainActor \n");
            sql.Append("          SET    Active = @Active, \n");
            sql.Append("                 Notes = @Notes, \n");
            sql.Append("                 Email = @Email, \n");
            sql.Append("                 RevDate = Getdate(), \n");
            sql.Append("                 Title = @Title, \n");
            sql.Append("                 FirstName = @FirstName, \n");
            sql.Append("                 LastName = @LastName, \n");
            sql.Append("                 Initials = @Initials, \n");
            sql.Append("                 CompanyName = @CompanyName, \n");
            sql.Append("                 OrgNo = @OrgNo, \n");
            sql.Append("                 AccountNumber = @AccountNumber, \n");
            sql.Append("                 AccountType = @AccountType, \n");
            sql.Append("                 Home = @Home, \n");
            sql.Append("                 Work = @Work, \n");
            sql.Append("                 Fax = @Fax, \n");
            sql.Append("                 Mobile = @Mobile \n");
            sql.Append("          WHERE  ActorID = @ActorID \n");
            sql.Append(" \n");
            // The employee is stored in CustomerActor.RespEmployee_ID, not in MainActor. If no
            // CustomerActor row has this ActorID, the update changes nothing and raises no error.
            sql.Append("          UPDATE CustomerActor \n");
            sql.Append("          SET    RespEmployee_ID = @Employee_ID \n");
            sql.Append("          WHERE  ActorID = @ActorID \n");
            sql.Append(" \n");
            // The variable is declared once here and filled by whichever of the two branches below
            // runs.
            sql.Append("          DECLARE @MunicipalityCode INT \n");
            sql.Append(" \n");
            // The address has three outcomes. If rows exist, they are updated, even when all four
            // fields are NULL, which blanks them rather than deleting them. If no row exists and
            // some field is given, one row is inserted. If no row exists and all four fields are
            // NULL, nothing is written.
            sql.Append("          IF EXISTS (SELECT Actor_ID \n");
            sql.Append("                     FROM   Address \n");
            sql.Append("                     WHERE  Actor_ID = @ActorID) \n");
            sql.Append("            BEGIN \n");
            // The lookup works as it does on insert: an unmatched or NULL postal code leaves
            // @MunicipalityCode NULL, and the update then writes that NULL over the stored code.
            sql.Append("                SELECT @MunicipalityCode = Kommunekode \n");
            sql.Append("                FROM   Postadresseregister \n");
            sql.Append("                WHERE  Postnr = @PostalCode \n");
            sql.Append(" \n");
            // Every Address row with this Actor_ID is updated, so an actor with two addresses has
            // both overwritten with the same values whatever their Priority; Priority and Name are
            // not changed.
            sql.Append("                UPDATE Address \n");
            sql.Append("                SET    Address1 = @Address1, \n");
            sql.Append("                       Address2 = @Address2, \n");
            sql.Append("                       PostalCode = @PostalCode, \n");
            sql.Append("                       City = @City, \n");
            sql.Append("                       MunicipalityCode = @MunicipalityCode, \n");
            sql.Append("                       AddressDiffer = @AddressDiffer \n");
            sql.Append("                WHERE  Address.Actor_ID = @ActorID \n");
            sql.Append("            END \n");
            // Reached only when the actor has no address yet. It inserts a Priority 1 row with an
            // empty Name, as Inserthome does.
            sql.Append("          ELSE IF ( @Address1 IS NOT NULL \n");
            sql.Append("                OR @Address2 IS NOT NULL \n");
            sql.Append("                OR @PostalCode IS NOT NULL \n");
            sql.Append("                OR @City IS NOT NULL ) \n");
            sql.Append("            BEGIN \n");
            sql.Append("                SELECT @MunicipalityCode = Kommunekode \n");
            sql.Append("                FROM   Postadresseregister \n");
            sql.Append("                WHERE  Postnr = @PostalCode \n");
            sql.Append(" \n");
            sql.Append("                INSERT INTO Address \n");
            sql.Append("                            (Priority, \n");
            sql.Append("                             Name, \n");
            sql.Append("                             Address1, \n");
            sql.Append("                             Address2, \n");
            sql.Append("                             PostalCode, \n");
            sql.Append("                             City, \n");
            sql.Append("                             MunicipalityCode, \n");
            sql.Append("                             AddressDiffer, \n");
            sql.Append("                             Actor_ID) \n");
            sql.Append("                VALUES      (1, \n");
            sql.Append("                             N'', \n");
            sql.Append("                             @Address1, \n");
            sql.Append("                             @Address2, \n");
            sql.Append("                             @PostalCode, \n");
            sql.Append("                             @City, \n");
            sql.Append("                             @MunicipalityCode, \n");
            sql.Append("                             @AddressDiffer, \n");
            sql.Append("                             @ActorID) \n");
            sql.Append("            END \n");
            sql.Append("      END \n");
            sql.Append(" \n");
            sql.Append("    COMMIT TRAN \n");
            sql.Append(" \n");
            // Selectcustomer is called after COMMIT with the same @ActorID whether or not any
            // update took place.
            sql.Append("    EXEC Selectcustomer @ActorID");

            sp.CommandLine = sql.ToString();

            return sp;
        }

        /// <summary>
        /// Create a new SP
        /// </summary>
        [OpusDB("UpdateSection", 8030, OpusAppVer.Opus71, 2080, OPUS.Main.OpusBuild.General)]
        public SP UpdateSection()
        {
            // Builds Updatesection, which edits a section actor's fields, can move it to another
            // home by rewriting SectionActor.Home_ID, and keeps its address by the same three-way
            // rule as Updatehome.
            SP sp   = new SP("UpdateSection", OpusAppVer.Opus71, 2080, "");
            var sql = new System.Text.StringBuilder();

            // @ActorID names the row to change, and @Home_ID names the home it should belong to
            // after the call. There is no @Employee_ID, so no responsible employee is written.
            sql.Append("CREATE PROCEDURE [dbo].[Updatesection] (@ActorID       INT, \n");
            sql.Append("                                        @Home_ID       INT, \n");
            sql.Append("                                        @CompanyName   VARCHAR(50), \n");
            sql.Append("                                        @OrgNo         VARCHAR(50), \n");
            sql.Append("                                        @Title         VARCHAR(20), \n");
            sql.Append("                                        @Initials      VARCHAR(6), \n");
            sql.Append("                                        @FirstName     VARCHAR(50), \n");
            sql.Append("                                        @LastName      VARCHAR(50), \n");
            sql.Append("                                        @Home          VARCHAR(30), \n");
            sql.Append("                                        @Work          VARCHAR(30), \n");
            sql.Append("                                        @Mobile        VARCHAR(30), \n");
            sql.Append("                                        @Fax           VARCHAR(30), \n");
            sql.Append("                                        @Email         VARCHAR(50), \n");
            sql.Append("                                        @AccountNumber VARCHAR(20), \n");
            sql.Append("                                        @AccountType   SMALLINT, \n");
            sql.Append("                                        @Address1      VARCHAR(50), \n");
            sql.Append("                                        @Address2      VARCHAR(50), \n");
            sql.Append("                                        @City          VARCHAR(50), \n");
            sql.Append("                                        @PostalCode    VARCHAR(10), \n");
            sql.Append("                                        @AddressDiffer BIT, \n");
            sql.Append("                                        @Notes         VARCHAR(2000), \n");
            sql.Append("                                        @Active        BIT) \n");
            sql.Append("AS \n");
            sql.Append("    SET NOCOUNT OFF \n");
            sql.Append(" \n");
            sql.Append("    BEGIN TRAN \n");
            sql.Append(" \n");
            // Two nested checks guard every change: a MainActor row with @ActorID must exist, and
            // @Home_ID must name a row with ActorType -14. If either check fails nothing changes,
            // the empty transaction commits, and the final SELECT still runs.
            sql.Append("    IF EXISTS (SELECT TS_MainActor \n");
            sql.Append("               FROM   MainActor \n");
            sql.Append("               WHERE  ActorID = @ActorID) \n");
            sql.Append("      BEGIN \n");
            sql.Append("          IF EXISTS (SELECT ActorID \n");
            sql.Append("                     FROM   MainActor \n");
            sql.Append("                     WHERE  ActorID = @Home_ID \n");
            sql.Append("                            AND ActorType = -14) \n");
            sql.Append("            BEGIN \n");
            // This updates the same column set as Updatehome's MainActor update, and RevDate is
            // again reset to the current time.
            sql.Append("                UPDATE MainActor \n");
            sql.Append("                SET    Active = @Active, \n");
            sql.Append("                       Notes = @Notes, \n");
            sql.Append("                       Email = @Email, \n");
            sql.Append("                       RevDate = Getdate(), \n");
            sql.Append("                       Title = @Title, \n");
            sql.Append("                       FirstName = @FirstName, \n");
            sql.Append("                       LastName = @LastName, \n");
            sql.Append("                       Initials = @Initials, \n");
            sql.Append("                       CompanyName = @CompanyName, \n");
            sql.Append("                       OrgNo = @OrgNo, \n");
            sql.Append("                       AccountNumber = @AccountNumber, \n");
            sql.Append("                       AccountType = @AccountType, \n");
            sql.Append("                       Home = @Home, \n");
            sql.Append("                       Work = @Work, \n");
            sql.Append("                       Fax = @Fax, \n");
            sql.Append("                       Mobile = @Mobile \n");
            sql.Append("                WHERE  ActorID = @ActorID \n");
            sql.Append(" \n");
            // Rewriting Home_ID moves the section to the home just validated; passing its current
            // home leaves the link unchanged. If no SectionActor row has this ActorID, this update
            // changes nothing.
            sql.Append("                UPDATE SectionActor \n");
            sql.Append("                SET    Home_ID = @Home_ID \n");
            sql.Append("                WHERE  ActorID = @ActorID \n");
            sql.Append(" \n");
            sql.Append("                DECLARE @MunicipalityCode INT \n");
            sql.Append(" \n");
            // The address has the same three outcomes as in Updatehome: existing rows are all
            // overwritten, even with NULLs; a missing row is inserted only if a field is given;
            // otherwise nothing is written.
            sql.Append("                IF EXISTS (SELECT Actor_ID \n");
            sql.Append("                           FROM   Address \n");
            sql.Append("                           WHERE  Actor_ID = @ActorID) \n");
            sql.Append("                  BEGIN \n");
            sql.Append("                      SELECT @MunicipalityCode = Kommunekode \n");
            sql.Append("                      FROM   Postadresseregister \n");
            sql.Append("                      WHERE  Postnr = @PostalCode \n");
            sql.Append(" \n");
            sql.Append("                      UPDATE Address \n");
            sql.Append("                      SET    Address1 = @Address1, \n");
            sql.Append("                             Address2 = @Address2, \n");
            sql.Append("                             PostalCode = @PostalCode, \n");
            sql.Append("                             City = @City, \n");
            sql.Append("                             MunicipalityCode = @MunicipalityCode, \n");
            sql.Append("                             AddressDiffer = @AddressDiffer \n");
            sql.Append("                      WHERE  Address.Actor_ID = @ActorID \n");
            sql.Append("                  END \n");
            sql.Append("                ELSE IF ( @Address1 IS NOT NULL \n");
            sql.Append("                      OR @Address2 IS NOT NULL \n");
            sql.Append("                      OR @PostalCode IS NOT NULL \n");
            sql.Append("                      OR @City IS NOT NULL ) \n");
            sql.Append("                  BEGIN \n");
            sql.Append("                      SELECT @MunicipalityCode = Kommunekode \n");
            sql.Append("                      FROM   Postadresseregister \n");
            sql.Append("                      WHERE  Postnr = @PostalCode \n");
            sql.Append(" \n");
            sql.Append("                      INSERT INTO Address \n");
            sql.Append("                                  (Priority, \n");
            sql.Append("                                   Name, \n");
            sql.Append("                                   Address1, \n");
            sql.Append("                                   Address2, \n");
            sql.Append("                                   PostalCode, \n");
            sql.Append("                                   City, \n");
            sql.Append("                                   MunicipalityCode, \n");
            sql.Append("                                   AddressDiffer, \n");
            sql.Append("                                   Actor_ID) \n");
            sql.Append("                      VALUES      (1, \n");
            sql.Append("                                   N'', \n");
            sql.Append("                                   @Address1, \n");
            sql.Append("                                   @Address2, \n");
            sql.Append("                                   @PostalCode, \n");
            sql.Append("                                   @City, \n");
            sql.Append("                                   @MunicipalityCode, \n");
            sql.Append("                                   @AddressDiffer, \n");
            sql.Append("                                   @ActorID) \n");
            sql.Append("                  END \n");
            sql.Append("            END \n");
            sql.Append("      END \n");
            sql.Append(" \n");
            sql.Append("    COMMIT TRAN \n");
            sql.Append(" \n");
            // This SELECT sits outside every IF, so it returns the stored data even when the
            // guards rejected the call. With the inner JOIN, an actor without address rows returns
            // nothing, and one with two address rows returns two rows.
            sql.Append("    SELECT * \n");
            sql.Append("    FROM   MainActor \n");
            sql.Append("           JOIN Address \n");
            sql.Append("             ON MainActor.ActorID = Address.Actor_ID \n");
            sql.Append("    WHERE  ActorID = @ActorID");

            // As with the other methods, the finished script goes into CommandLine, and running it
            // creates Updatesection in the database.
            sp.CommandLine = sql.ToString();

            return sp;
        }
    }
}
