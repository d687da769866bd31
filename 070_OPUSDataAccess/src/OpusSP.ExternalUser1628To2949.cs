/*
 * Builds SQL Server stored-procedure definitions for patient and external-user records, one per
 * method, without touching a database. Each method creates an SP with a procedure name, a starting
 * and an ending application version and build, and an empty string, then fills CommandLine with
 * the full CREATE PROCEDURE text and returns it. The OpusDB attribute on each method repeats the
 * name and the same two version/build pairs, and the method name ends in the ending build number.
 * Definitions of one procedure chain together, because each one's starting pair equals the
 * previous one's ending pair. For example, InsertExternalUser runs from Opus60/0 to Opus62/1628,
 * then to Opus71/2159, then to Opus71/2949. Methods that build text with += share the class's
 * _commandLine string field and clear it first, while the StringBuilder methods declare a local of
 * the same name that hides that field.
 */
using OPUS.Main;
using System.Text;

namespace OPUS.DataAccess
{
    /// <summary>
    /// Stored procedure list for database version upgrades
    /// </summary>
    internal partial class OpusSP
    {
        #region *******************  OPUS 7.1  ******************************

        #region UpdatePatientSe

        /// <summary>
        /// Starts at Opus71 build 2090 and ends at build 2222. The pediatric part of this script
        /// runs after the upsert on every call, whether the patient row was updated or inserted. So
        /// each call for a patient inside the birth-year window adds another
        /// SePediatricResponsibility row.
        /// </summary>
        [OpusDB("UpdatePatientSe", 489, OpusAppVer.Opus71, 2090, OPUS.Main.OpusBuild.General,
            OpusAppVer.Opus71, 2222)]
        public SP UpdatePatientSe2222()
        {
            // The name and both version/build pairs passed to SP match the OpusDB attribute above;
            // CommandLine is set only after the script has been built.
            SP sp = new SP("UpdatePatientSe", OpusAppVer.Opus71, 2090, "", OpusAppVer.Opus71, 2222);
            // The script first upserts SePatientActor. An existing row has its columns
            // overwritten, except PostalCode, BirthDate and HasSamordNumber, which this UPDATE
            // does not set. A missing row is passed to Insertpatientse with all 22 parameters by
            // position, so their order here must match that procedure's parameter order.
            // @CareModel alone has a NULL default; the parameters after it have none, so callers
            // must still supply them.
            StringBuilder _commandLine = new StringBuilder();
            // A patient whose birth year is greater than the current year minus 20 gets a new
            // SePediatricResponsibility row with Active 1, ChangedCode 4 and RegDate now.
            // IsInCatchmentArea is 1 when @PostalCode is in AnnouncementArea, otherwise 0. Only
            // years are compared: in year Y, a birth year of Y-19 qualifies and Y-20 does not,
            // whatever the month. The LEFT JOIN with the MAX(PediatricResponsibilityID) filter
            // keeps the patient's newest existing row, or the bare Patient row when none exists,
            // so one row is inserted per matching Patient row.
            _commandLine.Append(
                "CREATE PROCEDURE [dbo].[Updatepatientse] (@ActorID                     INT, \n" +
                "                                          @SpecialDisease              BIT, \n" +
                "                                          @SubscriptionID              INT, \n" +
                "                                          @FreePrescriptionCardNo      VARCHAR(16), \n" +
                "                                          @FreePrescriptionCardDate    DATETIME, \n" +
                "                                          @PatientClass                TINYINT, \n" +
                "                                          @CountryCode                 VARCHAR(2), \n" +
                "                                          @HealthGroup                 VARCHAR(2), \n" +
                "                                          @School_ID                   INT, \n" +
                "                                          @Class                       VARCHAR(3), \n" +
                "                                          @FreePrescriptionCardDateEnd DATETIME, \n" +
                "                                          @GreenCard                   VARCHAR(200), \n" +
                "                                          @CertificateNr               VARCHAR(200), \n" +
                "                                          @PreliminaryAssessmentNr     VARCHAR(200), \n" +
                "                                          @SpecialCondition            VARCHAR(50), \n" +
                "                                          @LastSubscriptionRisk        SMALLINT, \n" +
                "                                          @PostalCode                  VARCHAR(10), \n" +
                "                                          @BirthDate                   SMALLDATETIME, \n" +
                "\t                                      @HasSamordNumber             BIT, \n" +
                "\t                                      @CareModel                   VARCHAR(100) = NULL, \n" +
                "\t                                      @STBPatientGroup_ID          INT, \n" +
                "\t                                      @NotSendToSkaPa             BIT) \n" +
                "AS \n" +
                "  IF EXISTS (SELECT ActorID \n" +
                "             FROM   SePatientActor \n" +
                "             WHERE  ActorID = @ActorID) \n" +
                "    BEGIN \n" +
                "        UPDATE SePatientActor \n" +
                "        SET    SpecialDisease = @SpecialDisease, \n" +
                "               SubscriptionID = @SubscriptionID, \n" +
                "               FreePrescriptionCardNo = @FreePrescriptionCardNo, \n" +
                "               FreePrescriptionCardDate = @FreePrescriptionCardDate, \n" +
                "               PatientClass = @PatientClass, \n" +
                "               CountryCode = @CountryCode, \n" +
                "               HealthGroup = @HealthGroup, \n" +
                "               School_ID = @School_ID, \n" +
                "               Class = @Class, \n" +
                "               FreePrescriptionCardDateEnd = @FreePrescriptionCardDateEnd, \n" +
                "               GreenCard = @GreenCard, \n" +
                "               CertificateNr = @CertificateNr, \n" +
                "               PreliminaryAssessmentNr = @PreliminaryAssessmentNr, \n" +
                "               SpecialCondition = @SpecialCondition, \n" +
                "               LastSubscriptionRisk = @LastSubscriptionRisk, \n" +
                "               CareModel = @CareModel, \n" +
                "               STBPatientGroup_ID = @STBPatientGroup_ID, \n" +
                "               NotSendToSkaPa = @NotSendToSkaPa \n" +
                "        WHERE  ActorID = @ActorID \n" +
                "    END \n" +
                "  ELSE \n" +
                "    BEGIN \n" +
                "        EXEC Insertpatientse \n" +
                "          @ActorID, \n" +
                "          @SpecialDisease, \n" +
                "          @SubscriptionID, \n" +
                "          @FreePrescriptionCardNo, \n" +
                "          @FreePrescriptionCardDate, \n" +
                "          @PatientClass, \n" +
                "          @CountryCode, \n" +
                "          @HealthGroup, \n" +
                "          @School_ID, \n" +
                "          @Class, \n" +
                "          @FreePrescriptionCardDateEnd, \n" +
                "          @GreenCard, \n" +
                "          @CertificateNr, \n" +
                "          @PreliminaryAssessmentNr, \n" +
                "          @SpecialCondition, \n" +
                "          @LastSubscriptionRisk, \n" +
                "          @PostalCode, \n" +
                "          @BirthDate, \n" +
                "          @HasSamordNumber, \n" +
                "          @CareModel, \n" +
                "          @STBPatientGroup_ID, \n" +
                "          @NotSendToSkaPa \n" +
                "    END \n" +
                " \n" +
                "  IF ( @PostalCode IN (SELECT Area \n" +
                "                       FROM   AnnouncementArea) \n" +
                "       AND ( Datepart(YEAR, @BirthDate) > ( Datepart(YEAR, Getdate()) - 20 ) ) ) \n" +
                "    BEGIN \n" +
                "        INSERT INTO SePediatricResponsibility \n" +
                "                    ([PatientActor_ID], \n" +
                "                     [User_ID], \n" +
                "                     [Business_ID], \n" +
                "                     [Active], \n" +
                "                     [RegDate], \n" +
                "                     [ChangedCode], \n" +
                "                     [IsInCatchmentarea], \n" +
                "                     [ListedStartDate], \n" +
                "                     [ListedEndDate], \n" +
                "                     [NotListedCode]) \n" +
                "        SELECT Patient.ActorID, \n" +
                "               [User_ID], \n" +
                "               Business_ID, \n" +
                "               1         AS Active, \n" +
                "               Getdate() AS RegDate, \n" +
                "               4         AS ChangedCode, \n" +
                "               1         AS IsInCatchmentArea, \n" +
                "               ListedStartDate, \n" +
                "               ListedEndDate, \n" +
                "               NotListedCode \n" +
                "        FROM   Patient \n" +
                "               LEFT JOIN [SePediatricResponsibility] \n" +
                "                 ON Patient.ActorID = [SePediatricResponsibility].PatientActor_ID \n" +
                "        WHERE  Patient.ActorID = @ActorID \n" +
                "               AND ( PediatricResponsibilityID IN (SELECT Max(PediatricResponsibilityID) \n" +
                "                                                   FROM   SePediatricResponsibility \n" +
                "                                                   GROUP  BY PatientActor_ID) \n" +
                "                      OR PediatricResponsibilityID IS NULL ) \n" +
                "    END \n" +
                "  ELSE \n" +
                "    IF ( Datepart(YEAR, @BirthDate) > ( Datepart(YEAR, Getdate()) - 20 ) ) \n" +
                "      BEGIN \n" +
                "          INSERT INTO SePediatricResponsibility \n" +
                "                      ([PatientActor_ID], \n" +
                "                       [User_ID], \n" +
                "                       [Business_ID], \n" +
                "                       [Active], \n" +
                "                       [RegDate], \n" +
                "                       [ChangedCode], \n" +
                "                       [IsInCatchmentarea], \n" +
                "                       [ListedStartDate], \n" +
                "                       [ListedEndDate], \n" +
                "                       [NotListedCode]) \n" +
                "          SELECT Patient.ActorID, \n" +
                "                 [User_ID], \n" +
                "                 Business_ID, \n" +
                "                 1         AS Active, \n" +
                "                 Getdate() AS RegDate, \n" +
                "                 4         AS ChangedCode, \n" +
                "                 0         AS IsInCatchmentArea, \n" +
                "                 ListedStartDate, \n" +
                "                 ListedEndDate, \n" +
                "                 NotListedCode \n" +
                "          FROM   Patient \n" +
                "                 LEFT JOIN [SePediatricResponsibility] \n" +
                "                   ON Patient.ActorID = [SePediatricResponsibility].PatientActor_ID \n" +
                "          WHERE  Patient.ActorID = @ActorID \n" +
                "                 AND ( PediatricResponsibilityID IN (SELECT Max(PediatricResponsibilityID) \n" +
                "                                                     FROM   SePediatricResponsibility \n" +
                "                                                     GROUP  BY PatientActor_ID) \n" +
                "                        OR PediatricResponsibilityID IS NULL ) \n" +
                "      END \n" +
                " \n" +
                "  UPDATE MainActor SET HasSamordNumber = @HasSamordNumber WHERE ActorId = @ActorID  \n" +
                "  EXEC Selectpatientbyid @ActorID" +
                " \n" +
                "  RETURN ");


            // The stored procedure ends by writing @HasSamordNumber to MainActor rather than
            // SePatientActor, then runs Selectpatientbyid so the caller gets the patient after the
            // changes. A NULL @BirthDate makes both year tests unknown, so no pediatric row is
            // added. A NULL @PostalCode fails only the AnnouncementArea test, so it falls to the
            // IsInCatchmentArea 0 branch.
            sp.CommandLine = _commandLine.ToString();
            return sp;
        }
        #endregion UpdatePatientSe

        #region InsertExternalUser

        /// <summary>
        /// Starts the InsertExternalUser chain at Opus60 build 0 and ends at Opus62 build 1628. It
        /// stores the five supplied columns and returns the new row.
        /// </summary>
        [OpusDB("InsertExternalUser", 1080, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General,
            OpusAppVer.Opus62, 1628)]
        public SP InsertExternalUser1628()
        {
            SP sp = new SP("InsertExternalUser", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus62, 1628);
            // Clears the shared _commandLine field, which still holds the text from whichever +=
            // method ran last; without this, the new script would be appended to the old one.
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.[InsertExternalUser]\n";
            _commandLine += "(\n";
            _commandLine += "\t@Username [varchar](50),\n";
            _commandLine += "\t@DisplayName [varchar](50),\n";
            _commandLine += "\t@Password [varchar](50),\n";
            _commandLine += "\t@ADUser_ID [varchar](50),\n";
            _commandLine += "\t@ASPUser_ID [uniqueidentifier]\n";
            _commandLine += "\t\n";
            _commandLine += ")\n";
            _commandLine += "\n";
            _commandLine += "AS INSERT INTO [ExternalUser] \n";
            _commandLine += "(\n";
            _commandLine += "\t[Username],\n";
            _commandLine += "\t[DisplayName],\n";
            _commandLine += "\t[Password],\n";
            _commandLine += "\t[ADUser_ID],\n";
            _commandLine += "\t[ASPUser_ID]\n";
            _commandLine += ") \n";
            _commandLine += " \n";
            _commandLine += "VALUES \n";
            _commandLine += "( \n";
            _commandLine += "\t@Username,\n";
            _commandLine += "\t@DisplayName,\n";
            _commandLine += "\t@Password,\n";
            _commandLine += "\t@ADUser_ID,\n";
            _commandLine += "\t@ASPUser_ID\n";
            _commandLine += ")\n";
            _commandLine += "\n";
            // @@IDENTITY holds the last identity value generated on the connection. It is read
            // straight after the INSERT and passed to SelectExternalUserById, so the caller
            // receives the user just inserted.
            _commandLine += "exec SelectExternalUserById @@Identity\n";
            sp.CommandLine = _commandLine;
            return sp;
        }

        /// <summary>
        /// Runs from Opus62/1628 to Opus71/2159. It is the same insert as InsertExternalUser1628,
        /// plus a PasswordExpires column in both the parameter list and the inserted columns.
        /// </summary>
        [OpusDB("InsertExternalUser", 1080, OpusAppVer.Opus62, 1628, OPUS.Main.OpusBuild.General,
            OpusAppVer.Opus71, 2159)]
        public SP InsertExternalUser2159()
        {
            SP sp = new SP("InsertExternalUser", OpusAppVer.Opus62, 1628, "", OpusAppVer.Opus71, 2159);
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.[InsertExternalUser]\n";
            _commandLine += "(\n";
            _commandLine += "\t@Username [varchar](50),\n";
            _commandLine += "\t@DisplayName [varchar](50),\n";
            _commandLine += "\t@Password [varchar](50),\n";
            _commandLine += "\t@ADUser_ID [varchar](50),\n";
            _commandLine += "\t@ASPUser_ID [uniqueidentifier],\n";
            // @PasswordExpires has no default, so every caller of this version must now pass it,
            // even as NULL.
            _commandLine += "\t@PasswordExpires [datetime]\n";
            _commandLine += "\t\n";
            _commandLine += ")\n";
            _commandLine += "\n";
            _commandLine += "AS INSERT INTO [ExternalUser] \n";
            _commandLine += "(\n";
            _commandLine += "\t[Username],\n";
            _commandLine += "\t[DisplayName],\n";
            _commandLine += "\t[Password],\n";
            _commandLine += "\t[ADUser_ID],\n";
            _commandLine += "\t[ASPUser_ID],\n";
            _commandLine += "\t[PasswordExpires]\n";
            _commandLine += ") \n";
            _commandLine += " \n";
            _commandLine += "VALUES \n";
            _commandLine += "( \n";
            _commandLine += "\t@Username,\n";
            _commandLine += "\t@DisplayName,\n";
            _commandLine += "\t@Password,\n";
            _commandLine += "\t@ADUser_ID,\n";
            _commandLine += "\t@ASPUser_ID,\n";
            _commandLine += "\t@PasswordExpires\n";
            _commandLine += ")\n";
            _commandLine += "\n";
            _commandLine += "exec SelectExternalUserById @@Identity\n";
            sp.CommandLine = _commandLine;
            return sp;
        }

        /// <summary>
        /// Runs from Opus71/2159 to Opus71/2949. Besides creating the ExternalUser row, it records
        /// the initial password in PasswordHistory with the current time.
        /// </summary>
        [OpusDB("InsertExternalUser", 1080, OpusAppVer.Opus71, 2159, OPUS.Main.OpusBuild.General,
            OpusAppVer.Opus71, 2949)]
        public SP InsertExternalUser2949()
        {
            SP sp = new SP("InsertExternalUser", OpusAppVer.Opus71, 2159, "", OpusAppVer.Opus71, 2949);

            // This local StringBuilder hides the class's _commandLine field, so the method neither
            // reads nor changes the text other methods left there.
            StringBuilder _commandLine = new StringBuilder();
            // @@IDENTITY is copied into @ID right after the ExternalUser insert, because the
            // PasswordHistory insert that follows could change @@IDENTITY. The saved value keys
            // both the history row and the final Selectexternaluserbyid call, so both refer to the
            // new user.
            _commandLine.Append(
                "CREATE PROCEDURE [dbo].[InsertExternalUser] (@Username        [VARCHAR](50), \n" +
                "                                            @DisplayName     [VARCHAR](50), \n" +
                "                                            @Password        [VARCHAR](50), \n" +
                "                                            @ADUser_ID       [VARCHAR](50), \n" +
                "                                            @ASPUser_ID      [UNIQUEIDENTIFIER], \n" +
                "                                            @PasswordExpires [DATETIME]) \n" +
                "AS \n" +
                "    DECLARE @ID INT \n" +
                " \n" +
                "    INSERT INTO [ExternalUser] \n" +
                "                ([Username], \n" +
                "                 [DisplayName], \n" +
                "                 [Password], \n" +
                "                 [ADUser_ID], \n" +
                "                 [ASPUser_ID], \n" +
                "                 [PasswordExpires]) \n" +
                "    VALUES      ( @Username, \n" +
                "                  @DisplayName, \n" +
                "                  @Password, \n" +
                "                  @ADUser_ID, \n" +
                "                  @ASPUser_ID, \n" +
                "                  @PasswordExpires ) \n" +
                " \n" +
                "    SET @ID = @@IDENTITY \n" +
                " \n" +
                "    INSERT INTO PasswordHistory \n" +
                "                (ExternalUser_ID, \n" +
                "                 Password, \n" +
                "                 RegDate) \n" +
                "    VALUES      ( @ID, \n" +
                "                  @Password, \n" +
                "                  Getdate()) \n" +
                " \n" +
                "    EXEC Selectexternaluserbyid \n" +
                "      @ID");
            sp.CommandLine = _commandLine.ToString();
            return sp;
        }
        #endregion InsertExternalUser

        #region SelectExternalUserByUser
        [OpusDB("SelectExternalUserByUser", 1150, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General,
            OpusAppVer.Opus62, 1628)]
        public SP SelectExternalUserByUser1628()
        {
            SP sp = new SP("SelectExternalUserByUser", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus62, 1628);
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.[SelectExternalUserByUser] \n";
            _commandLine += "(\n";
            _commandLine += "\t@UserID [int]\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "\n";
            _commandLine += "SELECT \n";
            _commandLine += "\t[ExternalUserID], \n";
            _commandLine += "\t[Username], \n";
            _commandLine += "\t[DisplayName], \n";
            _commandLine += "\t[Password], \n";
            _commandLine += "\t[ADUser_ID], \n";
            _commandLine += "\t[ASPUser_ID] \n";
            _commandLine += "FROM [ExternalUser]\n";
            _commandLine += "WHERE \n";
            // The subquery is compared with =, so it must return at most one row, or SQL Server
            // raises an error. When the user is missing or its ExternalUser_ID is NULL, the
            // comparison is never true and the result set is empty.
            _commandLine += "\t[ExternalUserID] =(SELECT [ExternalUser_ID] FROM [User] WHERE [UserId] = @UserID)\n";
            sp.CommandLine = _commandLine;
            return sp;
        }
        #endregion SelectExternalUserByUser

        #region SelectExternalUserByUserName
        [OpusDB("SelectExternalUserByUserName", 1160, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General,
            OpusAppVer.Opus62, 1628)]
        public SP SelectExternalUserByUserName1628()
        {
            SP sp = new SP("SelectExternalUserByUserName", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus62, 1628);
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.[SelectExternalUserByUserName] \n";
            _commandLine += "(\n";
            _commandLine += "\t@UserName varchar(50)\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "\n";
            _commandLine += "SELECT \n";
            _commandLine += "\t[ExternalUserID], \n";
            _commandLine += "\t[Username], \n";
            _commandLine += "\t[DisplayName], \n";
            _commandLine += "\t[Password], \n";
            _commandLine += "\t[ADUser_ID], \n";
            _commandLine += "\t[ASPUser_ID] \n";
            _commandLine += "FROM [ExternalUser]\n";
            _commandLine += "WHERE \n";
            // Plain equality returns every row with that Username, so duplicate names come back as
            // several rows; whether letter case matters follows the database collation.
            _commandLine += "\t[Username] = @UserName\n";
            sp.CommandLine = _commandLine;
            return sp;
        }
        #endregion SelectExternalUserByUserName

        #region SelectExternalUserList
        /// <summary>
        /// Lists all external users and takes no parameters. Its columns match the other 1628-era
        /// select procedures, so PasswordExpires is absent.
        /// </summary>
        [OpusDB("SelectExternalUserList", 1170, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General,
            OpusAppVer.Opus62, 1628)]
        public SP SelectExternalUserList1628()
        {
            SP sp = new SP("SelectExternalUserList", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus62, 1628);
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.[SelectExternalUserList] \n";
            _commandLine += "AS\n";
            _commandLine += "\n";
            _commandLine += "SELECT\n";
            _commandLine += "\t[ExternalUserID], \n";
            _commandLine += "\t[Username], \n";
            _commandLine += "\t[DisplayName], \n";
            _commandLine += "\t[Password], \n";
            _commandLine += "\t[ADUser_ID], \n";
            _commandLine += "\t[ASPUser_ID] \n";
            _commandLine += "FROM [ExternalUser]\n";
            // Sorting by Username hands callers the list already in name order; an empty table
            // gives an empty result.
            _commandLine += "ORDER BY [Username]\n";
            sp.CommandLine = _commandLine;
            return sp;
        }
        #endregion SelectExternalUserList

        #region SelectExternalUserByUserName

        /// <summary>
        /// Succeeds SelectExternalUserByUserName1628, covering Opus62/1628 to Opus71/2175. Its
        /// range ends at build 2175, while the insert and update chains move on at 2159.
        /// </summary>
        [OpusDB("SelectExternalUserByUserName", 1160, OpusAppVer.Opus62, 1628, OPUS.Main.OpusBuild.General,
            OpusAppVer.Opus71, 2175)]
        public SP SelectExternalUserByUserName2175()
        {
            SP sp = new SP("SelectExternalUserByUserName", OpusAppVer.Opus62, 1628, "", OpusAppVer.Opus71, 2175);
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.[SelectExternalUserByUserName] \n";
            _commandLine += "(\n";
            _commandLine += "\t@UserName varchar(50)\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "\n";
            _commandLine += "SELECT \n";
            _commandLine += "\t[ExternalUserID], \n";
            _commandLine += "\t[Username], \n";
            _commandLine += "\t[DisplayName], \n";
            _commandLine += "\t[Password], \n";
            _commandLine += "\t[ADUser_ID], \n";
            _commandLine += "\t[ASPUser_ID], \n";
            // PasswordExpires is added to the result, matching the column that
            // InsertExternalUser2159 and UpdateExternalUser2159 start to write.
            _commandLine += "\t[PasswordExpires] \n";
            _commandLine += "FROM [ExternalUser]\n";
            _commandLine += "WHERE \n";
            _commandLine += "\t[Username] = @UserName\n";
            sp.CommandLine = _commandLine;
            return sp;
        }
        #endregion SelectExternalUserByUserName

        #region UpdateExternalUser
        [OpusDB("UpdateExternalUser", 1380, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General,
            OpusAppVer.Opus62, 1628)]
        public SP UpdateExternalUser1628()
        {
            SP sp = new SP("UpdateExternalUser", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus62, 1628);
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.[UpdateExternalUser]\n";
            _commandLine += "(\n";
            _commandLine += "\t@ExternalUserID [int],\n";
            _commandLine += "\t@Username [varchar](50),\n";
            _commandLine += "\t@DisplayName [varchar](50),\n";
            _commandLine += "\t@Password [varchar](50),\n";
            _commandLine += "\t@ADUser_ID [varchar](50),\n";
            _commandLine += "\t@ASPUser_ID [uniqueidentifier]\n";
            _commandLine += ")\n";
            _commandLine += "\n";
            _commandLine += "AS \n";
            _commandLine += "\n";
            _commandLine += "UPDATE [ExternalUser] \n";
            _commandLine += "SET  \t\n";
            _commandLine += "\t[Username] = @Username,\n";
            _commandLine += "\t[DisplayName] = @DisplayName,\n";
            _commandLine += "\t[Password] = @Password,\n";
            _commandLine += "\t[ADUser_ID] = @ADUser_ID,\n";
            _commandLine += "\t[ASPUser_ID] = @ASPUser_ID\n";
            _commandLine += "\n";
            _commandLine += "WHERE \n";
            _commandLine += "(\n";
            _commandLine += "\t[ExternalUserID] = @ExternalUserID\n";
            _commandLine += ")\n";
            _commandLine += "\n";
            // The select runs whether or not the UPDATE matched. An unknown @ExternalUserID
            // changes no row and raises no error in this procedure.
            _commandLine += "exec SelectExternalUserById @ExternalUserID\n";
            sp.CommandLine = _commandLine;
            return sp;
        }

        /// <summary>
        /// Runs from Opus62/1628 to Opus71/2159. It is the same update as UpdateExternalUser1628
        /// plus PasswordExpires, covering the same build range as InsertExternalUser2159.
        /// </summary>
        [OpusDB("UpdateExternalUser", 1380, OpusAppVer.Opus62, 1628, OPUS.Main.OpusBuild.General,
            OpusAppVer.Opus71, 2159)]
        public SP UpdateExternalUser2159()
        {
            SP sp = new SP("UpdateExternalUser", OpusAppVer.Opus62, 1628, "", OpusAppVer.Opus71, 2159);
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.[UpdateExternalUser]\n";
            _commandLine += "(\n";
            _commandLine += "\t@ExternalUserID [int],\n";
            _commandLine += "\t@Username [varchar](50),\n";
            _commandLine += "\t@DisplayName [varchar](50),\n";
            _commandLine += "\t@Password [varchar](50),\n";
            _commandLine += "\t@ADUser_ID [varchar](50),\n";
            _commandLine += "\t@ASPUser_ID [uniqueidentifier],\n";
            _commandLine += "\t@PasswordExpires [datetime]\n";
            _commandLine += ")\n";
            _commandLine += "\n";
            _commandLine += "AS \n";
            _commandLine += "\n";
            _commandLine += "UPDATE [ExternalUser] \n";
            _commandLine += "SET  \t\n";
            _commandLine += "\t[Username] = @Username,\n";
            _commandLine += "\t[DisplayName] = @DisplayName,\n";
            _commandLine += "\t[Password] = @Password,\n";
            _commandLine += "\t[ADUser_ID] = @ADUser_ID,\n";
            _commandLine += "\t[ASPUser_ID] = @ASPUser_ID,\n";
            _commandLine += "\t[PasswordExpires] = @PasswordExpires\n";
            _commandLine += "\n";
            _commandLine += "WHERE \n";
            _commandLine += "(\n";
            _commandLine += "\t[ExternalUserID] = @ExternalUserID\n";
            _commandLine += ")\n";
            _commandLine += "\n";
            _commandLine += "exec SelectExternalUserById @ExternalUserID\n";
            sp.CommandLine = _commandLine;
            return sp;
        }

        /// <summary>
        /// Runs from Opus71/2159 to Opus71/2949. It is the same update, but it first records a
        /// changed password in PasswordHistory.
        /// </summary>
        [OpusDB("UpdateExternalUser", 1380, OpusAppVer.Opus71, 2159, OPUS.Main.OpusBuild.General,
            OpusAppVer.Opus71, 2949)]
        public SP UpdateExternalUser2949()
        {
            SP sp = new SP("UpdateExternalUser", OpusAppVer.Opus71, 2159, "", OpusAppVer.Opus71, 2949);

            StringBuilder _commandLine = new StringBuilder();
            // The NOT EXISTS test must run before the UPDATE; afterwards the stored password would
            // always equal @Password, and no history would be written. A history row is added when
            // the stored password differs, or when @Password is NULL, since = never matches NULL.
            // One is also added when no user has @ExternalUserID, though the UPDATE then changes
            // nothing. Example: stored 'a', new 'b' adds one history row, while re-saving 'a' adds
            // none.
            _commandLine.Append(
                "CREATE PROCEDURE [dbo].[UpdateExternalUser] (@ExternalUserID  [INT], \n" +
                "                                            @Username        [VARCHAR](50), \n" +
                "                                            @DisplayName     [VARCHAR](50), \n" +
                "                                            @Password        [VARCHAR](50), \n" +
                "                                            @ADUser_ID       [VARCHAR](50), \n" +
                "                                            @ASPUser_ID      [UNIQUEIDENTIFIER], \n" +
                "                                            @PasswordExpires [DATETIME]) \n" +
                "AS \n" +
                "    IF NOT EXISTS (SELECT * \n" +
                "                   FROM   ExternalUser \n" +
                "                   WHERE  [ExternalUserID] = @ExternalUserID \n" +
                "                          AND [Password] = @Password) \n" +
                "      BEGIN \n" +
                "          INSERT INTO PasswordHistory \n" +
                "                      (ExternalUser_ID, \n" +
                "                       Password, \n" +
                "                       RegDate) \n" +
                "          VALUES      ( @ExternalUserID, \n" +
                "                        @Password, \n" +
                "                        Getdate()) \n" +
                "      END \n" +
                " \n" +
                "    UPDATE [ExternalUser] \n" +
                "    SET    [Username] = @Username, \n" +
                "           [DisplayName] = @DisplayName, \n" +
                "           [Password] = @Password, \n" +
                "           [ADUser_ID] = @ADUser_ID, \n" +
                "           [ASPUser_ID] = @ASPUser_ID, \n" +
                "           [PasswordExpires] = @PasswordExpires \n" +
                "    WHERE  ( [ExternalUserID] = @ExternalUserID ) \n" +
                " \n" +
                "    EXEC Selectexternaluserbyid \n" +
                "      @ExternalUserID");
            sp.CommandLine = _commandLine.ToString();
            return sp;
        }
        #endregion UpdateExternalUser

        #region InsertUser
        /// <summary>
        /// Adds a [User] row linked to an external user and an employee, then returns it through
        /// SelectUserByID. It covers Opus60/0 to Opus62/1628.
        /// </summary>
        [OpusDB("InsertUser", 830, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General,
            OpusAppVer.Opus62, 1628)]
        public SP InsertUser1628()
        {
            SP sp = new SP("InsertUser", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus62, 1628);
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.InsertUser\n";
            _commandLine += "(\n";
            _commandLine += "\t@ExternalUser_ID int, \n";
            _commandLine += "\t@Employee_ID int,\n";
            _commandLine += "\t@FullName varchar(60),\n";
            _commandLine += "\t@ShortName varchar(5),\n";
            _commandLine += "\t@Username varchar(50),\n";
            _commandLine += "\t@Description varchar(100),\n";
            _commandLine += "\t@Active bit,\n";
            _commandLine += "\t@RegDeletedDate smalldatetime = null,\n";
            _commandLine += "\t@PersonalIdentityNumber varchar(30)\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "\n";
            _commandLine += "INSERT INTO [User]\n";
            _commandLine += " (ExternalUser_ID, Employee_ID, FullName, ShortName, Username, [Description], RegDeletedDate, Active, PersonalIdentityNumber)\n";
            // The column list puts RegDeletedDate before Active, the reverse of the parameter
            // order. VALUES follows the column list, so the two must be edited together.
            // @RegDeletedDate defaults to NULL, so callers may leave it out.
            _commandLine += "VALUES (@ExternalUser_ID, @Employee_ID, @FullName, @ShortName, @Username, @Description, @RegDeletedDate, @Active, @PersonalIdentityNumber);\n";
            _commandLine += "\n";
            // @@IDENTITY is read right after the INSERT, so SelectUserByID receives the identity
            // value of the row just added.
            _commandLine += "Exec SelectUserByID @@IDENTITY\n";
            sp.CommandLine = _commandLine;
            return sp;
        }

        /// <summary>
        /// Runs from Opus62/1628 to Opus62/1693. It adds ForceUpdatePassword to both the parameters
        /// and the inserted columns; everything else matches InsertUser1628.
        /// </summary>
        [OpusDB("InsertUser", 830, OpusAppVer.Opus62, 1628, OPUS.Main.OpusBuild.General,
            OpusAppVer.Opus62, 1693)]
        public SP InsertUser1693()
        {
            SP sp = new SP("InsertUser", OpusAppVer.Opus62, 1628, "", OpusAppVer.Opus62, 1693);
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.InsertUser\n";
            _commandLine += "(\n";
            _commandLine += "\t@ExternalUser_ID int, \n";
            _commandLine += "\t@Employee_ID int,\n";
            _commandLine += "\t@FullName varchar(60),\n";
            _commandLine += "\t@ShortName varchar(5),\n";
            _commandLine += "\t@Username varchar(50),\n";
            _commandLine += "\t@Description varchar(100),\n";
            _commandLine += "\t@Active bit,\n";
            _commandLine += "\t@RegDeletedDate smalldatetime = null,\n";
            _commandLine += "\t@PersonalIdentityNumber varchar(30),\n";
            // @ForceUpdatePassword has no default, so every caller of this version must supply it.
            _commandLine += "\t@ForceUpdatePassword bit\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "\n";
            _commandLine += "INSERT INTO [User]\n";
            _commandLine += " (ExternalUser_ID, Employee_ID, FullName, ShortName, Username, [Description], RegDeletedDate, Active, PersonalIdentityNumber, ForceUpdatePassword)\n";
            _commandLine += "VALUES (@ExternalUser_ID, @Employee_ID, @FullName, @ShortName, @Username, @Description, @RegDeletedDate, @Active, @PersonalIdentityNumber, @ForceUpdatePassword);\n";
            _commandLine += "\n";
            _commandLine += "Exec SelectUserByID @@IDENTITY\n";
            sp.CommandLine = _commandLine;
            return sp;
        }
        #endregion InsertUser

        #endregion *******************  OPUS 7.1  ******************************
    }
}
