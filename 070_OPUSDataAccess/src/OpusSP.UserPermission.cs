/*
 * Builds the SQL Server scripts for the stored procedures behind user permissions, user groups,
 * group membership, user-to-business and user-to-employee links, external users with their
 * password history, and the Permission, PermissionEntity, PermissionEntityGroup and PermissionType
 * lookups. Each method starts a new SP with a procedure name and version, builds one CREATE
 * PROCEDURE text, stores it in CommandLine and returns the SP without running anything. Most
 * methods build that text in the shared _commandLine field, clearing it first; InsertExternalUser
 * uses a local StringBuilder instead. Several procedures execute others (SelectPermissionByID,
 * SelectUserGroupById, SelectExternalUserById) to return the affected row, so those procedures
 * must exist in the database by the time the calling procedure runs.
 */
using OPUS.Main;

namespace OPUS.DataAccess
{
	internal partial class OpusSP
	{
		/// <summary>
		/// Deletes an existing application or business level permission for a user.
		/// </summary>
		[OpusDB("DeletePermissionUserBusiness", 1040, OpusAppVer.Opus60)]
		public SP DeletePermissionUserBusiness()
		{
			// The name passed to SP, the name in the OpusDB attribute and the name after CREATE
			// PROCEDURE are the same in every method here. This script removes only the link row
			// whose user and business both match. A pair that is not linked affects no rows and
			// raises no error.
			SP s = new SP("DeletePermissionUserBusiness", OpusAppVer.Opus60);
			// _commandLine is shared by the methods of this partial class. Clearing it before
			// appending keeps text from the previously built procedure out of this script.
			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.[DeletePermissionUserBusiness] \n";
			_commandLine += "(\n";
			_commandLine += "	@User_ID [int],\n";
			_commandLine += "	@Business_ID [int]\n";
			_commandLine += ")\n";
			_commandLine += "AS\n";
			_commandLine += "\n";
			_commandLine += "DELETE FROM [lnkPermissionUserBusiness]\n";
			_commandLine += "WHERE \n";
			_commandLine += "	[User_ID] = @User_ID And\n";
			_commandLine += "	[Business_ID] = @Business_ID\n";
			s.CommandLine = _commandLine;
			return s;
		}

		/// <summary>
		/// Deletes an existing application or employee level permission for a user.
		/// </summary>
		[OpusDB("DeletePermissionUserEmployee", 1050, OpusAppVer.Opus60)]
		public SP DeletePermissionUserEmployee()
		{
			// Same shape as the business variant, but against the user-employee link table. Both
			// keys must match, so the user's links to other employees stay in place.
			SP s = new SP("DeletePermissionUserEmployee", OpusAppVer.Opus60);
			_commandLine = "";
			// The tab before CREATE is only leading whitespace in the script text.
			_commandLine += "	CREATE PROCEDURE dbo.[DeletePermissionUserEmployee] \n";
			_commandLine += "(\n";
			_commandLine += "	@User_ID [int],\n";
			_commandLine += "	@Employee_ID [int]\n";
			_commandLine += ")\n";
			_commandLine += "AS\n";
			_commandLine += "\n";
			_commandLine += "DELETE FROM [lnkPermissionUserEmployee]\n";
			_commandLine += "WHERE \n";
			_commandLine += "	[User_ID] = @User_ID And\n";
			_commandLine += "	[Employee_ID] = @Employee_ID	\n";
			s.CommandLine = _commandLine;
			return s;
		}

		/// <summary>
		/// Deletes an existing User Group.
		/// </summary>
		[OpusDB("DeleteUserGroup", 1060, OpusAppVer.Opus60)]
		public SP DeleteUserGroup()
		{
			// Deletes a group row only when both its GUID and its timestamp match the caller's
			// values.
			SP s = new SP("DeleteUserGroup", OpusAppVer.Opus60);
			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.[DeleteUserGroup] \n";
			_commandLine += "(\n";
			_commandLine += "	@UserGroupGUID [uniqueidentifier],\n";
			_commandLine += "	@TS_UserGroup [timestamp]\n";
			_commandLine += ")\n";
			_commandLine += "AS\n";
			_commandLine += "\n";
			_commandLine += "DELETE FROM [UserGroup]\n";
			_commandLine += "WHERE \n";
			// Because the timestamp is part of the filter, a group changed after the caller read
			// it no longer matches. Zero rows are then deleted, and a caller can only tell from an
			// affected row count of zero.
			_commandLine += "	[UserGroupGUID] = @UserGroupGUID AND\n";
			_commandLine += "	[TS_UserGroup] = @TS_UserGroup\n";
			s.CommandLine = _commandLine;
			return s;
		}

		/// <summary>
		/// Deletes the Member from the User Group.
		/// </summary>
		[OpusDB("DeleteUserUserGroup", 1070, OpusAppVer.Opus60)]
		public SP DeleteUserUserGroup()
		{
			// Removes one membership link; the group row and the user are untouched. The parameter
			// order here is group GUID then user, the reverse of InsertUserUserGroup.
			SP s = new SP("DeleteUserUserGroup", OpusAppVer.Opus60);
			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.[DeleteUserUserGroup] \n";
			_commandLine += "(\n";
			_commandLine += "	@UserGroup_GUID [uniqueidentifier],\n";
			_commandLine += "	@User_ID [int]\n";
			_commandLine += ")\n";
			_commandLine += "AS\n";
			_commandLine += "\n";
			_commandLine += "DELETE FROM [lnkUserUserGroup]\n";
			_commandLine += "WHERE \n";
			_commandLine += "	[UserGroup_GUID] = @UserGroup_GUID And\n";
			_commandLine += "	[User_ID] = @User_ID\n";
			s.CommandLine = _commandLine;
			return s;
		}

		/// <summary>
		/// Inserts a new external user and records its password in the password history.
		/// </summary>
		[OpusDB("InsertExternalUser", 1080, OpusAppVer.Opus71, 2949, OPUS.Main.OpusBuild.General)]
		public SP InsertExternalUser()
		{
            // The extra number in the SP constructor repeats the one in the OpusDB attribute. This
            // method writes to a local StringBuilder, so the shared _commandLine field keeps
            // whatever text it last held.
            SP s = new SP("InsertExternalUser", OpusAppVer.Opus71, 2949);
			System.Text.StringBuilder sb = new System.Text.StringBuilder();
            sb.Append("CREATE PROCEDURE [dbo].[InsertExternalUser] (@Username        [VARCHAR](50), \n");
			sb.Append("                                            @DisplayName     [VARCHAR](50), \n");
			// @Password is up to 300 characters and is written unchanged into both ExternalUser
			// and PasswordHistory, so both tables store whatever form the caller passes.
			sb.Append("                                            @Password        [VARCHAR](300), \n");
			sb.Append("                                            @ADUser_ID       [VARCHAR](50), \n");
			sb.Append("                                            @ASPUser_ID      [UNIQUEIDENTIFIER], \n");
            sb.Append("                                            @PasswordExpires [DATETIME]) \n");
			sb.Append("AS \n");
			// @ID carries the new ExternalUser key to the history insert and to the final select.
			sb.Append("    DECLARE @ID INT \n");
			sb.Append(" \n");
			sb.Append("    INSERT INTO [ExternalUser] \n");
			sb.Append("                ([Username], \n");
			sb.Append("                 [DisplayName], \n");
			sb.Append("                 [Password], \n");
			sb.Append("                 [ADUser_ID], \n");
			sb.Append("                 [ASPUser_ID], \n");
			sb.Append("                 [PasswordExpires]) \n");
			sb.Append("    VALUES      ( @Username, \n");
			sb.Append("                  @DisplayName, \n");
			sb.Append("                  @Password, \n");
			sb.Append("                  @ADUser_ID, \n");
			sb.Append("                  @ASPUser_ID, \n");
			sb.Append("                  @PasswordExpires ) \n");
			sb.Append(" \n");
			// @@IDENTITY reads the identity value the ExternalUser insert just generated in this
			// session. The history row and the returned row both key on it, so that insert must
			// stay directly before this line.
			sb.Append("    SET @ID = @@IDENTITY \n");
			sb.Append(" \n");
			// The starting password is recorded in PasswordHistory with the server's current time
			// as RegDate, so an account's history begins with the password it was created with.
			sb.Append("    INSERT INTO PasswordHistory \n");
			sb.Append("                (ExternalUser_ID, \n");
			sb.Append("                 Password, \n");
			sb.Append("                 RegDate) \n");
			sb.Append("    VALUES      ( @ID, \n");
			sb.Append("                  @Password, \n");
			sb.Append("                  Getdate()) \n");
			sb.Append(" \n");
			// Runs SelectExternalUserById with the new ID passed by position, so the caller
			// receives the inserted user as the result set. That procedure's column list has no
			// PasswordExpires, so the returned row lacks the expiry that was just stored.
			sb.Append("    EXEC Selectexternaluserbyid \n");
			sb.Append("      @ID");

            s.CommandLine = sb.ToString();
            return s;
		}

		/// <summary>
		/// Inserts a link between a user and a business entity.
		/// </summary>
		[OpusDB("InsertPermissionUserBusiness", 1100, OpusAppVer.Opus60)]
		public SP InsertPermissionUserBusiness()
		{
			// Adds one user-business link. DeletePermissionUserBusiness with the same two IDs
			// removes it, and SelectPermissionBusinessUser lists these rows per business.
			SP s = new SP("InsertPermissionUserBusiness", OpusAppVer.Opus60);
			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.[InsertPermissionUserBusiness]\n";
			_commandLine += "(\n";
			_commandLine += "	@User_ID [int],\n";
			_commandLine += "	@Business_ID [int]\n";
			_commandLine += ")\n";
			_commandLine += "\n";
			// The body is a single INSERT, so it follows AS directly with no BEGIN or END.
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
			s.CommandLine = _commandLine;
			return s;
		}

		/// <summary>
		/// Inserts a link between a user and an employee entity.
		/// </summary>
		[OpusDB("InsertPermissionUserEmployee", 1110, OpusAppVer.Opus60)]
		public SP InsertPermissionUserEmployee()
		{
			// Employee counterpart of InsertPermissionUserBusiness. DeletePermissionUserEmployee
			// removes the row, and SelectPermissionEmployeeUser lists these rows per employee.
			SP s = new SP("InsertPermissionUserEmployee", OpusAppVer.Opus60);
			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.[InsertPermissionUserEmployee]\n";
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
			s.CommandLine = _commandLine;
			return s;
		}

		/// <summary>
		/// Inserts a new User Group.
		/// </summary>
		[OpusDB("InsertUserGroup", 1120, OpusAppVer.Opus71, 2599)]
		public SP InsertUserGroup()
		{
            // The caller supplies the group's GUID rather than the database generating a key, so
            // the same value can fetch the new row straight after the insert. @Expires and
            // @ExpiryDate are stored exactly as given; the script does not check one against the
            // other.
            SP s = new SP("InsertUserGroup", OpusAppVer.Opus71, 2599);
			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.[InsertUserGroup]\n";
			_commandLine += "(\n";
			_commandLine += "	@UserGroupGUID uniqueidentifier,\n";
			_commandLine += "	@UserGroupName [varchar](50),\n";
			_commandLine += "	@Description [varchar](600),\n";
			_commandLine += "	@Expires [bit],\n";
			_commandLine += "	@ExpiryDate [datetime]\n";
			_commandLine += ")\n";
			_commandLine += "\n";
			_commandLine += "AS INSERT INTO [UserGroup] \n";
			_commandLine += "(\n";
			_commandLine += "	[UserGroupGUID],\n";
			_commandLine += "	[UserGroupName],\n";
			_commandLine += "	[Description],\n";
			_commandLine += "	[Expires],\n";
			_commandLine += "	[ExpiryDate]\n";
			_commandLine += ") \n";
			_commandLine += " \n";
			_commandLine += "VALUES \n";
			_commandLine += "( \n";
			_commandLine += "	@UserGroupGUID,\n";
			_commandLine += "	@UserGroupName,\n";
			_commandLine += "	@Description,\n";
			_commandLine += "	@Expires,\n";
			_commandLine += "	@ExpiryDate\n";
			_commandLine += ")\n";
			_commandLine += "\n";
			// Returns the inserted group by running SelectUserGroupById with the caller's GUID.
			// That procedure's result set is what the caller reads back.
			_commandLine += "exec SelectUserGroupById @UserGroupGUID\n";
			_commandLine += "\n";
			s.CommandLine = _commandLine;
			return s;
		}

		/// <summary>
		/// Inserts a new Member to the User Group.
		/// </summary>
		[OpusDB("InsertUserUserGroup", 1130, OpusAppVer.Opus60)]
		public SP InsertUserUserGroup()
		{
			// Adds a user to a group. The parameters here are user then group GUID, the reverse of
			// DeleteUserUserGroup, which matters to any caller that binds parameters by position.
			SP s = new SP("InsertUserUserGroup", OpusAppVer.Opus60);
			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.[InsertUserUserGroup]\n";
			_commandLine += "(\n";
			_commandLine += "	@User_ID [int],\n";
			_commandLine += "	@UserGroup_GUID [uniqueidentifier]\n";
			_commandLine += ")\n";
			_commandLine += "\n";
			_commandLine += "AS INSERT INTO [lnkUserUserGroup] \n";
			_commandLine += "(\n";
			_commandLine += "	[User_ID],\n";
			_commandLine += "	[UserGroup_GUID]\n";
			_commandLine += ") \n";
			_commandLine += " \n";
			_commandLine += "VALUES \n";
			_commandLine += "( \n";
			_commandLine += "	@User_ID,\n";
			_commandLine += "	@UserGroup_GUID\n";
			_commandLine += ")\n";
			s.CommandLine = _commandLine;
			return s;
		}

		/// <summary>
		/// selects an external user by the primary key (int)
		/// </summary>
		[OpusDB("SelectExternalUserById", 1140, OpusAppVer.Opus60)]
		public SP SelectExternalUserById()
		{
			// Returns the rows whose ExternalUserID equals the argument, or an empty result for an
			// unknown ID. Its columns omit PasswordExpires, FailedLogins and PKIData, which other
			// external-user selects return. InsertExternalUser executes this procedure to return
			// its new row.
			SP s = new SP("SelectExternalUserById", OpusAppVer.Opus60);
			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.[SelectExternalUserById] \n";
			_commandLine += "(\n";
			_commandLine += "	@ExternalUserID [int]\n";
			_commandLine += ")\n";
			_commandLine += "AS\n";
			_commandLine += "\n";
			_commandLine += "SELECT \n";
			_commandLine += "	[ExternalUserID],\n";
			_commandLine += "	[Username], \n";
			_commandLine += "	[DisplayName], \n";
			_commandLine += "	[Password], \n";
			_commandLine += "	[ADUser_ID], \n";
			_commandLine += "	[ASPUser_ID] \n";
			_commandLine += "FROM [ExternalUser]\n";
			_commandLine += "WHERE \n";
			_commandLine += "	[ExternalUserID] = @ExternalUserID\n";
			s.CommandLine = _commandLine;
			return s;
		}

		/// <summary>
		/// selects the external user linked to a user, by the user's ID
		/// </summary>
		[OpusDB("SelectExternalUserByUser", 1150, OpusAppVer.Opus62, 1628)]
		public SP SelectExternalUserByUser()
		{
			// Finds the external user through the ExternalUser_ID column of the User row. If no
			// User has that ID, or its ExternalUser_ID is NULL, the comparison is never true and
			// no row is returned.
			SP s = new SP("SelectExternalUserByUser", OpusAppVer.Opus62, 1628);
			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.[SelectExternalUserByUser] \n";
			_commandLine += "(\n";
			_commandLine += "	@UserID [int]\n";
			_commandLine += ")\n";
			_commandLine += "AS\n";
			_commandLine += "\n";
			_commandLine += "SELECT \n";
			_commandLine += "	[ExternalUserID], \n";
			_commandLine += "	[Username], \n";
			_commandLine += "	[DisplayName], \n";
			_commandLine += "	[Password], \n";
			_commandLine += "	[ADUser_ID], \n";
			_commandLine += "	[ASPUser_ID], \n";
			_commandLine += "	[PasswordExpires] \n";
			_commandLine += "FROM [ExternalUser]\n";
			_commandLine += "WHERE \n";
			// This is a scalar subquery, so SQL Server raises an error if more than one User row
			// matches @UserID.
			_commandLine += "	[ExternalUserID] =(SELECT [ExternalUser_ID] FROM [User] WHERE [UserId] = @UserID)\n";
			s.CommandLine = _commandLine;
			return s;
		}

        /// <summary>
        /// Selects external users by Username and returns the widest column set of the
        /// external-user queries, adding FailedLogins and PKIData. Whether the match is case
        /// sensitive depends on the column's collation, not on this script.
        /// </summary>
        [OpusDB("SelectExternalUserByUserName", 1160, OpusAppVer.Opus71, 2175)]
        public SP SelectExternalUserByUserName()
        {
            SP s = new SP("SelectExternalUserByUserName", OpusAppVer.Opus71, 2175);
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.[SelectExternalUserByUserName] \n";
            _commandLine += "(\n";
            _commandLine += "	@UserName varchar(50)\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "\n";
            _commandLine += "SELECT \n";
            _commandLine += "	[ExternalUserID], \n";
            _commandLine += "	[Username], \n";
            _commandLine += "	[DisplayName], \n";
            _commandLine += "	[Password], \n";
            _commandLine += "	[ADUser_ID], \n";
            _commandLine += "	[ASPUser_ID], \n";
            _commandLine += "	[PasswordExpires], \n";
            _commandLine += "	[FailedLogins], \n";
            _commandLine += "	[PKIData] \n";
            _commandLine += "FROM [ExternalUser]\n";
            _commandLine += "WHERE \n";
            _commandLine += "	[Username] = @UserName\n";
            s.CommandLine = _commandLine;
            return s;
        }

		/// <summary>
		/// listselects all the external users
		/// </summary>
		[OpusDB("SelectExternalUserList", 1170, OpusAppVer.Opus62, 1628)]
		public SP SelectExternalUserList()
		{
			// Takes no parameters and returns every external user, sorted by Username. It has the
			// same columns as SelectExternalUserByUser.
			SP s = new SP("SelectExternalUserList", OpusAppVer.Opus62, 1628);
			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.[SelectExternalUserList] \n";
			_commandLine += "AS\n";
			_commandLine += "\n";
			_commandLine += "SELECT\n";
			_commandLine += "	[ExternalUserID], \n";
			_commandLine += "	[Username], \n";
			_commandLine += "	[DisplayName], \n";
			_commandLine += "	[Password], \n";
			_commandLine += "	[ADUser_ID], \n";
			_commandLine += "	[ASPUser_ID], \n";
			_commandLine += "	[PasswordExpires] \n";
			_commandLine += "FROM [ExternalUser]\n";
			_commandLine += "ORDER BY [Username]\n";
			s.CommandLine = _commandLine;
			return s;
		}


		/// <summary>
		/// Method that actually updates the specified Permission record in the database Permission table.;Returns the updated Permission.
		/// </summary>
		[OpusDB("UpdatePermission", 1174, OpusAppVer.Opus60)]
		public SP UpdatePermission()
		{
			// Overwrites every column except PermissionID with the values passed in. A caller
			// changing one field must resend the current values of the others, or they are
			// replaced, including with NULL.
			SP s = new SP("UpdatePermission", OpusAppVer.Opus60);
			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.[UpdatePermission]\n";
			_commandLine += "(\n";
			_commandLine += "	@PermissionID [int],\n";
			_commandLine += "	@PermissionEntity_ID [int],\n";
			_commandLine += "	@UserGroup_GUID [uniqueidentifier],\n";
			_commandLine += "	@Employee_ID [int],\n";
			_commandLine += "	@Business_ID [int],\n";
			_commandLine += "	@Application_ID [int],\n";
			_commandLine += "	@Permission [smallint]\n";
			_commandLine += ")\n";
			_commandLine += "AS \n";
			_commandLine += "UPDATE [Permission] \n";
			_commandLine += "SET  	\n";
			_commandLine += "	[PermissionEntity_ID] = @PermissionEntity_ID,\n";
			_commandLine += "	[UserGroup_GUID] = @UserGroup_GUID,\n";
			_commandLine += "	[Employee_ID] = @Employee_ID,\n";
			_commandLine += "	[Business_ID] = @Business_ID,\n";
			_commandLine += "	[Application_ID] = @Application_ID,\n";
			_commandLine += "	[Permission] = @Permission\n";
			_commandLine += "WHERE \n";
			_commandLine += "(\n";
			_commandLine += "	[PermissionID] = @PermissionID\n";
			_commandLine += ")\n";
			// Returns the updated row through SelectPermissionByID. If no row had that
			// PermissionID, the update touches nothing and this select returns an empty result.
			_commandLine += "exec SelectPermissionByID @PermissionID\n";
			s.CommandLine = _commandLine;
			return s;
		}

		/// <summary>
		/// Method that selects the Permission records whose permission type has owner type 1, 3 or 4.
		/// </summary>
		[OpusDB("SelectPermissionList", 1175, OpusAppVer.Opus60)]
		public SP SelectPermissionList()
		{
			// The inner joins keep only permissions whose entity and permission type both exist,
			// then filter on the type's owner type. For example, a permission whose entity's type
			// has owner type 6 is left out here and appears in SelectPermissionLicenseList
			// instead.
			SP s = new SP("SelectPermissionList", OpusAppVer.Opus60);
			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.[SelectPermissionList] \n";
			_commandLine += "AS\n";
			_commandLine += "SELECT\n";
			_commandLine += "	[PermissionID],\n";
			_commandLine += "	[PermissionEntity_ID],\n";
			_commandLine += "	[UserGroup_GUID],\n";
			_commandLine += "	[Employee_ID],\n";
			_commandLine += "	[Business_ID],\n";
			_commandLine += "	[Application_ID],\n";
			_commandLine += "	[Permission] \n";
			_commandLine += "FROM [Permission] P\n";
			_commandLine += "JOIN [PermissionEntity] PE ON PE.[PermissionEntityID] =  P.[PermissionEntity_ID]\n";
			_commandLine += "JOIN [PermissionType] PET ON PE.[PermissionType_ID] =  PET.[PermissionTypeID]\n";
			_commandLine += "WHERE PET.PermissionOwnerType IN (1, 3, 4)\n";
			s.CommandLine = _commandLine;
			return s;
		}

        /// <summary>
        /// Method that selects the Permission records whose permission type has owner type 6, 7 or 8.
        /// </summary>
        [OpusDB("SelectPermissionLicenseList", 1295, OpusAppVer.Opus60)]
        public SP SelectPermissionLicenseList()
        {
            // Same query as SelectPermissionList, with owner types 6, 7 and 8 and unbracketed
            // identifiers. The two lists do not overlap, and owner types 2 and 5 are in neither.
            SP s = new SP("SelectPermissionLicenseList", OpusAppVer.Opus60);
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.SelectPermissionLicenseList\n";
            _commandLine += "AS\n";
            _commandLine += "SELECT\n";
            _commandLine += "	PermissionID,\n";
            _commandLine += "	PermissionEntity_ID,\n";
            _commandLine += "	UserGroup_GUID,\n";
            _commandLine += "	Employee_ID,\n";
            _commandLine += "	Business_ID,\n";
            _commandLine += "	Application_ID,\n";
            _commandLine += "	Permission\n";
            _commandLine += "FROM Permission P\n";
            _commandLine += "JOIN PermissionEntity PE ON PE.PermissionEntityID =  P.PermissionEntity_ID\n";
            _commandLine += "JOIN PermissionType PET ON PE.PermissionType_ID =  PET.PermissionTypeID\n";
            _commandLine += "WHERE PET.PermissionOwnerType IN (6, 7, 8)\n";
            s.CommandLine = _commandLine;
            return s;
        }

		/// <summary>
		/// Method that actually deletes the specified Permission record from the database Permission table.
		/// </summary>
		[OpusDB("DeletePermission", 1176, OpusAppVer.Opus60)]
		public SP DeletePermission()
		{
			// Deletes by key alone, with no timestamp check like DeleteUserGroup's, so a row
			// changed since the caller read it is still removed. An unknown ID deletes nothing.
			SP s = new SP("DeletePermission", OpusAppVer.Opus60);
			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.[DeletePermission] \n";
			_commandLine += "(\n";
			_commandLine += "	@PermissionID [int]\n";
			_commandLine += ")\n";
			_commandLine += "AS\n";
			_commandLine += "\n";
			_commandLine += "DELETE FROM [Permission]\n";
			_commandLine += "WHERE \n";
			_commandLine += "	[PermissionID] = @PermissionID\n";
			s.CommandLine = _commandLine;
			return s;
		}

		/// <summary>
		/// Method that actually inserts a Permission record in the database Permission table; Returns the inserted Permission.
		/// </summary>
		[OpusDB("InsertPermission", 1177, OpusAppVer.Opus60)]
		public SP InsertPermission()
		{
			// The key is generated by the database, so there is no @PermissionID parameter. Every
			// owner column (group GUID, employee, business, application) is inserted exactly as
			// passed.
			SP s = new SP("InsertPermission", OpusAppVer.Opus60);
			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.[InsertPermission]\n";
			_commandLine += "(\n";
			_commandLine += "	@PermissionEntity_ID [int],\n";
			_commandLine += "	@UserGroup_GUID [uniqueidentifier],\n";
			_commandLine += "	@Employee_ID [int],\n";
			_commandLine += "	@Business_ID [int],\n";
			_commandLine += "	@Application_ID [int],\n";
			_commandLine += "	@Permission [smallint]\n";
			_commandLine += ")\n";
			_commandLine += "AS INSERT INTO [Permission] \n";
			_commandLine += "(\n";
			_commandLine += "	[PermissionEntity_ID],\n";
			_commandLine += "	[UserGroup_GUID],\n";
			_commandLine += "	[Employee_ID],\n";
			_commandLine += "	[Business_ID],\n";
			_commandLine += "	[Application_ID],\n";
			_commandLine += "	[Permission]\n";
			_commandLine += ") \n";
			_commandLine += "VALUES \n";
			_commandLine += "( \n";
			_commandLine += "	@PermissionEntity_ID,\n";
			_commandLine += "	@UserGroup_GUID,\n";
			_commandLine += "	@Employee_ID,\n";
			_commandLine += "	@Business_ID,\n";
			_commandLine += "	@Application_ID,\n";
			_commandLine += "	@Permission\n";
			_commandLine += ")\n";
			// @@Identity is read directly after the INSERT to fetch the row just created. Any
			// identity-generating statement placed between them would change which row is
			// returned.
			_commandLine += "exec SelectPermissionByID @@Identity\n";
			s.CommandLine = _commandLine;
			return s;
		}

		/// <summary>
		/// Method that selects the Permissions in the database Permission table for a particular owner type and ID or group GUID.; Returns the matching Permissions.
		/// </summary>
		[OpusDB("SelectPermissionByGroupID", 1178, OpusAppVer.Opus60)]
		public SP SelectPermissionByGroupID()
		{
			// @ID defaults to -1 and @GUID also has a default, so a caller passes only the value
			// that matters for the chosen owner type. Each WHERE clause applies its test only when
			// @PermissionOwnerType equals that clause's type; for any other type the clause is
			// simply true.
			SP s = new SP("SelectPermissionByGroupID", OpusAppVer.Opus60);
			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.[SelectPermissionByGroupID] \n";
			_commandLine += "(\n";
			_commandLine += "	@PermissionOwnerType [int],\n";
			_commandLine += "	@ID [int] = -1,\n";
			_commandLine += "	@GUID [uniqueidentifier] = ''\n";
			_commandLine += ")\n";
			_commandLine += "AS\n";
			_commandLine += "SELECT \n";
			_commandLine += "	[PermissionID],\n";
			_commandLine += "	[PermissionEntity_ID],\n";
			_commandLine += "	[UserGroup_GUID],\n";
			_commandLine += "	[Employee_ID],\n";
			_commandLine += "	[Business_ID],\n";
			_commandLine += "	[Application_ID],\n";
			_commandLine += "	[Permission] \n";
			_commandLine += "FROM [Permission]\n";
			_commandLine += "WHERE \n";
			// Tracing owner type 3 with @ID 12: the first, second and fourth clauses are true
			// because 3 differs from 1, 2 and 4, so only Business_ID = 12 filters. Owner type 1
			// keeps rows with any Application_ID and ignores @ID and @GUID. A type outside 1 to 4
			// makes every clause true and returns all rows.
			_commandLine += "	([Application_ID] IS NOT NULL  OR @PermissionOwnerType != 1) AND\n";
			_commandLine += "	([UserGroup_GUID] = @GUID  OR @PermissionOwnerType != 2) AND\n";
			_commandLine += "	([Business_ID] = @ID  OR @PermissionOwnerType != 3) AND\n";
			_commandLine += "	([Employee_ID] = @ID  OR @PermissionOwnerType != 4)\n";
			s.CommandLine = _commandLine;
			return s;
		}

		/// <summary>
		/// Method that selects a specified Permission in the database Permission table by particular PermissionID; Returns the specified Permission.
		/// </summary>
		[OpusDB("SelectPermissionByID", 1179, OpusAppVer.Opus60)]
		public SP SelectPermissionByID()
		{
			// Returns at most the rows with this PermissionID. InsertPermission and
			// UpdatePermission execute it to return their row, so changing its column list changes
			// what those procedures return.
			SP s = new SP("SelectPermissionByID", OpusAppVer.Opus60);
			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.[SelectPermissionByID] \n";
			_commandLine += "(\n";
			_commandLine += "	@PermissionID [int]\n";
			_commandLine += ")\n";
			_commandLine += "AS\n";
			_commandLine += "SELECT \n";
			_commandLine += "	[PermissionID],\n";
			_commandLine += "	[PermissionEntity_ID],\n";
			_commandLine += "	[UserGroup_GUID],\n";
			_commandLine += "	[Employee_ID],\n";
			_commandLine += "	[Business_ID],\n";
			_commandLine += "	[Application_ID],\n";
			_commandLine += "	[Permission] \n";
			_commandLine += "FROM [Permission]\n";
			_commandLine += "WHERE \n";
			_commandLine += "	[PermissionID] = @PermissionID\n";
			s.CommandLine = _commandLine;
			return s;
		}

		/// <summary>
		/// SelectPermissionBusinessUser.; Returns the PermissionBusinessUser records of a business
		/// </summary>
		[OpusDB("SelectPermissionBusinessUser", 1180, OpusAppVer.Opus60)]
		public SP SelectPermissionBusinessUser()
		{
			// Lists the users linked to one business, reading the link table written by
			// InsertPermissionUserBusiness. An unlinked business gives an empty result.
			SP s = new SP("SelectPermissionBusinessUser", OpusAppVer.Opus60);
			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.[SelectPermissionBusinessUser] \n";
			_commandLine += "(\n";
			_commandLine += "	@Business_ID [int]\n";
			_commandLine += ")\n";
			_commandLine += "AS\n";
			_commandLine += "\n";
			_commandLine += "SELECT \n";
			_commandLine += "	[User_ID],\n";
			_commandLine += "	[Business_ID] \n";
			_commandLine += "FROM [lnkPermissionUserBusiness]\n";
			_commandLine += "WHERE \n";
			_commandLine += "	[Business_ID] = @Business_ID\n";
			s.CommandLine = _commandLine;
			return s;
		}

		/// <summary>
		/// SelectPermissionEmployeeUser.
		/// </summary>
		[OpusDB("SelectPermissionEmployeeUser", 1190, OpusAppVer.Opus60)]
		public SP SelectPermissionEmployeeUser()
		{
			// Lists the users linked to one employee, reading the link table written by
			// InsertPermissionUserEmployee.
			SP s = new SP("SelectPermissionEmployeeUser", OpusAppVer.Opus60);
			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.[SelectPermissionEmployeeUser] \n";
			_commandLine += "(\n";
			_commandLine += "	@Employee_ID [int]\n";
			_commandLine += ")\n";
			_commandLine += "AS\n";
			_commandLine += "\n";
			_commandLine += "SELECT \n";
			_commandLine += "	[User_ID],\n";
			_commandLine += "	[Employee_ID] \n";
			_commandLine += "FROM [lnkPermissionUserEmployee]\n";
			_commandLine += "WHERE \n";
			_commandLine += "	[Employee_ID] = @Employee_ID\n";
			s.CommandLine = _commandLine;
			return s;
		}

		/// <summary>
		/// SelectPermissionEntityGroupList.
		/// </summary>
		[OpusDB("SelectPermissionEntityGroupList", 1200, OpusAppVer.Opus60)]
		public SP SelectPermissionEntityGroupList()
		{
			// Returns all entity groups in SortOrder. Rows with equal SortOrder have no defined
			// order among themselves.
			SP s = new SP("SelectPermissionEntityGroupList", OpusAppVer.Opus60);
			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.[SelectPermissionEntityGroupList] \n";
			_commandLine += "AS\n";
			_commandLine += "\n";
			_commandLine += "SELECT\n";
			_commandLine += "	[PermissionEntityGroupID],\n";
			_commandLine += "	[Name],\n";
			_commandLine += "	[ModuleID],\n";
			_commandLine += "	[SortOrder] \n";
			_commandLine += "FROM [PermissionEntityGroup]\n";
			_commandLine += "ORDER BY [SortOrder]		\n";
			s.CommandLine = _commandLine;
			return s;
		}

		/// <summary>
		/// Method that selects the PermissionEntity records in the PermissionEntity table, optionally filtered by owner type;Returns a collection with the matching PermissionEntity records.
		/// </summary>
		[OpusDB("SelectPermissionEntityList", 1210, OpusAppVer.Opus60)]
		public SP SelectPermissionEntityList()
		{
			// @PermissionOwnerType defaults to 0, which acts as "no filter". For example, passing
			// 3 returns only entities whose permission type has owner type 3, while passing
			// nothing returns every entity whose type exists.
			SP s = new SP("SelectPermissionEntityList", OpusAppVer.Opus60);
			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.[SelectPermissionEntityList] \n";
			_commandLine += "(\n";
			_commandLine += "	@PermissionOwnerType int = 0\n";
			_commandLine += ")\n";
			_commandLine += "AS\n";
			_commandLine += "SELECT\n";
			_commandLine += "	[PermissionEntityID],\n";
			_commandLine += "	[PermissionType_ID],\n";
			_commandLine += "	[PermissionEntityGroup_ID],\n";
			_commandLine += "	[Name],\n";
			_commandLine += "	[Description],\n";
			_commandLine += "	[DefaultPermission],\n";
			_commandLine += "	[SortOrder] \n";
			_commandLine += "FROM [PermissionEntity]\n";
            // The OR with 0 makes the subquery return every PermissionTypeID when no owner type is
            // given. Entities whose PermissionType_ID has no row in PermissionType are excluded
            // either way.
            _commandLine += "WHERE [PermissionType_ID] IN (SELECT  [PermissionTypeID] FROM [PermissionType] WHERE [PermissionOwnerType] = @PermissionOwnerType OR @PermissionOwnerType = 0)\n";
			_commandLine += "ORDER BY [SortOrder]\n";
			s.CommandLine = _commandLine;
			return s;
		}

		/// <summary>
		/// Method that selects all the PermissionType records in the PermissionType table;Returns a collection with all the PermissionType records of the PermissionType table.
		/// </summary>
		[OpusDB("SelectPermissionTypeList", 1250, OpusAppVer.Opus60)]
		public SP SelectPermissionTypeList()
		{
			// Returns every permission type with its code and owner type. There is no ORDER BY, so
			// SQL Server does not guarantee the row order.
			SP s = new SP("SelectPermissionTypeList", OpusAppVer.Opus60);
			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.[SelectPermissionTypeList] \n";
			_commandLine += "AS\n";
			_commandLine += "\n";
			_commandLine += "SELECT\n";
			_commandLine += "	[PermissionTypeID],\n";
			_commandLine += "	[PermissionCode],\n";
			_commandLine += "	[PermissionOwnerType] \n";
			_commandLine += "FROM [PermissionType]		\n";
			s.CommandLine = _commandLine;
			return s;
		}
	}
}
