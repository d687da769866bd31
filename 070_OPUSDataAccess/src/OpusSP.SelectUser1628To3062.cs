/*
 * Builds the T-SQL CREATE PROCEDURE scripts for the user and user-group stored procedures as text,
 * with one method per procedure variant. Each method returns an SP carrying the procedure name,
 * the version and build range the variant covers, and the script in CommandLine. Every method
 * resets the shared _commandLine field, appends the script piece by piece and then copies it into
 * the SP, so the field holds only the most recently built script. The OpusDB attribute on each
 * method repeats the name and the range given to the SP constructor. For each procedure name, most
 * variants start at the build where the one before ends, and each later variant adds columns or
 * parameters. The generated update and insert procedures end by calling SelectUserGroupById, so
 * that procedure must exist in the database when they run.
 */
using System.ComponentModel;
using System.Data.SqlClient;

using OPUS.Main;

using System.Windows.Forms;

namespace OPUS.DataAccess
{
	internal partial class OpusSP 
	{

        #region Users

        /// <summary>
        /// SelectUserByID for Opus60 build 0 up to Opus62 build 1628. The attribute and the SP
        /// constructor below must hold the same name and bounds. The next variant starts at 1628,
        /// so changing this end build means changing that start build too.
        /// </summary>
        [OpusDB("SelectUserByID", 650, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1628)]
        public SP SelectUserByID1628()
        {
            // The fourth constructor argument is an empty string in every method here.
            SP aSP =new SP("SelectUserByID", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus62, 1628);

            // This reset is required because every following line appends with +=. Without it, the
            // script would begin with whatever the previous method built.
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.SelectUserByID \n";
            _commandLine += "@UserID int \n";
            _commandLine += "AS \n";
            _commandLine += "\n";
            // This column list is what callers in this build range receive. An @UserID with no
            // matching row yields an empty result set, not an error.
            _commandLine += "\tSELECT UserID, TS_User, ExternalUser_ID, Employee_ID, [FullName], ShortName, Username, Description, Active, RegDeletedDate, PersonalIdentityNumber\n";
            _commandLine += "\tFROM [User] \n";
            _commandLine += "\tWHERE UserID = @UserID \n";
            // RETURN with no value ends the procedure with status 0.
            _commandLine += "RETURN\n";

            // Only the finished string is handed to the SP. The field keeps the same text until
            // the next method resets it.
            aSP.CommandLine =_commandLine;
            return aSP;
        }
        
        /// <summary>
        /// Variant for Opus62 builds 1628 to 1693. It differs from the one before only by the
        /// ForceUpdatePassword column at the end of the select list.
        /// </summary>
        [OpusDB("SelectUserByID", 650, OpusAppVer.Opus62, 1628, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1693)]
        public SP SelectUserByID1693()
        {
            SP aSP =new SP("SelectUserByID", OpusAppVer.Opus62, 1628, "", OpusAppVer.Opus62, 1693);
			
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.SelectUserByID \n";
            _commandLine += "@UserID int \n";
            _commandLine += "AS \n";
            _commandLine += "\n";
            _commandLine += "\tSELECT UserID, TS_User, ExternalUser_ID, Employee_ID, [FullName], ShortName, Username, Description, Active, RegDeletedDate, PersonalIdentityNumber, ForceUpdatePassword\n";
            _commandLine += "\tFROM [User] \n";
            _commandLine += "\tWHERE UserID = @UserID \n";
            _commandLine += "RETURN\n";
			
            aSP.CommandLine =_commandLine;
            return aSP;
        }

        /// <summary>
        /// Opus62 build 1693 to Opus71 build 2387. It adds Expires and ExpiryDate.
        /// </summary>
        [OpusDB("SelectUserByID", 650, OpusAppVer.Opus62, 1693, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2387)]
        public SP SelectUserByID2387()
        {
            SP aSP =new SP("SelectUserByID", OpusAppVer.Opus62, 1693, "", OpusAppVer.Opus71, 2387);
			
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.SelectUserByID \n";
            _commandLine += "@UserID int \n";
            _commandLine += "AS \n";
            _commandLine += "\n";
            // No newline is appended here, so the next append continues the same SELECT line:
            // "...ForceUpdatePassword" is followed by ", Expires, ExpiryDate\n".
            _commandLine += "\tSELECT UserID, TS_User, ExternalUser_ID, Employee_ID, [FullName], ShortName, Username, Description, Active, RegDeletedDate, PersonalIdentityNumber, ForceUpdatePassword";
            _commandLine += ", Expires, ExpiryDate\n";
            _commandLine += "\tFROM [User] \n";
            _commandLine += "\tWHERE UserID = @UserID \n";
            _commandLine += "RETURN\n";
			
            aSP.CommandLine =_commandLine;
            return aSP;
        }

        /// <summary>
        /// Opus71 builds 2387 to 2583. It adds UsePKILogin, EprescriptionAssistant and
        /// EprescriptionPrescriber.
        /// </summary>
        [OpusDB("SelectUserByID", 650, OpusAppVer.Opus71, 2387, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2583)]
        public SP SelectUserByID2583()
        {
            SP aSP =new SP("SelectUserByID", OpusAppVer.Opus71, 2387, "", OpusAppVer.Opus71, 2583);
			
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.SelectUserByID \n";
            _commandLine += "@UserID int \n";
            _commandLine += "AS \n";
            _commandLine += "\n";
            // These three appends form one long select line. The leading tabs only add whitespace
            // between columns, and the line break comes from the "\t\n" append after them.
            _commandLine += "\tSELECT UserID, TS_User, ExternalUser_ID, Employee_ID, [FullName],";
            _commandLine += "\tShortName, Username, Description, Active, RegDeletedDate, PersonalIdentityNumber, ForceUpdatePassword, Expires, ExpiryDate, UsePKILogin";
            _commandLine += "\t, EprescriptionAssistant, EprescriptionPrescriber";
            _commandLine += "\t\n";
            _commandLine += "\tFROM [User] \n";
            _commandLine += "\tWHERE UserID = @UserID \n";
            _commandLine += "RETURN\n";

            aSP.CommandLine =_commandLine;
            return aSP;
        }

        /// <summary>
        /// Opus71 builds 2583 to 2985. It adds AnonymizedTimebook after the two Eprescription
        /// columns; everything else matches the previous variant.
        /// </summary>
        [OpusDB("SelectUserByID", 650, OpusAppVer.Opus71, 2583, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2985)]
        public SP SelectUserByID2985()
        {
            SP aSP =new SP("SelectUserByID", OpusAppVer.Opus71, 2583, "", OpusAppVer.Opus71, 2985);
			
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.SelectUserByID \n";
            _commandLine += "@UserID int \n";
            _commandLine += "AS \n";
            _commandLine += "\n";
            _commandLine += "\tSELECT UserID, TS_User, ExternalUser_ID, Employee_ID, [FullName],";
            _commandLine += "\tShortName, Username, Description, Active, RegDeletedDate, PersonalIdentityNumber, ForceUpdatePassword, Expires, ExpiryDate, UsePKILogin";
            _commandLine += "\t, EprescriptionAssistant, EprescriptionPrescriber, AnonymizedTimebook";
            _commandLine += "\t\n";
            _commandLine += "\tFROM [User] \n";
            _commandLine += "\tWHERE UserID = @UserID \n";
            _commandLine += "RETURN\n";

            aSP.CommandLine =_commandLine;
            
            return aSP;
        }

        /// <summary>
        /// Opus71 builds 2985 to 2996. It adds SFMAdmin, and 2996 is the highest end build among
        /// the SelectUserByID methods here.
        /// </summary>
        [OpusDB("SelectUserByID", 650, OpusAppVer.Opus71, 2985, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2996)]
        public SP SelectUserByID2996()
        {
            SP aSP = new SP("SelectUserByID", OpusAppVer.Opus71, 2985, "", OpusAppVer.Opus71, 2996);

            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.SelectUserByID \n";
            _commandLine += "@UserID int \n";
            _commandLine += "AS \n";
            _commandLine += "\n";
            _commandLine += "\tSELECT UserID, TS_User, ExternalUser_ID, Employee_ID, [FullName],";
            _commandLine += "\tShortName, Username, Description, Active, RegDeletedDate, PersonalIdentityNumber, ForceUpdatePassword, Expires, ExpiryDate, UsePKILogin";
            // The trailing space after SFMAdmin only adds whitespace before the tab and newline
            // that close the select line.
            _commandLine += "\t, EprescriptionAssistant, EprescriptionPrescriber, AnonymizedTimebook, SFMAdmin ";
            _commandLine += "\t\n";
            _commandLine += "\tFROM [User] \n";
            _commandLine += "\tWHERE UserID = @UserID \n";
            _commandLine += "RETURN\n";

            aSP.CommandLine = _commandLine;

            return aSP;
        }
        #endregion

        #region UserGroups

        /// <summary>
        /// SelectUserGroupList for Opus60 build 0 to Opus62 build 1642. It takes no parameters and
        /// returns every UserGroup row ordered by UserGroupName; an empty table gives an empty
        /// result set.
        /// </summary>
        [OpusDB("SelectUserGroupList", 1320, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1642)]
        public SP SelectUserGroupList1642()
        {
		
            SP aSP =new SP("SelectUserGroupList", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus62, 1642);

            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.[SelectUserGroupList] \n";
            _commandLine += "AS\n";
            _commandLine += "\n";
            _commandLine += "SELECT\n";
            _commandLine += "\t[UserGroupGUID],\n";
            _commandLine += "\t[TS_UserGroup],\n";
            _commandLine += "\t[UserGroupName],\n";
            _commandLine += "\t[Description] \n";
            _commandLine += "FROM [UserGroup]\n";
            // There is no RETURN here; the procedure ends after the SELECT with the same status 0.
            _commandLine += "ORDER BY [UserGroupName]\n";	

            aSP.CommandLine =_commandLine;
            return aSP;
		

        }

        /// <summary>
        /// SelectUserGroupById returns one group by its uniqueidentifier. The insert and update
        /// procedures below call it with exec to hand the stored row back, so its column list is
        /// what those callers get after a write.
        /// </summary>
        [OpusDB("SelectUserGroupById", 1310, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1642)]
        public SP SelectUserGroupById1642()
        {
            SP aSP =new SP("SelectUserGroupById", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus62, 1642);
			
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.[SelectUserGroupById] \n";
            _commandLine += "(\n";
            _commandLine += "\t@UserGroupGUID [uniqueidentifier]\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "\n";
            _commandLine += "SELECT \n";
            _commandLine += "\t[UserGroupGUID],\n";
            _commandLine += "\t[TS_UserGroup],\n";
            _commandLine += "\t[UserGroupName],\n";
            _commandLine += "\t[Description] \n";
            _commandLine += "FROM [UserGroup]\n";
            _commandLine += "WHERE \n";
            _commandLine += "\t[UserGroupGUID] = @UserGroupGUID\n";
            // The script ends at the WHERE line with no RETURN, so the procedure body is just the
            // SELECT.
            aSP.CommandLine =_commandLine;
            return aSP;
        }

		
        /// <summary>
        /// SelectUserList for Opus62 build 1693 to Opus71 build 2145. It returns every user row
        /// ordered by Username, with no parameters and no filter.
        /// </summary>
        [OpusDB("SelectUserList", 1340, OpusAppVer.Opus62, 1693, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2145)]
        public SP SelectUserList2145()
        {
            SP aSP =new SP("SelectUserList", OpusAppVer.Opus62, 1693, "", OpusAppVer.Opus71, 2145);

            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.[SelectUserList] \n";
            _commandLine += "AS \n";
            _commandLine += "\n";
            _commandLine += "\tSELECT UserID, TS_User, ExternalUser_ID, Employee_ID, [FullName], ShortName,";
            _commandLine += "\tUsername, Description, Active, RegDeletedDate, PersonalIdentityNumber, ForceUpdatePassword, Expires, ExpiryDate\n";
            _commandLine += "\tFROM [User] \n";
            _commandLine += "\tORDER BY Username\n";

            aSP.CommandLine =_commandLine;
            return aSP;
        }
        [OpusDB("SelectUserList", 1340, OpusAppVer.Opus71, 2145, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2163)]
        public SP SelectUserList2163()
        {
            SP aSP = new SP("SelectUserList", OpusAppVer.Opus71, 2145, "", OpusAppVer.Opus71, 2163);

            _commandLine = "";
            _commandLine += "CREATE PROCEDURE [dbo].[SelectUserlist] (@includeNonInteractiveUsers BIT = 0) \n";
            _commandLine += "AS \n";
            _commandLine += "    SELECT UserID, \n";
            _commandLine += "           TS_User, \n";
            _commandLine += "           ExternalUser_ID, \n";
            _commandLine += "           Employee_ID, \n";
            _commandLine += "           [FullName], \n";
            _commandLine += "           ShortName, \n";
            _commandLine += "           Username, \n";
            _commandLine += "           Description, \n";
            _commandLine += "           Active, \n";
            _commandLine += "           RegDeletedDate, \n";
            _commandLine += "           PersonalIdentityNumber, \n";
            _commandLine += "           ForceUpdatePassword, \n";
            _commandLine += "           Expires, \n";
            _commandLine += "           ExpiryDate \n";
            _commandLine += "    FROM   [User] \n";
            // With the default 0, only rows whose IsOnlineBooking is 0 are returned. Passing 1
            // makes the OR true for every row and returns all users. A row with NULL
            // IsOnlineBooking fails "= 0", so it appears only when the parameter is 1.
            _commandLine += "    WHERE  IsOnlineBooking = 0 \n";
            _commandLine += "            OR @includeNonInteractiveUsers = 1 \n";
            // The last append has no trailing newline and no RETURN; the ORDER BY closes the
            // procedure.
            _commandLine += "    ORDER  BY Username ";

            aSP.CommandLine = _commandLine;
            return aSP;
        }

        /// <summary>
        /// Opus71 builds 2985 to 2996. It keeps the same parameter, filter and ordering as the 2163
        /// variant. The select list gains UsePKILogin, the two Eprescription columns,
        /// AnonymizedTimebook and SFMAdmin.
        /// </summary>
        [OpusDB("SelectUserList", 1340, OpusAppVer.Opus71, 2985, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2996)]
        public SP SelectUserList2996()
        {
            SP aSP = new SP("SelectUserList", OpusAppVer.Opus71, 2985, "", OpusAppVer.Opus71, 2996);

            _commandLine = "";
            _commandLine += "CREATE PROCEDURE [dbo].[SelectUserlist] (@includeNonInteractiveUsers BIT = 0) \n";
            _commandLine += "AS \n";
            _commandLine += "    SELECT UserID, \n";
            _commandLine += "           TS_User, \n";
            _commandLine += "           ExternalUser_ID, \n";
            _commandLine += "           Employee_ID, \n";
            _commandLine += "           [FullName], \n";
            _commandLine += "           ShortName, \n";
            _commandLine += "           Username, \n";
            _commandLine += "           Description, \n";
            _commandLine += "           Active, \n";
            _commandLine += "           RegDeletedDate, \n";
            _commandLine += "           PersonalIdentityNumber, \n";
            _commandLine += "           ForceUpdatePassword, \n";
            _commandLine += "           Expires, \n";
            _commandLine += "           ExpiryDate, \n";
            _commandLine += "           UsePKILogin, \n";
            _commandLine += "\t       EprescriptionAssistant,\n";
            _commandLine += "\t       EprescriptionPrescriber,\n";
            _commandLine += "\t       AnonymizedTimebook,\n";
            _commandLine += "\t       SFMAdmin\n";
            _commandLine += "    FROM   [User] \n";
            _commandLine += "    WHERE  IsOnlineBooking = 0 \n";
            _commandLine += "            OR @includeNonInteractiveUsers = 1 \n";
            _commandLine += "    ORDER  BY Username ";

            aSP.CommandLine = _commandLine;
            return aSP;
        }

        /// <summary>
        /// Opus71 builds 2996 to 3062. It adds SfmAssistant after SfmAdmin; the filter and ordering
        /// stay the same.
        /// </summary>
        [OpusDB("SelectUserList", 1340, OpusAppVer.Opus71, 2996, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 3062)]
        public SP SelectUserList3062()
        {
            SP aSP = new SP("SelectUserList", OpusAppVer.Opus71, 2996, "", OpusAppVer.Opus71, 3062);

            _commandLine = "";
            _commandLine += "CREATE PROCEDURE [dbo].[SelectUserlist] (@includeNonInteractiveUsers BIT = 0) \n";
            _commandLine += "AS \n";
            _commandLine += "    SELECT UserID, \n";
            _commandLine += "           TS_User, \n";
            _commandLine += "           ExternalUser_ID, \n";
            _commandLine += "           Employee_ID, \n";
            _commandLine += "           [FullName], \n";
            _commandLine += "           ShortName, \n";
            _commandLine += "           Username, \n";
            _commandLine += "           Description, \n";
            _commandLine += "           Active, \n";
            _commandLine += "           RegDeletedDate, \n";
            _commandLine += "           PersonalIdentityNumber, \n";
            _commandLine += "           ForceUpdatePassword, \n";
            _commandLine += "           Expires, \n";
            _commandLine += "           ExpiryDate, \n";
            _commandLine += "           UsePKILogin, \n";
            _commandLine += "\t       EprescriptionAssistant,\n";
            _commandLine += "\t       EprescriptionPrescriber,\n";
            _commandLine += "\t       AnonymizedTimebook,\n";
            _commandLine += "\t       SfmAdmin,\n";
            _commandLine += "\t       SfmAssistant\n";
            _commandLine += "    FROM   [User] \n";
            _commandLine += "    WHERE  IsOnlineBooking = 0 \n";
            _commandLine += "            OR @includeNonInteractiveUsers = 1 \n";
            _commandLine += "    ORDER  BY Username ";

            aSP.CommandLine = _commandLine;
            return aSP;
        }

        /// <summary>
        /// SelectUserByUsername for Opus60 build 0 to Opus62 build 1628 finds users by an exact
        /// Username match. If several rows share the name, all are returned; if none match, the
        /// result set is empty.
        /// </summary>
        [OpusDB("SelectUserByUsername", 1300, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1628)]
        public SP SelectUserByUsername1628()
        {
            SP aSP =new SP("SelectUserByUsername", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus62, 1628);	

            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.SelectUserByUsername\n";
            _commandLine += "\t@UserName varchar(50) \n";
            _commandLine += "AS \n";
            _commandLine += "\n";
            _commandLine += "\tSELECT UserID, TS_User, ExternalUser_ID, Employee_ID, [FullName],";
            _commandLine += "\tShortName, Username, Description, Active, RegDeletedDate, PersonalIdentityNumber\n";
            _commandLine += "\tFROM [User] \n";
            // Whether "Admin" matches "admin" here depends on the collation of the Username
            // column, not on this script.
            _commandLine += "\tWHERE Username = @UserName \n";
            _commandLine += "RETURN\n";

            aSP.CommandLine =_commandLine;
            return aSP;
        }
        /// <summary>
        /// Opus62 builds 1628 to 1693. It adds ForceUpdatePassword, at the same build boundary
        /// where SelectUserByID gains that column.
        /// </summary>
        [OpusDB("SelectUserByUsername", 1300, OpusAppVer.Opus62, 1628, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1693)]
        public SP SelectUserByUsername1693()
        {
            SP aSP =new SP("SelectUserByUsername", OpusAppVer.Opus62, 1628, "", OpusAppVer.Opus62, 1693);	

            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.SelectUserByUsername\n";
            _commandLine += "\t@UserName varchar(50) \n";
            _commandLine += "AS \n";
            _commandLine += "\n";
            _commandLine += "\tSELECT UserID, TS_User, ExternalUser_ID, Employee_ID, [FullName],";
            _commandLine += "\tShortName, Username, Description, Active, RegDeletedDate, PersonalIdentityNumber, ForceUpdatePassword\n";
            _commandLine += "\tFROM [User] \n";
            _commandLine += "\tWHERE Username = @UserName \n";
            _commandLine += "RETURN\n";

            aSP.CommandLine =_commandLine;
            return aSP;
        }
        /// <summary>
        /// Opus62 build 1693 to Opus71 build 2175. It adds Expires and ExpiryDate. SelectUserByID's
        /// matching variant runs to 2387, so the two procedures' build bounds differ from here
        /// until 2387.
        /// </summary>
        [OpusDB("SelectUserByUsername", 1300, OpusAppVer.Opus62, 1693, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2175)]
        public SP SelectUserByUsername2175()
        {
            SP aSP =new SP("SelectUserByUsername", OpusAppVer.Opus62, 1693, "", OpusAppVer.Opus71, 2175);	

            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.SelectUserByUsername\n";
            _commandLine += "\t@UserName varchar(50) \n";
            _commandLine += "AS \n";
            _commandLine += "\n";
            _commandLine += "\tSELECT UserID, TS_User, ExternalUser_ID, Employee_ID, [FullName],";
            _commandLine += "\tShortName, Username, Description, Active, RegDeletedDate, PersonalIdentityNumber, ForceUpdatePassword, Expires, ExpiryDate\n";
            _commandLine += "\tFROM [User] \n";
            _commandLine += "\tWHERE Username = @UserName \n";
            _commandLine += "RETURN\n";

            aSP.CommandLine =_commandLine;
            return aSP;
        }
        /// <summary>
        /// Opus71 builds 2175 to 2387. It adds UsePKILogin, and from this end build on the bounds
        /// line up with SelectUserByID again.
        /// </summary>
        [OpusDB("SelectUserByUsername", 1300, OpusAppVer.Opus71, 2175, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2387)]
        public SP SelectUserByUsername2387()
        {
            SP aSP =new SP("SelectUserByUsername", OpusAppVer.Opus71, 2175, "", OpusAppVer.Opus71, 2387);	

            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.SelectUserByUsername\n";
            _commandLine += "\t@UserName varchar(50) \n";
            _commandLine += "AS \n";
            _commandLine += "\n";
            _commandLine += "\tSELECT UserID, TS_User, ExternalUser_ID, Employee_ID, [FullName],";
            _commandLine += "\tShortName, Username, Description, Active, RegDeletedDate, PersonalIdentityNumber, ForceUpdatePassword, Expires, ExpiryDate, UsePKILogin \n";
            _commandLine += "\tFROM [User] \n";
            _commandLine += "\tWHERE Username = @UserName \n";
            _commandLine += "RETURN\n";

            aSP.CommandLine =_commandLine;
            return aSP;
        }

        /// <summary>
        /// Opus71 builds 2387 to 2583. It adds EprescriptionAssistant and EprescriptionPrescriber.
        /// From here on, each variant's select list matches SelectUserByID for the same build
        /// range; only the WHERE column differs.
        /// </summary>
        [OpusDB("SelectUserByUsername", 1300, OpusAppVer.Opus71, 2387, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2583)]
        public SP SelectUserByUsername2583()
        {
            SP aSP =new SP("SelectUserByUsername", OpusAppVer.Opus71, 2387, "", OpusAppVer.Opus71, 2583);	

            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.SelectUserByUsername\n";
            _commandLine += "\t@UserName varchar(50) \n";
            _commandLine += "AS \n";
            _commandLine += "\n";
            _commandLine += "\tSELECT UserID, TS_User, ExternalUser_ID, Employee_ID, [FullName],";
            _commandLine += "\tShortName, Username, Description, Active, RegDeletedDate, PersonalIdentityNumber, ForceUpdatePassword, Expires, ExpiryDate, UsePKILogin";
            _commandLine += "\t, EprescriptionAssistant, EprescriptionPrescriber";
            _commandLine += "\t\n";
            _commandLine += "\tFROM [User] \n";
            _commandLine += "\tWHERE Username = @UserName \n";
            _commandLine += "RETURN\n";

            aSP.CommandLine =_commandLine;

            return aSP;
        }

        /// <summary>
        /// Opus71 builds 2583 to 2985. It adds AnonymizedTimebook.
        /// </summary>
        [OpusDB("SelectUserByUsername", 1300, OpusAppVer.Opus71, 2583, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2985)]
        public SP SelectUserByUsername2985()
        {
            SP aSP =new SP("SelectUserByUsername", OpusAppVer.Opus71, 2583, "", OpusAppVer.Opus71, 2985);	

            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.SelectUserByUsername\n";
            _commandLine += "\t@UserName varchar(50) \n";
            _commandLine += "AS \n";
            _commandLine += "\n";
            _commandLine += "\tSELECT UserID, TS_User, ExternalUser_ID, Employee_ID, [FullName],";
            _commandLine += "\tShortName, Username, Description, Active, RegDeletedDate, PersonalIdentityNumber, ForceUpdatePassword, Expires, ExpiryDate, UsePKILogin";
            _commandLine += "\t, EprescriptionAssistant, EprescriptionPrescriber, AnonymizedTimebook";
            _commandLine += "\t\n";
            _commandLine += "\tFROM [User] \n";
            _commandLine += "\tWHERE Username = @UserName \n";
            _commandLine += "RETURN\n";

            aSP.CommandLine = _commandLine;
            return aSP;
        }

        /// <summary>
        /// Opus71 builds 2985 to 2996. It adds SFMAdmin, the same change made to SelectUserByID
        /// over this range.
        /// </summary>
        [OpusDB("SelectUserByUsername", 1300, OpusAppVer.Opus71, 2985, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2996)]
        public SP SelectUserByUsername2996()
        {
            SP aSP = new SP("SelectUserByUsername", OpusAppVer.Opus71, 2985, "", OpusAppVer.Opus71, 2996);

            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.SelectUserByUsername\n";
            _commandLine += "\t@UserName varchar(50) \n";
            _commandLine += "AS \n";
            _commandLine += "\n";
            _commandLine += "\tSELECT UserID, TS_User, ExternalUser_ID, Employee_ID, [FullName],";
            _commandLine += "\tShortName, Username, Description, Active, RegDeletedDate, PersonalIdentityNumber, ForceUpdatePassword, Expires, ExpiryDate, UsePKILogin";
            _commandLine += "\t, EprescriptionAssistant, EprescriptionPrescriber, AnonymizedTimebook, SFMAdmin ";
            _commandLine += "\t\n";
            _commandLine += "\tFROM [User] \n";
            _commandLine += "\tWHERE Username = @UserName \n";
            _commandLine += "RETURN\n";

            aSP.CommandLine = _commandLine;
            return aSP;
        }
        /// <summary>
        /// UpdateUserGroup for Opus60 build 0 to Opus62 build 1642. It changes one group's name and
        /// description, guarded by the row's timestamp, then returns the row through
        /// SelectUserGroupById.
        /// </summary>
        [OpusDB("UpdateUserGroup", 1430, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1642)]
        public SP UpdateUserGroup1642()
        {
            SP aSP =new SP("UpdateUserGroup", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus62, 1642);
			
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.[UpdateUserGroup]\n";
            _commandLine += "(\n";
            _commandLine += "\t@UserGroupGUID [uniqueidentifier],\n";
            // @TS_UserGroup carries the timestamp the caller read. SQL Server changes a timestamp
            // column on every update of its row, so a mismatch means the row changed after it was
            // read.
            _commandLine += "\t@TS_UserGroup [timestamp],\n";
            _commandLine += "\t@UserGroupName [varchar](50),\n";
            _commandLine += "\t@Description [varchar](300)\n";
            _commandLine += ")\n";
            _commandLine += "\n";
            _commandLine += "AS \n";
            _commandLine += "\n";
            _commandLine += "UPDATE [UserGroup] \n";
            _commandLine += "SET  \t\n";
            _commandLine += "\t[UserGroupName] = @UserGroupName,\n";
            _commandLine += "\t[Description] = @Description\n";
            _commandLine += "\n";
            // Both conditions must hold. If another writer updated the group first, or the GUID
            // does not exist, zero rows are updated and this statement raises no error.
            _commandLine += "WHERE \n";
            _commandLine += "(\n";
            _commandLine += "\t[UserGroupGUID] = @UserGroupGUID And\n";
            _commandLine += "\t[TS_UserGroup] = @TS_UserGroup\n";
            _commandLine += ")\n";	
            _commandLine += "\n";
            // The exec runs whether or not the UPDATE matched. The caller gets the current stored
            // row with its current timestamp, or an empty result set for an unknown GUID.
            // Comparing the returned values with the ones sent shows whether the update took
            // effect.
            _commandLine += "exec SelectUserGroupById @UserGroupGUID\n";
			
            aSP.CommandLine =_commandLine;
            return aSP;
		

        }


        [OpusDB("UpdateUserGroup", 1430, OpusAppVer.Opus62, 1642, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2599)]
        public SP UpdateUserGroup2599()
        {
            SP aSP =new SP("UpdateUserGroup", OpusAppVer.Opus62, 1642, "", OpusAppVer.Opus71, 2599);
			
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.[UpdateUserGroup]\n";
            _commandLine += "(\n";
            _commandLine += "\t@UserGroupGUID [uniqueidentifier],\n";
            _commandLine += "\t@TS_UserGroup [timestamp],\n";
            _commandLine += "\t@UserGroupName [varchar](50),\n";
            _commandLine += "\t@Description [varchar](300),\n";
            // @Expires is a bit and @ExpiryDate a datetime. Both are written exactly as passed, so
            // the caller must send the values it wants stored even when only the name changes.
            _commandLine += "\t@Expires [bit],\n";
            _commandLine += "\t@ExpiryDate [datetime]\n";
            _commandLine += ")\n";
            _commandLine += "\n";
            _commandLine += "AS \n";
            _commandLine += "\n";
            _commandLine += "UPDATE [UserGroup] \n";
            _commandLine += "SET  \t\n";
            _commandLine += "\t[UserGroupName] = @UserGroupName,\n";
            _commandLine += "\t[Description] = @Description,\n";
            _commandLine += "\t[Expires] = @Expires,\n";
            _commandLine += "\t[ExpiryDate] = @ExpiryDate\n";
            _commandLine += "\n";
            _commandLine += "WHERE \n";
            _commandLine += "(\n";
            _commandLine += "\t[UserGroupGUID] = @UserGroupGUID And\n";
            _commandLine += "\t[TS_UserGroup] = @TS_UserGroup\n";
            _commandLine += ")\n";	
            _commandLine += "\n";
            _commandLine += "exec SelectUserGroupById @UserGroupGUID\n";
			
            aSP.CommandLine =_commandLine;
            return aSP;
		

        }

        /// <summary>
        /// InsertUserGroup for Opus60 build 0 to Opus62 build 1642. The caller supplies the new
        /// group's GUID; the procedure does not generate one.
        /// </summary>
        [OpusDB("InsertUserGroup", 1120, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1642)]
        public SP InsertUserGroup1642()
        {
            SP aSP =new SP("InsertUserGroup", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus62, 1642);
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.[InsertUserGroup]\n";
            _commandLine += "(\n";
            _commandLine += "\t@UserGroupGUID uniqueidentifier,\n";
            _commandLine += "\t@UserGroupName [varchar](50),\n";
            _commandLine += "\t@Description [varchar](300)\n";
            _commandLine += ")\n";
            _commandLine += "\n";
            // "AS INSERT" on one line is valid T-SQL; the procedure body begins with the INSERT.
            _commandLine += "AS INSERT INTO [UserGroup] \n";
            _commandLine += "(\n";
            _commandLine += "\t[UserGroupGUID],\n";
            _commandLine += "\t[UserGroupName],\n";
            _commandLine += "\t[Description]\n";
            _commandLine += ") \n";
            _commandLine += " \n";
            _commandLine += "VALUES \n";
            _commandLine += "( \n";
            _commandLine += "\t@UserGroupGUID,\n";
            _commandLine += "\t@UserGroupName,\n";
            _commandLine += "\t@Description\n";
            _commandLine += ")\n";
            _commandLine += "\n";
            // Reading the row back returns the timestamp SQL Server assigned on insert. The caller
            // needs that value to pass as @TS_UserGroup to UpdateUserGroup later.
            _commandLine += "exec SelectUserGroupById @UserGroupGUID\n";
            _commandLine += "\n";
			
            aSP.CommandLine =_commandLine;
            return aSP;
		

        }

        /// <summary>
        /// Opus62 build 1642 to Opus71 build 2599. It adds Expires and ExpiryDate to both the
        /// column list and the VALUES list. INSERT pairs those two lists by position, so they must
        /// stay in the same order.
        /// </summary>
        [OpusDB("InsertUserGroup", 1120, OpusAppVer.Opus62, 1642, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2599)]
        public SP InsertUserGroup2599()
        {
            SP aSP =new SP("InsertUserGroup", OpusAppVer.Opus62, 1642, "", OpusAppVer.Opus71, 2599);
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.[InsertUserGroup]\n";
            _commandLine += "(\n";
            _commandLine += "\t@UserGroupGUID uniqueidentifier,\n";
            _commandLine += "\t@UserGroupName [varchar](50),\n";
            _commandLine += "\t@Description [varchar](300),\n";
            _commandLine += "\t@Expires [bit],\n";
            _commandLine += "\t@ExpiryDate [datetime]\n";
            _commandLine += ")\n";
            _commandLine += "\n";
            _commandLine += "AS INSERT INTO [UserGroup] \n";
            _commandLine += "(\n";
            _commandLine += "\t[UserGroupGUID],\n";
            _commandLine += "\t[UserGroupName],\n";
            _commandLine += "\t[Description],\n";
            _commandLine += "\t[Expires],\n";
            _commandLine += "\t[ExpiryDate]\n";
            _commandLine += ") \n";
            _commandLine += " \n";
            _commandLine += "VALUES \n";
            _commandLine += "( \n";
            _commandLine += "\t@UserGroupGUID,\n";
            _commandLine += "\t@UserGroupName,\n";
            _commandLine += "\t@Description,\n";
            // Each value lines up with the column at the same position above: @Expires goes into
            // [Expires] and @ExpiryDate into [ExpiryDate].
            _commandLine += "\t@Expires,\n";
            _commandLine += "\t@ExpiryDate\n";
            _commandLine += ")\n";
            _commandLine += "\n";
            _commandLine += "exec SelectUserGroupById @UserGroupGUID\n";
            _commandLine += "\n";
			
            aSP.CommandLine =_commandLine;
            return aSP;
		

        }

        #endregion
    }
}
