/*
 * Each public method builds the text of one T-SQL CREATE PROCEDURE statement and returns it in the
 * CommandLine of a new SP object. The statements read or write users, user groups, external users,
 * and the user-to-business, user-to-employee and user-to-group link tables. The OpusDB attribute
 * on each method and the SP constructor both receive the procedure name, an OpusAppVer value and a
 * number. Most methods use the class field _commandLine as a scratch buffer and reset it to an
 * empty string before appending, so after any call it holds only the text of the last procedure
 * built. The other methods build their text locally, with a StringBuilder or a verbatim string.
 * The procedures that update User, UserGroup or ExternalUser rows end by executing a select
 * procedure for the same key.
 */
using System.Data.SqlClient;
using OPUS.Main;

namespace OPUS.DataAccess
{
	internal partial class OpusSP
	{
		/// <summary>
		/// Reads the business links of one user from lnkPermissionUserBusiness, filtered on
		/// User_ID.
		/// </summary>
		[OpusDB("SelectPermissionUserBusiness", 1260, OpusAppVer.Opus60, 0)]
		public SP SelectPermissionUserBusiness()
		{
			SP _sp = new SP("SelectPermissionUserBusiness", OpusAppVer.Opus60, 0,""); 

			// Resetting the shared _commandLine field first keeps text from an earlier method out
			// of this procedure; the appends that follow build it one line at a time with explicit
			// \n endings.
			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.[SelectPermissionUserBusiness] \n";
			_commandLine += "(\n";
			_commandLine += "	@User_ID [int]\n";
			_commandLine += ")\n";
			_commandLine += "AS\n";
			_commandLine += "\n";
			_commandLine += "SELECT \n";
			_commandLine += "	[User_ID],\n";
			_commandLine += "	[Business_ID] \n";
			_commandLine += "FROM [lnkPermissionUserBusiness]\n";
			_commandLine += "WHERE \n";
			// A user with no link rows yields an empty result set, not an error.
			_commandLine += "	[User_ID] = @User_ID		\n";

			_sp.CommandLine = _commandLine;

			return _sp;
		}

		/// <summary>
		/// Unfiltered variant of SelectPermissionUserBusiness: every User_ID/Business_ID link row
		/// is returned, and with no ORDER BY the row order is whatever SQL Server produces.
		/// </summary>
		[OpusDB("SelectPermissionUserBusinessList", 1270, OpusAppVer.Opus60, 0)]
		public SP SelectPermissionUserBusinessList()
		{
			SP _sp = new SP("SelectPermissionUserBusinessList", OpusAppVer.Opus60, 0,""); 

			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.[SelectPermissionUserBusinessList] \n";
			_commandLine += "AS\n";
			_commandLine += "\n";
			_commandLine += "SELECT\n";
			_commandLine += "	[User_ID],\n";
			_commandLine += "	[Business_ID] \n";
			_commandLine += "FROM [lnkPermissionUserBusiness]\n";

			_sp.CommandLine = _commandLine;

			return _sp;
		}

		/// <summary>
		/// Same shape as SelectPermissionUserBusiness, but reads the user-to-employee link table
		/// and returns Employee_ID instead of Business_ID.
		/// </summary>
		[OpusDB("SelectPermissionUserEmployee", 1280, OpusAppVer.Opus60, 0)]
		public SP SelectPermissionUserEmployee()
		{
			SP _sp = new SP("SelectPermissionUserEmployee", OpusAppVer.Opus60, 0,""); 

			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.[SelectPermissionUserEmployee] \n";
			_commandLine += "(\n";
			_commandLine += "	@User_ID [int]\n";
			_commandLine += ")\n";
			_commandLine += "AS\n";
			_commandLine += "\n";
			_commandLine += "SELECT \n";
			_commandLine += "	[User_ID],\n";
			_commandLine += "	[Employee_ID] \n";
			_commandLine += "FROM [lnkPermissionUserEmployee]\n";
			_commandLine += "WHERE \n";
			_commandLine += "	[User_ID] = @User_ID		\n";

			_sp.CommandLine = _commandLine;

			return _sp;
		}

		/// <summary>
		/// Returns every user-to-employee link row with no filter or ordering.
		/// </summary>
		[OpusDB("SelectPermissionUserEmployeeList", 1290, OpusAppVer.Opus60, 0)]
		public SP SelectPermissionUserEmployeeList()
		{
			SP _sp = new SP("SelectPermissionUserEmployeeList", OpusAppVer.Opus60, 0,""); 

			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.[SelectPermissionUserEmployeeList] \n";
			_commandLine += "AS\n";
			_commandLine += "\n";
			_commandLine += "SELECT\n";
			_commandLine += "	[User_ID],\n";
			_commandLine += "	[Employee_ID] \n";
			_commandLine += "FROM [lnkPermissionUserEmployee]\n";

			_sp.CommandLine = _commandLine;

			return _sp;
		}

		/// <summary>
		/// Looks up User rows by exact Username match; its column list does not include Email,
		/// which SelectUserList returns.
		/// </summary>
		[OpusDB("SelectUserByUsername", 1300, OpusAppVer.Opus71, 2996)]
		public SP SelectUserByUsername()
		{
			SP _sp = new SP("SelectUserByUsername", OpusAppVer.Opus71, 2996, ""); 

			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.SelectUserByUsername\n";
			_commandLine += "	@UserName varchar(50) \n";
			_commandLine += "AS \n";
			_commandLine += "\n";
			// This fragment and the next two carry no \n, so the whole column list ends up on one
			// line of the generated SQL, separated only by the commas and the leading tabs.
			_commandLine += "	SELECT UserID, TS_User, ExternalUser_ID, Employee_ID, [FullName],";
			_commandLine += "	ShortName, Username, Description, Active, RegDeletedDate, PersonalIdentityNumber, ForceUpdatePassword, Expires, ExpiryDate, UsePKILogin";
			_commandLine += "	, EprescriptionAssistant, EprescriptionPrescriber, AnonymizedTimebook, SfmAdmin, SfmAssistant ";
			_commandLine += "	\n";
			_commandLine += "	FROM [User] \n";
			_commandLine += "	WHERE Username = @UserName \n";
			// RETURN ends the procedure explicitly after the SELECT; the result set has already
			// been produced, so the caller still receives the rows.
			_commandLine += "RETURN\n";
			
			_sp.CommandLine = _commandLine;

			return _sp;
		}

		/// <summary>
		/// Fetches one UserGroup by its GUID key, including the TS_UserGroup timestamp that
		/// UpdateUserGroup compares in its WHERE clause; UpdateUserGroup also executes this
		/// procedure after its update.
		/// </summary>
		[OpusDB("SelectUserGroupById", 1310, OpusAppVer.Opus62, 1642)]
		public SP SelectUserGroupById()
		{
			SP _sp = new SP("SelectUserGroupById", OpusAppVer.Opus62, 1642,""); 

			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.[SelectUserGroupById] \n";
			_commandLine += "(\n";
			_commandLine += "	@UserGroupGUID [uniqueidentifier]\n";
			_commandLine += ")\n";
			_commandLine += "AS\n";
			_commandLine += "\n";
			_commandLine += "SELECT \n";
			_commandLine += "	[UserGroupGUID],\n";
			_commandLine += "	[TS_UserGroup],\n";
			_commandLine += "	[UserGroupName],\n";
			_commandLine += "	[Description], \n";
			_commandLine += "	[Expires], \n";
			_commandLine += "	[ExpiryDate] \n";
			_commandLine += "FROM [UserGroup]\n";
			_commandLine += "WHERE \n";
			_commandLine += "	[UserGroupGUID] = @UserGroupGUID\n";

			_sp.CommandLine = _commandLine;

			return _sp;
		}

		/// <summary>
		/// Same columns as SelectUserGroupById but for every group, sorted by UserGroupName.
		/// </summary>
		[OpusDB("SelectUserGroupList", 1320, OpusAppVer.Opus62, 1642)]
		public SP SelectUserGroupList()
		{
			SP _sp = new SP("SelectUserGroupList", OpusAppVer.Opus62, 1642,""); 

			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.[SelectUserGroupList] \n";
			_commandLine += "AS\n";
			_commandLine += "\n";
			_commandLine += "SELECT\n";
			_commandLine += "	[UserGroupGUID],\n";
			_commandLine += "	[TS_UserGroup],\n";
			_commandLine += "	[UserGroupName],\n";
			_commandLine += "	[Description], \n";
			_commandLine += "	[Expires], \n";
			_commandLine += "	[ExpiryDate] \n";
			_commandLine += "FROM [UserGroup]\n";
			_commandLine += "ORDER BY [UserGroupName]\n";

			_sp.CommandLine = _commandLine;

			return _sp;
		}

		[OpusDB("SelectUserGroupUser", 1330, OpusAppVer.Opus60, 0)]
		public SP SelectUserGroupUser()
		{
			SP _sp = new SP("SelectUserGroupUser", OpusAppVer.Opus60, 0,""); 

			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.[SelectUserGroupUser] \n";
			_commandLine += "(\n";
			_commandLine += "	@UserID [int]\n";
			_commandLine += ")\n";
			_commandLine += "AS\n";
			_commandLine += "\n";
			_commandLine += "SELECT \n";
			_commandLine += "	[User_ID],\n";
			_commandLine += "	[UserGroup_GUID] \n";
			_commandLine += "FROM [lnkUserUserGroup]\n";
			_commandLine += "WHERE \n";
			_commandLine += "	[User_ID] = @UserID\n";

			_sp.CommandLine = _commandLine;

			return _sp;
		}

		/// <summary>
		/// Uses a verbatim string, so the line breaks and indentation inside the literal go into
		/// the procedure text unchanged.
		/// </summary>
		[OpusDB("SelectUserList", 1340, OpusAppVer.Opus71, 3062)]
		public SP SelectUserList()
		{
			var sp = new SP("SelectUserList", OpusAppVer.Opus71, 3062, "");

			// @includeNonInteractiveUsers defaults to 0, so a call without it returns only rows
			// with IsOnlineBooking = 0; passing 1 makes the OR true for every row and returns all
			// users, still ordered by Username.
			_commandLine = @"CREATE PROCEDURE [dbo].[SelectUserlist] (@includeNonInteractiveUsers BIT = 0)
AS
    SELECT UserID,
           TS_User,
           ExternalUser_ID,
           Employee_ID,
           [FullName],
           ShortName,
           Username,
           Description,
           Active,
           RegDeletedDate,
           PersonalIdentityNumber,
           ForceUpdatePassword,
           Expires,
           ExpiryDate,
           UsePKILogin,
           EprescriptionAssistant,
           EprescriptionPrescriber,
           AnonymizedTimebook,
           SfmAdmin,
           SfmAssistant,
           Email
    FROM   [User]
    WHERE  IsOnlineBooking = 0
            OR @includeNonInteractiveUsers = 1
    ORDER  BY Username";

			sp.CommandLine = _commandLine;

			return sp;
		}

		/// <summary>
		/// Computes one effective permission value per permission entity for a user by merging the
		/// permissions of every group the user belongs to with entity defaults; AppendLine ends
		/// each line with Environment.NewLine.
		/// </summary>
		[OpusDB("SelectUserPermissionList", 1350, OpusAppVer.Opus60, 2325)]
		public SP SelectUserPermissionList()
		{
			SP _sp = new SP("SelectUserPermissionList", OpusAppVer.Opus71, 2325, ""); 

			System.Text.StringBuilder _sb = new System.Text.StringBuilder();
			_sb.AppendLine("CREATE PROCEDURE dbo.[SelectUserPermissionList]");
			_sb.AppendLine("(");
			_sb.AppendLine("    @User_ID INT");
			_sb.AppendLine(")");
			_sb.AppendLine("AS");
			_sb.AppendLine("BEGIN");
			// The table variable collects candidate rows from both steps; UserGroup stays NULL for
			// rows taken from an entity's DefaultPermission.
			_sb.AppendLine("DECLARE @TempPermissions AS TABLE");
			_sb.AppendLine("(");
			_sb.AppendLine("    PermissionEntityID INT,");
			_sb.AppendLine("    Permission INT,");
			_sb.AppendLine("    UserGroup UNIQUEIDENTIFIER");
			_sb.AppendLine(")");
			_sb.AppendLine();
			_sb.AppendLine("-- Step 1");
			_sb.AppendLine("-- Gets permissions for all the usergroups (for the specified user).");
			// Only entities whose PermissionType has PermissionOwnerType = 2 are considered, here
			// and in step 2, and only groups linked to @User_ID through lnkUserUserGroup
			// contribute rows.
			_sb.AppendLine("INSERT INTO @TempPermissions (PermissionEntityID, Permission, UserGroup)");
			_sb.AppendLine("SELECT P.PermissionEntity_ID, P.Permission, P.UserGroup_GUID");
			_sb.AppendLine("FROM Permission P");
			_sb.AppendLine("LEFT JOIN PermissionEntity PE ON P.PermissionEntity_ID = PE.PermissionEntityID");
			_sb.AppendLine("INNER JOIN lnkUserUserGroup UUG ON UUG.UserGroup_GUID = P.UserGroup_GUID");
			_sb.AppendLine("WHERE PE.PermissionType_ID IN (SELECT PermissionTypeID FROM PermissionType WHERE PermissionOwnerType = 2)");
			_sb.AppendLine("AND UUG.User_ID = @User_ID");
			_sb.AppendLine();
			_sb.AppendLine("-- Step 2");
			_sb.AppendLine("-- Gets DefaultPermissions for the entities missing from step 1. All usergroups that the user is a member of has to be included.");
			_sb.AppendLine("-- If we don't have permissions saved for all groups then we need to get the DefaultPermission as well to check if that one is higher than the other permissions.");
			// An entity gets a default row when it has no group row at all, or when its group-row
			// count differs from the user's group count. For example, a user in 3 groups with
			// saved rows for only 2 of them gets the default added and compared in step 3, while
			// an entity with rows for all 3 groups gets none.
			_sb.AppendLine("INSERT INTO @TempPermissions (PermissionEntityID, Permission, UserGroup)");
			_sb.AppendLine("SELECT PE.PermissionEntityID, PE.DefaultPermission, NULL");
			_sb.AppendLine("FROM PermissionEntity PE");
			_sb.AppendLine("WHERE PE.PermissionType_ID IN (SELECT PermissionTypeID FROM PermissionType WHERE PermissionOwnerType = 2)");
			_sb.AppendLine("AND (PE.PermissionEntityID IN ");
			_sb.AppendLine("(");
			_sb.AppendLine("    SELECT PermissionEntityID FROM @TempPermissions GROUP BY PermissionEntityID");
			_sb.AppendLine("    HAVING COUNT(*) <> (SELECT COUNT(*) FROM lnkUserUserGroup WHERE User_ID = @User_ID)");
			_sb.AppendLine(")");
			_sb.AppendLine("OR PE.PermissionEntityID NOT IN ");
			_sb.AppendLine("(");
			_sb.AppendLine("    SELECT PermissionEntityID FROM @TempPermissions");
			_sb.AppendLine("))");
			// With @User_ID = 0 this step inserts nothing, so only rows from step 1 reach step 3.
			_sb.AppendLine("AND @User_ID <> 0");
			_sb.AppendLine();
			_sb.AppendLine("-- Step 3");
			_sb.AppendLine("-- Gets the highest permission found for each entity.");
			// Taking the MAX of each masked bit and then ORing the results merges the permissions
			// bit by bit. For example, rows 5 (1|4) and 6 (2|4) give MAX(P&1)=1, MAX(P&2)=2 and
			// MAX(P&4)=4, so the result is 7. Only bits 1 through 512 are tested, so a set bit
			// above 512, such as 1024, does not appear in the result.
			_sb.AppendLine("SELECT PermissionEntityID AS PermissionEntity_ID, (MAX(Permission & 1) | MAX(Permission & 2) | MAX(Permission & 4) | MAX(Permission & 8) | MAX(Permission & 16) | MAX(Permission & 32) | MAX(Permission & 64) | MAX(Permission & 128) | MAX(Permission & 256)| MAX(Permission & 512)) AS Permission");
			_sb.AppendLine("FROM @TempPermissions ");
			// One row per entity present in the table variable; an entity with neither group rows
			// nor a qualifying default does not appear in the output.
			_sb.AppendLine("GROUP BY PermissionEntityID");
			_sb.AppendLine("ORDER BY PermissionEntityID");
			_sb.AppendLine("END");

			_sp.CommandLine = _sb.ToString();

			return _sp;
		}

		/// <summary>
		/// Reverse of SelectUserGroupUser: lists the members of one group by filtering
		/// lnkUserUserGroup on UserGroup_GUID.
		/// </summary>
		[OpusDB("SelectUserUserGroup", 1360, OpusAppVer.Opus60, 0)]
		public SP SelectUserUserGroup()
		{
			SP _sp = new SP("SelectUserUserGroup", OpusAppVer.Opus60, 0,""); 

			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.[SelectUserUserGroup] \n";
			_commandLine += "(\n";
			_commandLine += "	@UserGroupGUID [uniqueidentifier]\n";
			_commandLine += ")\n";
			_commandLine += "AS\n";
			_commandLine += "\n";
			_commandLine += "SELECT \n";
			_commandLine += "	[User_ID],\n";
			_commandLine += "	[UserGroup_GUID] \n";
			_commandLine += "FROM [lnkUserUserGroup]\n";
			_commandLine += "WHERE \n";
			_commandLine += "	[UserGroup_GUID] = @UserGroupGUID\n";

			_sp.CommandLine = _commandLine;

			return _sp;
		}


		/// <summary>
		/// Returns every user-group membership row, unfiltered and unordered.
		/// </summary>
		[OpusDB("SelectUserUserGroupList", 1370, OpusAppVer.Opus60, 0)]
		public SP SelectUserUserGroupList()
		{
			SP _sp = new SP("SelectUserUserGroupList", OpusAppVer.Opus60, 0,""); 

			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.[SelectUserUserGroupList] \n";
			_commandLine += "AS\n";
			_commandLine += "\n";
			_commandLine += "SELECT\n";
			_commandLine += "	[User_ID],\n";
			_commandLine += "	[UserGroup_GUID] \n";
			_commandLine += "FROM [lnkUserUserGroup]\n";

			_sp.CommandLine = _commandLine;

			return _sp;
		}

		/// <summary>
		/// Saves an ExternalUser row and logs password changes to PasswordHistory before
		/// overwriting the row.
		/// </summary>
		[OpusDB("UpdateExternalUser", 1380, OpusAppVer.Opus71, 2949)]
		public SP UpdateExternalUser()
		{
			var sp = new SP("UpdateExternalUser", OpusAppVer.Opus71, 2949, "");

			System.Text.StringBuilder _sb = new System.Text.StringBuilder();

			_sb.Append("CREATE PROCEDURE [dbo].[UpdateExternalUser] (@ExternalUserID  [INT], \n");
			_sb.Append("                                            @Username        [VARCHAR](50), \n");
			_sb.Append("                                            @DisplayName     [VARCHAR](50), \n");
			_sb.Append("                                            @Password        [VARCHAR](300), \n");
			_sb.Append("                                            @ADUser_ID       [VARCHAR](50), \n");
			_sb.Append("                                            @ASPUser_ID      [UNIQUEIDENTIFIER], \n");
			_sb.Append("                                            @PasswordExpires [DATETIME]) \n");
			_sb.Append("AS \n");
			// The history insert runs when no row has both this ExternalUserID and this password,
			// which covers a changed password and also an ExternalUserID with no row at all;
			// re-sending the current password adds no history entry. The insert has to come before
			// the UPDATE, because afterwards the stored password would equal @Password and the
			// check would skip it.
			_sb.Append("    IF NOT EXISTS (SELECT * \n");
			_sb.Append("                   FROM   ExternalUser \n");
			_sb.Append("                   WHERE  [ExternalUserID] = @ExternalUserID \n");
			_sb.Append("                          AND [Password] = @Password) \n");
			_sb.Append("      BEGIN \n");
			_sb.Append("          INSERT INTO PasswordHistory \n");
			_sb.Append("                      (ExternalUser_ID, \n");
			_sb.Append("                       Password, \n");
			_sb.Append("                       RegDate) \n");
			_sb.Append("          VALUES      ( @ExternalUserID, \n");
			_sb.Append("                        @Password, \n");
			_sb.Append("                        Getdate()) \n");
			_sb.Append("      END \n");
			_sb.Append(" \n");
			// The UPDATE overwrites all six columns unconditionally and has no timestamp check, so
			// the last call wins.
			_sb.Append("    UPDATE [ExternalUser] \n");
			_sb.Append("    SET    [Username] = @Username, \n");
			_sb.Append("           [DisplayName] = @DisplayName, \n");
			_sb.Append("           [Password] = @Password, \n");
			_sb.Append("           [ADUser_ID] = @ADUser_ID, \n");
			_sb.Append("           [ASPUser_ID] = @ASPUser_ID, \n");
			_sb.Append("           [PasswordExpires] = @PasswordExpires \n");
			_sb.Append("    WHERE  ( [ExternalUserID] = @ExternalUserID ) \n");
			_sb.Append(" \n");
			// Executing Selectexternaluserbyid last hands the caller a result set for the same
			// ExternalUserID.
			_sb.Append("    EXEC Selectexternaluserbyid \n");
			_sb.Append("      @ExternalUserID");
			
			sp.CommandLine = _sb.ToString();

			return sp;
		}

		/// <summary>
		/// Despite the Update prefix, the procedure inserts a new link row; it does no existence
		/// check, so calling it twice for the same pair attempts a second insert of that pair.
		/// </summary>
		[OpusDB("UpdatePermissionUserBusiness", 1400, OpusAppVer.Opus60, 0)]
		public SP UpdatePermissionUserBusiness()
		{
			SP _sp = new SP("UpdatePermissionUserBusiness", OpusAppVer.Opus60, 0,""); 

			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.[UpdatePermissionUserBusiness]\n";
			_commandLine += "(\n";
			_commandLine += "	@User_ID [int],\n";
			_commandLine += "	@Business_ID [int]\n";
			_commandLine += ")\n";
			_commandLine += "\n";
			_commandLine += "AS INSERT INTO [lnkPermissionUserBusiness] \n";
			_commandLine += "(\n";
			_commandLine += "	[User_ID],\n";
			_commandLine += "	[Business_ID]\n";
			_commandLine += ") \n";
			_commandLine += " \n";
			_commandLine += "VALUES \n";
			_commandLine += "( \n";
			_commandLine += "	@User_ID,\n";
			_commandLine += "	@Business_ID\n";
			_commandLine += ")\n";

			_sp.CommandLine = _commandLine;

			return _sp;
		}

		/// <summary>
		/// Same insert-only pattern as UpdatePermissionUserBusiness, for the user-to-employee link
		/// table.
		/// </summary>
		[OpusDB("UpdatePermissionUserEmployee", 1410, OpusAppVer.Opus60, 0)]
		public SP UpdatePermissionUserEmployee()
		{
			SP _sp = new SP("UpdatePermissionUserEmployee", OpusAppVer.Opus60, 0,""); 

			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.[UpdatePermissionUserEmployee]\n";
			_commandLine += "(\n";
			_commandLine += "	@User_ID [int],\n";
			_commandLine += "	@Employee_ID [int]\n";
			_commandLine += ")\n";
			_commandLine += "\n";
			_commandLine += "AS INSERT INTO [lnkPermissionUserEmployee] \n";
			_commandLine += "(\n";
			_commandLine += "	[User_ID],\n";
			_commandLine += "	[Employee_ID]\n";
			_commandLine += ") \n";
			_commandLine += " \n";
			_commandLine += "VALUES \n";
			_commandLine += "( \n";
			_commandLine += "	@User_ID,\n";
			_commandLine += "	@Employee_ID\n";
			_commandLine += ")\n";

			_sp.CommandLine = _commandLine;

			return _sp;
		}


		[OpusDB("UpdateUser", 1420, OpusAppVer.Opus71, 2996)]
		public SP UpdateUser()
		{
			SP _sp = new SP("UpdateUser", OpusAppVer.Opus71, 2996, ""); 

			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.[UpdateUser] \n";
			_commandLine += "(\n";
			_commandLine += "	@UserID int,\n";
			_commandLine += "	@TS_User timestamp,\n";
			_commandLine += "	@ExternalUser_ID int, \n";
			_commandLine += "	@Employee_ID int,\n";
			_commandLine += "	@FullName varchar(60),\n";
			_commandLine += "	@ShortName varchar(6),\n";
			_commandLine += "	@Username varchar(50),\n";
			_commandLine += "	@Description varchar(50),\n";
			_commandLine += "	@Active bit,\n";
			_commandLine += "	@RegDeletedDate smalldatetime = null,\n";
			_commandLine += "	@PersonalIdentityNumber varchar(30),\n";
			_commandLine += "	@ForceUpdatePassword bit,\n";
			_commandLine += "	@Expires [bit],\n";
			_commandLine += "	@ExpiryDate [datetime],\n";
			_commandLine += "	@EprescriptionAssistant bit,\n";
			_commandLine += "	@EprescriptionPrescriber bit,\n";
			_commandLine += "	@AnonymizedTimebook bit,\n";
			_commandLine += "	@SfmAdmin bit = 0,\n";
			_commandLine += "	@SfmAssistant bit = 0 )\n";
			_commandLine += "AS\n";
			_commandLine += "\n";
			_commandLine += "UPDATE [User] SET\n";
			_commandLine += "	ExternalUser_ID = @ExternalUser_ID,\n";
			_commandLine += "	Employee_ID = @Employee_ID,\n";
			_commandLine += "	FullName = @FullName, \n";
			_commandLine += "	ShortName = @ShortName, \n";
			_commandLine += "	Username = @Username, \n";
			_commandLine += "	[Description] = @Description, \n";
			_commandLine += "	Active = @Active, \n";
			_commandLine += "	RegDeletedDate = @RegDeletedDate, \n";
			_commandLine += "	PersonalIdentityNumber = @PersonalIdentityNumber, \n";
			_commandLine += "	ForceUpdatePassword = @ForceUpdatePassword, \n";
			_commandLine += "	Expires = @Expires, \n";
			_commandLine += "	ExpiryDate = @ExpiryDate, \n";
			_commandLine += "	EprescriptionAssistant = @EprescriptionAssistant, \n";
			_commandLine += "	EprescriptionPrescriber = @EprescriptionPrescriber,\n";
			_commandLine += "	AnonymizedTimebook = @AnonymizedTimebook,\n";
			_commandLine += "	SfmAdmin = @SfmAdmin, \n";
			_commandLine += "	SfmAssistant = @SfmAssistant \n";
			// The WHERE requires both UserID and the caller's TS_User timestamp to match. If the
			// row changed after it was read, the timestamp differs, zero rows are updated and this
			// procedure raises no error.
			_commandLine += "WHERE UserID = @UserID And TS_User = @TS_User\n";
			_commandLine += "\n";
			// SelectUserByID is executed for @UserID whether or not the UPDATE matched a row.
			_commandLine += "Exec SelectUserByID @UserID\n";

			_sp.CommandLine = _commandLine;

			return _sp;			 	
		}		
		
		/// <summary>
		/// Updates the name, description and expiry of one group; the GUID and timestamp parameters
		/// only select the row and are never written.
		/// </summary>
		[OpusDB("UpdateUserGroup", 1430, OpusAppVer.Opus71, 2599)]
		public SP UpdateUserGroup()
		{
			SP _sp = new SP("UpdateUserGroup", OpusAppVer.Opus71, 2599,""); 

			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.[UpdateUserGroup]\n";
			_commandLine += "(\n";
			_commandLine += "	@UserGroupGUID [uniqueidentifier],\n";
			_commandLine += "	@TS_UserGroup [timestamp],\n";
			_commandLine += "	@UserGroupName [varchar](50),\n";
			_commandLine += "	@Description [varchar](600),\n";
			_commandLine += "	@Expires [bit],\n";
			_commandLine += "	@ExpiryDate [datetime]\n";
			_commandLine += ")\n";
			_commandLine += "\n";
			_commandLine += "AS \n";
			_commandLine += "\n";
			_commandLine += "UPDATE [UserGroup] \n";
			_commandLine += "SET  \t\n";
			_commandLine += "	[UserGroupName] = @UserGroupName,\n";
			_commandLine += "	[Description] = @Description,\n";
			_commandLine += "	[Expires] = @Expires,\n";
			_commandLine += "	[ExpiryDate] = @ExpiryDate\n";
			_commandLine += "\n";
			_commandLine += "WHERE \n";
			_commandLine += "(\n";
			_commandLine += "	[UserGroupGUID] = @UserGroupGUID And\n";
			// As with UpdateUser, a stale @TS_UserGroup matches no row, so nothing changes and no
			// error is raised here. SelectUserGroupById then runs either way and returns the group
			// row as stored.
			_commandLine += "	[TS_UserGroup] = @TS_UserGroup\n";
			_commandLine += ")\n";
			_commandLine += "\n";
			_commandLine += "exec SelectUserGroupById @UserGroupGUID\n";

			_sp.CommandLine = _commandLine;

			return _sp;			 	
		}		
    }
}
