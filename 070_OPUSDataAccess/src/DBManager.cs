using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Globalization;
using System.IO;
using OPUS.General;
using OPUS.Main;

namespace OPUS.DataAccess
{
	/// <summary>
	/// The database manager the programs and the server facade call: checks, creates and upgrades
	/// the OPUS database for a program version and build, runs conversions, export and import,
	/// backup checks and SQL login administration. The login names the server and database.
	/// </summary>
	public partial class DBManager
	{
		#region Result and role enumerations

		public enum SQLServerRole
		{
			sysadmin = 1,
			serveradmin,
			securityadmin,
			processadmin,
			setupadmin,
			bulkadmin,
			diskadmin,
			dbcreator,
			@public
		}

		public enum SQLDatabaseRole
		{
			db_owner = 1,
			dbOwner = db_owner,
			db_datareader,
			db_datawriter,
			db_ddladmin,
			opus_recipient_member_role
		}

		public enum LoginExistsResult
		{
			Error = -1,
			LoginDoesNotExist = 0,
			LoginExists = 1,
			Yes = LoginExists,
			Ok = LoginExists,
			YesInactive = 2
		}

		public enum UserExistsResult
		{
			Error = -1,
			UserDoesNotExist = 0,
			UserExists = 1,
			Yes = UserExists
		}

		public enum LoginExistsInRoleResult
		{
			Error = -1,
			LoginDoesNotExist = 0,
			LoginNotInRole = 1,
			LoginExistsInRole = 2,
			Yes = LoginExistsInRole
		}

		public enum UserExistsInRoleResult
		{
			Error = -1,
			UserDoesNotExist = 0,
			UserNotInRole = 1,
			UserExistsInRole = 2,
			Yes = UserExistsInRole
		}

		public enum ChangePasswordResult
		{
			Error = -1,
			OK = 0
		}

		public enum ChangeUsersLoginResult
		{
			Error = -1,
			Ok = 0,
			OK = Ok,
			LoginDoesNotExist = 1
		}

		public enum GetUsersLoginResult
		{
			Error = -1,
			Ok = 0,
			OK = Ok,
			UserDoesNotExist = 1
		}

		public enum ChangeAllObjectsOwnerResult
		{
			Error = -1,
			Ok = 0,
			OK = Ok
		}

		public enum ChangeObjectOwnerResult
		{
			Error = -1,
			Ok = 0,
			OK = Ok
		}

		#endregion

		public delegate void DBProgressInformationEventHandler(object sender, ProgressEventArgs info);

		/// <summary>
		/// Raised for each upgrade step UpdateDB runs.
		/// </summary>
		public event DBProgressInformationEventHandler DBProgressInformation;

		private readonly LoginInfo _loginInfo;
		private readonly OpusAppVer _appVer;
		private readonly byte _major;
		private readonly byte _minor;
		private readonly short _appBuild;
		private readonly short _revision;
		private readonly OpusBuild _build;

		public DBManager(LoginInfo loginInfo)
		{
			_loginInfo = loginInfo;
		}

		/// <summary>
		/// For a program version given as "major.minor.build.revision" (e.g. 7.1.715.0 stands for
		/// OpusAppVer.Opus71) and the build it runs as.
		/// </summary>
		public DBManager(string appVer, OpusBuild build, LoginInfo loginInfo) : this(loginInfo)
		{
			string[] parts = (appVer ?? "").Split('.');
			_major = parts.Length > 0 ? byte.Parse(parts[0], CultureInfo.InvariantCulture) : (byte)0;
			_minor = parts.Length > 1 ? byte.Parse(parts[1], CultureInfo.InvariantCulture) : (byte)0;
			_appBuild = parts.Length > 2 ? short.Parse(parts[2], CultureInfo.InvariantCulture) : (short)0;
			_revision = parts.Length > 3 ? short.Parse(parts[3], CultureInfo.InvariantCulture) : (short)0;
			_appVer = (OpusAppVer)(_major * 10 + _minor);
			_build = build;
		}

		public LoginInfo LoginInfo
		{
			get { return _loginInfo; }
		}

		/// <summary>
		/// The DB version this program version brings the database to.
		/// </summary>
		internal short TargetDBVer
		{
			get { return OPUSVER.GetDBVer(_appVer); }
		}

		/// <summary>
		/// Application and DB version in one number (appVer * 10000 + dbVer), as DBFetcher reads it.
		/// </summary>
		internal int TargetFullDBVer
		{
			get { return (int)_appVer * 10000 + TargetDBVer; }
		}

		private DBFetcher Fetcher()
		{
			DBFetcher fetcher = new DBFetcher();
			fetcher.LoginInfo = _loginInfo;
			return fetcher;
		}

		/// <summary>
		/// The version description of the database of the login, to be brought to this program's
		/// version.
		/// </summary>
		internal DataDBVersion GetDataDBVersion(int currentFullDBVer)
		{
			DataDBVersion version = new DataDBVersion(_loginInfo);
			version.AppVer = (short)_appVer;
			version.Major = _major;
			version.Minor = _minor;
			version.AppBuild = _appBuild;
			version.Revision = _revision;
			version.CurrentBuild = _build;
			version.DBVer = currentFullDBVer;
			version.StartDBVer = currentFullDBVer;
			version.CurrentAppVer = currentFullDBVer > 0 ? (OpusAppVer)(currentFullDBVer / 10000) : _appVer;
			version.CurrentDBVer = (short)(currentFullDBVer > 0 ? currentFullDBVer % 10000 : 0);
			version.EndDBVer = TargetDBVer;
			return version;
		}

		internal MSSQLDM CreateDM(DataDBVersion version)
		{
			DB db = new DB(version);
			MSSQLDM dm = new MSSQLDM(db, version.AppVer, version.Major, version.Minor, version.AppBuild, version.Revision, version.CurrentAppVer, version.CurrentDBVer, version.CurrentBuild);
			dm.LoginInfo = _loginInfo;
			return dm;
		}

		#region Check, upgrade and create

		/// <summary>
		/// Compares the database of the login with this program version: OK, NeedUpdate,
		/// VersionTooHigh, UnsolvedErrors (the last run left failed events), NotOpus (no version
		/// table), TooOldOpusDB (before 5.1) or DBNotFound (no connection).
		/// </summary>
		public DBStatus CheckDB()
		{
			int current;
			DBFetcher fetcher = Fetcher();
			try
			{
				current = fetcher.GetCurrentDBVer();
			}
			catch (SqlException)
			{
				return DBStatus.DBNotFound;
			}
			return CompareVersions(current, fetcher);
		}

		internal DBStatus CompareVersions(int current, DBFetcher fetcher)
		{
			if (current < 0)
				return DBStatus.NotOpus;
			if (current < OPUSVER.StartDBVer)
				return DBStatus.TooOldOpusDB;
			if (current > TargetFullDBVer)
				return DBStatus.VersionTooHigh;
			if (current < TargetFullDBVer)
				return DBStatus.NeedUpdate;
			if (fetcher != null && fetcher.GetNumErrors(fetcher.GetDBGenerateID((short)_appVer)) > 0)
				return DBStatus.UnsolvedErrors;
			return DBStatus.OK;
		}

		/// <summary>
		/// Runs the upgrade steps the database lacks for this version and build. OK when it is
		/// at the program's version afterwards, NotUpdated when a step failed (its event is logged),
		/// or the status CheckDB gave when there was nothing to run.
		/// </summary>
		public DBStatus UpdateDB()
		{
			DBStatus status = CheckDB();
			if (status != DBStatus.NeedUpdate)
				return status;

			DataDBVersion version = GetDataDBVersion(Fetcher().GetCurrentDBVer());
			MSSQLDM dm = CreateDM(version);
			OpusUpdate update = new OpusUpdate(version, dm);
			update.OpusUpdateProgressInformation += (sender, info) =>
			{
				DBProgressInformationEventHandler handler = DBProgressInformation;
				if (handler != null)
					handler(this, info);
			};
			update.Update();
			return dm.DB.UpdateOK ? DBStatus.OK : DBStatus.NotUpdated;
		}

		/// <summary>
		/// Creates the database of that name with its files in the given folder, then its objects
		/// and predefined data as this version and build have them.
		/// </summary>
		public DBStatus CreateDB(string dbName, string dbPath)
		{
			if (string.IsNullOrEmpty(dbName) || dbName.IndexOfAny(Path.GetInvalidFileNameChars()) >= 0 || dbName.Contains("]"))
				return DBStatus.InvalidDatabaseName;
			if (string.IsNullOrEmpty(dbPath) || !Directory.Exists(dbPath))
				return DBStatus.InvalidFolder;

			SqlConnectionStringBuilder master = new SqlConnectionStringBuilder(_loginInfo.ConnectionString);
			master.InitialCatalog = "master";
			try
			{
				using (SqlConnection conn = new SqlConnection(master.ConnectionString))
				{
					conn.Open();
					using (SqlCommand exists = new SqlCommand("SELECT COUNT(*) FROM sys.databases WHERE name = @name", conn))
					{
						exists.Parameters.AddWithValue("@name", dbName);
						if (Convert.ToInt32(exists.ExecuteScalar()) > 0)
							return DBStatus.DBAlreadyExists;
					}
					// CREATE DATABASE takes no parameters: the name and file names are quoted on the
					// server by QUOTENAME.
					using (SqlCommand create = new SqlCommand(
						"DECLARE @sql nvarchar(max) = N'CREATE DATABASE ' + QUOTENAME(@name) + " +
						"N' ON PRIMARY (NAME = ' + QUOTENAME(@name) + N', FILENAME = ' + QUOTENAME(@data, '''') + N')' + " +
						"N' LOG ON (NAME = ' + QUOTENAME(@name + N'_log') + N', FILENAME = ' + QUOTENAME(@log, '''') + N')'; EXEC (@sql)", conn))
					{
						create.CommandTimeout = 0;
						create.Parameters.AddWithValue("@name", dbName);
						create.Parameters.AddWithValue("@data", Path.Combine(dbPath, dbName + ".mdf"));
						create.Parameters.AddWithValue("@log", Path.Combine(dbPath, dbName + "_log.ldf"));
						create.ExecuteNonQuery();
					}
				}
			}
			catch (SqlException)
			{
				return DBStatus.DBCannotBeCreated;
			}

			_loginInfo.DataBase = dbName;
			DataDBVersion version = GetDataDBVersion((int)_appVer * 10000 + TargetDBVer);
			MSSQLDM dm = CreateDM(version);
			dm.NewDB = true;
			DBStatus status = DBStatus.OK;
			dm.CreateDB(dm.DB, ref status);
			if (status == DBStatus.OK)
				SeedNewDB(version, dm);
			return status;
		}

		/// <summary>
		/// Seeds a new database (application row, insurance lists, supply data).
		/// </summary>
		partial void SeedNewDB(DataDBVersion version, MSSQLDM dm);

		/// <summary>
		/// The names of the OPUS databases on the login's server.
		/// </summary>
		public string[] GetDBs()
		{
			List<string> names = new List<string>();
			DataSet ds = Fetcher().GetDBs();
			if (ds.Tables.Count > 0)
				foreach (DataRow row in ds.Tables[0].Rows)
					names.Add(Convert.ToString(row[0]));
			return names.ToArray();
		}

		public DataSet GetDatabases()
		{
			return Fetcher().GetDBs();
		}

		/// <summary>
		/// The status of the database of the login for this program version (see CheckDB).
		/// </summary>
		public DBStatus CheckDatabase()
		{
			return CheckDB();
		}

		public void RunConvert(short convertNo)
		{
			DataDBVersion version = GetDataDBVersion(Fetcher().GetCurrentDBVer());
			MSSQLDM dm = CreateDM(version);
			dm.InsertDBGenerate(version.CurrentDBVer);
			dm.RunConvert(convertNo);
		}

		/// <summary>
		/// Writes this version's predefined rows again into the tables whose name is like nameFilter (SQL LIKE) and
		/// that were changed in the last days days (032's frmDbEventRetry retries such an event).
		/// </summary>
		public void UpdatePredefine(string nameFilter, int days)
		{
			DataDBVersion version = GetDataDBVersion(Fetcher().GetCurrentDBVer());
			CreateDM(version).UpdatePredefine(nameFilter, days);
		}

		#endregion

		#region Version and server information

		public int GetCurrentDBVer()
		{
			return Fetcher().GetCurrentDBVer();
		}

		public DateTime? GetDBUpdate3015Date()
		{
			return Fetcher().GetDBUpdate3015Date();
		}

		public Tuple<double, double, double> GetDatabaseSize()
		{
			return Fetcher().GetDatabaseSize();
		}

		public int GetDBBuild()
		{
			return Fetcher().GetDBBuild();
		}

		public void SetAutoCloseOff()
		{
			Fetcher().SetAutoCloseOff();
		}

		public string GetSQLServerVersion()
		{
			return Fetcher().GetSQLServerVersion();
		}

		public bool CheckWorkerAndCompanyPointers()
		{
			return Fetcher().CheckWorkerAndCompanyPointers();
		}

		public bool DoesTableExist(string databaseName, string tableName)
		{
			return Fetcher().DoesTableExist(databaseName, tableName);
		}

		#endregion

		#region Backup

		private MSSQLDM LoginDM()
		{
			MSSQLDM dm = new MSSQLDM();
			dm.LoginInfo = _loginInfo;
			return dm;
		}

		public BackupStatus CheckBackup(int maxHoursWithoutBackup)
		{
			MSSQLDM dm = LoginDM();
			dm.DBBuild = _appBuild;
			return dm.CheckBackup(maxHoursWithoutBackup);
		}

		public DateTime GetLastBackupDate()
		{
			return LoginDM().GetLastBackupDate();
		}

		public TimeSpan GetBackupDateDiff()
		{
			return LoginDM().GetBackupDateDiff();
		}

		#endregion

		#region SQL logins and users

		public int CreateSQLLogin(string loginName, string password)
		{
			return LoginDM().CreateSQLLogin(loginName, password);
		}

		public int CreateSQLUser(string loginName, string userName, string databaseName, SQLDatabaseRole role)
		{
			return LoginDM().CreateSQLUser(loginName, userName, databaseName, role);
		}

		public int AddSQLRole(string loginName, SQLServerRole role)
		{
			return LoginDM().AddSQLRole(loginName, role);
		}

		public int RemoveSQLRole(string loginName, SQLServerRole role)
		{
			return LoginDM().RemoveSQLRole(loginName, role);
		}

		public int DeleteSQLUser(string userName, string databaseName)
		{
			return LoginDM().DeleteSQLUser(userName, databaseName);
		}

		public int DeleteSQLTable(string databaseName, string tableName)
		{
			return LoginDM().DeleteTable(databaseName, tableName);
		}

		public LoginExistsResult SQLLoginExists(string loginName, ref int errorCode)
		{
			return LoginDM().LoginExists(loginName, ref errorCode);
		}

		public UserExistsResult SQLUserExists(string userName, string databaseName, ref int errorCode)
		{
			return LoginDM().UserExists(userName, databaseName, ref errorCode);
		}

		public LoginExistsInRoleResult SQLLoginExistsInRole(SQLServerRole role, string loginName, ref int errorCode)
		{
			return LoginDM().LoginExistsInRole(role, loginName, ref errorCode);
		}

		public UserExistsInRoleResult SQLUserExistsInRole(string databaseName, SQLDatabaseRole role, string userName, ref int errorCode)
		{
			return LoginDM().UserExistsInRole(databaseName, role, userName, ref errorCode);
		}

		public ChangePasswordResult SQLChangeLoginPassword(string newPassword, string loginName, ref int errorCode)
		{
			return LoginDM().ChangeSQLLoginPassword(newPassword, loginName, ref errorCode);
		}

		public ChangeUsersLoginResult SQLChangeUsersLogin(string userName, string databaseName, string loginName, ref int errorCode)
		{
			return LoginDM().SQLChangeUsersLogin(userName, databaseName, loginName, ref errorCode);
		}

		public GetUsersLoginResult SQLGetUsersLogin(string userName, string databaseName, ref string loginName, ref int errorCode)
		{
			return LoginDM().SQLGetUsersLogin(userName, databaseName, ref loginName, ref errorCode);
		}

		public ChangeAllObjectsOwnerResult SQLChangeAllObjectsOwner(string databaseName, string userName, ref int errorCode)
		{
			return LoginDM().SQLChangeAllObjectsOwner(databaseName, userName, ref errorCode);
		}

		public ChangeObjectOwnerResult SQLChangeObjectOwner(string databaseName, string objectName, string oldUserName, string newUserName, ref int errorCode)
		{
			return LoginDM().SQLChangeObjectOwner(databaseName, objectName, oldUserName, newUserName, ref errorCode);
		}

		#endregion
	}
}
