using System;
using Microsoft.SqlServer.Management.Smo;
using Microsoft.SqlServer.Management.Common;
using System.Windows.Forms;
using OPUS.Main;
using OPUS.General;

namespace OPUS.DataAccess
{
    /// <summary>
    /// Values are powers of two, so they can be combined as bits.
    /// </summary>
    public enum OpusTableType
    {
        System = 1,
        User = 2,
        Import = 4
    }

    /// <summary>
    /// Application versions.
    /// Used to make sure that the application and database is compatible and that migration/upgrades run correctly.
    /// </summary>
    public enum OpusAppVer
    {
        /// <summary>
        /// No version: an expiry version of None never expires.
        /// </summary>
        None = 0,

        /// <summary>
        /// Version 5.1
        /// </summary>
        Opus51 = 51,
 
        /// <summary>
        /// Version 6.0
        /// </summary>
        Opus60 = 60,

        /// <summary>
        /// Version 6.1
        /// </summary>
        Opus61 = 61,

        /// <summary>
        /// Version 6.2
        /// </summary>
        Opus62 = 62,

        /// <summary>
        /// Version 6.5
        /// </summary>
        Opus65 = 65,

        /// <summary>
        /// Version 7.0
        /// </summary>
        Opus70 = 70,

        /// <summary>
        /// Version 7.1
        /// </summary>
        Opus71 = 71,

        /// <summary>
        /// Version 7.2
        /// </summary>
        Opus72 = 72,

        /// <summary>
        /// Version 8.0
        /// </summary>
        Opus80 = 80
    }

    /// <summary>
    /// Observe! If we are meant to add more stored procedures/functions of the same kind
    /// Never change the enumeration defined even if it's a SP in previous versions.
    /// Always add to existing enumeration with full backwards compatability.
    /// This enumeration is used when creating (CreateFunction, CreateStoredProcedure) and deleting (DeleteFunction, DeleteStoredProcedure) and could corrupt upgrades from previous 
    /// versions because it's now to late to change this
    /// </summary>
    public enum DBEventType : short
    {
        /// <summary>
        /// These codes are stored in event records, so existing numbers must stay fixed. Each group
        /// takes its own hundred: create at xx00, delete at xx50, lookups just after the delete.
        /// </summary>
        Update = 1000,
        UpdateFailed = 1001,
        UpdateCanceled = 1002,
        VersionError = 1003,
        PreBuildError = 1004,
        
        CreateTable = 1100,
        DeleteTable = 1150,

        CreatePrimaryKey = 1200,
        DeletePrimaryKey = 1250,
        GetPrimaryKeyConstraint = 1251,
        
        CreateForeignKey = 1300,
        
        CreateIndex = 1400,
        DeleteIndex = 1450,
        GetIndex = 1451,

        CreateCheckConstraint = 1500,
        
        DeleteConstraint = 1550,
        
        CreateField = 1700,
        UpdateField = 1725,
        DeleteField = 1750,
        
        /// <summary>
        /// Lookups for fields and constraints run 1751 to 1754, right after DeleteField, and do not
        /// follow the 1200/1500 blocks of their kinds.
        /// </summary>
        GetField = 1751, 
        GetCheckConstraint = 1752, 
        GetDefaultConstarint = 1753, 
        GetForeigKeyConstraint = 1754,

        CreateFunction = 1900,
        DeleteFunction = 1950,
        GetFunction = 1951,

        CreateStoredProcedure = 2000,
        DeleteStoredProcedure = 2050,
        
        CreateView = 2100,
        /// <summary>
        /// RefreshView sits at 2110, between create and delete, without a matching delete offset.
        /// </summary>
        RefreshView = 2110,
        DeleteView = 2150,
        
        CreateTrigger = 2200,
        DeleteTrigger = 2250,
        
        RunScript = 2300,
        RunScriptBlock = 2350,
        
        UpdatePredefine = 2400,
        UpdatePredefines = 2425,
        DeletePredefine = 2450,
        // 032's frmDbEventRetry retries an event of this type with DBManager.UpdatePredefine(nameFilter, days), its
        // information being "nameFilter;days". No file gives its value: the next free one in the predefine hundred.
        FUNCT_CREATE_NARCO_FILTER_CHITTI = 2475,

        /// <summary>
        /// Conversions and system updates stand outside the per-object hundreds.
        /// </summary>
        Convert = 3000,
        ConvertRun = Convert,
        // 032's frmDbEventRetry: a conversion run's event, whose information is the number RunConvert takes.
        FUNCT_CONVERT_PRODUCT_FORMAT = ConvertRun,

        SystemUpdate = 9000
    }

    /// <summary>
    /// The numeric values can be persisted or mapped from SQL xtype through GetFieldType, so
    /// existing numbers must not be renumbered. New types go at the end.
    /// </summary>
    public enum FieldType
    {
        opNone = 0,

        opBigInt = 1,
        opInt = 2,
        opSmallInt = 3,
        opTinyInt = 4,

        opBit = 5,

        opDecimal = 6,
        opNumeric = 7,
        opFloat = 8,
        opReal = 9,

        opDateTime = 10,
        opSmallDateTime = 11,

        opChar = 12,
        opVarchar = 13,
        /// <summary>
        /// Kept only so older schema definitions still compile and map.
        /// </summary>
        [Obsolete("Use opVarchar or opNvarchar instead")]
        opText = 14,
        opNvarchar = 15,
        opNchar = 16,
        [Obsolete("Use opVarchar or opNvarchar instead")]
        opNtext = 17,

        opBinary = 18,
        opVarbinary = 19,
        [Obsolete("use opVarbinary or opVarbinaryMAX instead")]
        opImage = 20,

        opTimestamp = 21,
        opUniqueidentifier = 22,
        /// <summary>
        /// Values above 22 are not plain SQL type names; they describe special column handling,
        /// such as a computed column or a default of now.
        /// </summary>
        opComputedColumn = 23,
        opXML = 24,
        opVarbinaryMAX = 25,
        opFileStream = 26,
        opSequentialUniqueidentifier = 27,
        opDateTimeDefaultNow = 28
        
    }

    /// <summary>
    /// Declared as flags, so a status such as OK | InProgress is a valid combined value. Test with
    /// bitwise checks, not equality.
    /// </summary>
    [Flags]
    public enum DBGenerateStatus : byte
    {
        None = 0,
        Error = 1,
        OK = 2,
        InProgress = 4,
        // 032's frmDbEventsViewer: a row with no status yet is New (None); after a repaired upgrade it sets Warning.
        // No other code gives Warning a value: new, the next unused bit.
        New = None,
        Warning = 8
    }

    /// <summary>
    /// Retried and Solved are meant to be combined with Error or Warning to record how an event
    /// ended.
    /// </summary>
    [Flags]
    public enum DBEventStatus : byte
    {
        None = 0,
        Error = 1,
        OK = 2,
        Warning = 4,
        Information = 8,
        Retried = 16,
        Solved = 32,
        // Names 032's frmDbEventsViewer uses: an event with no status yet is New; EventSolved is Solved.
        New = None,
        EventSolved = Solved,
        // 032's frmDbEventRetry marks a retried event RETRY.
        RETRY = Retried
    }

    /// <summary>
    /// Used by ObjectExist and GetObjectName; the table name is ignored for Function and
    /// StoredProcedure.
    /// </summary>
    public enum ObjectType
    {
        Column = 1,
        Table = 2,
        ForeignKey = 3,
        Function = 4,
        Index = 5,
        PrimaryKey = 6,
        StoredProcedure = 7,
        CheckConstraint = 8
    }

    public enum ConstraintType
    {
        CheckConstraint = 1,
        DefaultConstraint = 2,
        ForeignKeyConstraint = 3,
        IndexConstraint = 4
    }

    /// <summary>
    /// Schema upgrade and SQL login contract. Most create, update and delete members return a bool
    /// success flag and record a DBEvent under the current DBGenerateID.
    /// </summary>
    internal interface IDM
    {
        DB DB { get; }

        /// <summary>
        /// AppVer, Major, Minor, AppBuild, DBBuild and Revision together identify the version
        /// written to event and generate records.
        /// </summary>
        short AppVer { get; set; }
        byte Major { get; set; }
        byte Minor { get; set; }
        short AppBuild { get; set; }
        int DBBuild { get; set; }
        short Revision { get; set; }
        bool NewDB { get; set; }

        /// <summary>
        /// NoLog controls event logging as its name states; its behavior lies with the
        /// implementers.
        /// </summary>
        bool NoLog { get; set; }

        /// <summary>
        /// Holds the DBGenerate row that UpdateDBEvents attaches events to. It should be set by
        /// InsertDBGenerate before any event is recorded.
        /// </summary>
        int DBGenerateID { get; set; }

        OpusAppVer CurrentAppVer { get; set; }
        short CurrentDBVer { get; set; }
        OpusBuild CurrentBuild { get; set; }

        /// <summary>
        /// The status comes back through the ref parameter, while the int return is a separate
        /// result.
        /// </summary>
        int CreateDB(DB database, ref DBStatus dbStatus);

        bool CreateTable(string tableName);
        bool CreateImportTable(LoginInfo loginInfo, string tableName);
        bool CreatePrimaryKey(string tableName);
        bool CreateForeignKey(string tableName, string foreignKeyName);
        bool CreateCheckConstraint(string tableName, string checkConstraintName);
        bool CreateIndex(string tableName, string indexName);
        bool CreateField(string tableName, string fieldName);
        bool CreateControlField(string tableName, string fieldName);
        /// <summary>
        /// Overloads carry either a length or a precision and scale. Both are short, so a call with
        /// two shorts picks precision and scale, not length plus something else.
        /// </summary>
        bool UpdateField(string tableName, string fieldName, FieldType newFieldtype);
        bool UpdateField(string tableName, string fieldName, FieldType newFieldtype, bool allowNulls);
        bool UpdateField(string tableName, string fieldName, FieldType newFieldtype, short fieldLength);
        bool UpdateField(string tableName, string fieldName, FieldType newFieldtype, short fieldLength, bool allowNulls);
        bool UpdateField(string tableName, string fieldName, FieldType newFieldtype, short fieldPrecision, short fieldScale);
        bool UpdateField(string tableName, string fieldName, FieldType newFieldtype, short fieldPrecision, short fieldScale, bool allowNulls);
        /// <summary>
        /// The overload without a type takes the field definition from elsewhere, not from the
        /// arguments.
        /// </summary>
        bool UpdateField(string tableName, string fieldName);
        bool UpdateControlField(string tableName, string fieldName, FieldType newFieldtype, short fieldLength);
        bool UpdateControlField(string tableName, string fieldName, FieldType newFieldtype, short fieldLength, bool allowNulls);
        bool UpdateControlField(string tableName, string fieldName, FieldType newFieldtype, short fieldPrecision, short fieldScale);
        bool UpdateControlField(string tableName, string fieldName, FieldType newFieldtype, short fieldPrecision, short fieldScale, bool allowNulls);
        bool UpdateField(Field field);
        bool UpdateField(Field field, bool allowNulls);
        bool CreateSP(string spName);
        bool CreateView(string viewName);

        bool RunScript(Script script);

        /// <summary>
        /// A conversion can be chosen by method name or by number; these are separate entry points
        /// into the same Convert event (3000).
        /// </summary>
        bool RunConvert(string MethodName);
        bool RunConvert(short convertNO);

        bool DeleteField(string tableName, string fieldName);
        bool DeletePrimaryKey(string tableName, string pkName);
        bool DeleteForeignKey(string tableName, string foreignKeyName);
        bool DeleteIndex(string tableName, string indexName);
        bool DeleteConstraint(ConstraintType constraintType, string tableName, string constraintName);
        bool DeleteSP(string spName);
        bool DeleteTable(string tableName);
        /// <summary>
        /// Unlike the bool overload, this one targets a named database and returns an int code.
        /// </summary>
        int DeleteTable(string databaseName, string tableName);
        bool DeleteView(string viewName);

        int InsertDBGenerate();
        int InsertDBGenerate(short appVer, short dbVer);
        int UpdateDBGenerate(short currentDBVer);
        int UpdateDBGenerate(short appVer, short dbVer);
        /// <summary>
        /// Three int-returning create or update pairs are told apart only by their short arguments.
        /// A single short starts from a given database version.
        /// </summary>
        int InsertDBGenerate(short startDBVer);

        /// <summary>
        /// retries is a byte, so at most 255 retries can be recorded.
        /// </summary>
        bool UpdateDBEvents(int dbGenerateID, string targetName, DBEventType eventCode, string eventInformation, bool eventSucceded, string eventDescription, short appVer, short dbVer, string errorMsg, byte retries = 0);

        string GetObjectName(ObjectType TypeOfObject, string tableName, string objectName);
        /// <summary>
        /// Returns the SQL xtype byte; GetFieldType maps it back to FieldType.
        /// </summary>
        byte GetObjectXType(ObjectType TypeOfObject, string tableName, string objectName);

        #region Login priviligies
        /// <summary>
        /// Creates a SQL Login. A SQL Login gives access to SQL Server.
        /// </summary>
        /// <param name="loginName">The desired SQL Login name.</param>
        /// <param name="password">The desired password for the SQL Login.</param>
        /// <returns>
        /// 0 if the login was created.
        /// 1 if the login already exists.
        /// -1 if there was an unknown error.
        /// </returns>
        int CreateSQLLogin(string loginName, string password);

        /// <summary>
        /// Creates a SQL Login. A SQL Login gives access to SQL Server.
        /// </summary>
        /// <param name="loginName">The desired SQL Login name.</param>
        /// <param name="password">The desired password for the SQL Login.</param>
        /// <returns>
        /// 0 if the login was created.
        /// 1 if the login already exists.
        /// -1 if there was an unknown error.
        /// </returns>
        int CreateSQLLogin(string loginName, string password, DBManager.SQLServerRole role);

        /// <summary>
        /// Creates a SQL User. A SQL User gives access to a SQL Server Database for a SQL Login.
        /// </summary>
        /// <param name="loginName">The desired SQL Login name</param>
        /// <param name="userName">The desired user name</param>
        /// <param name="databaseName">The database on which to create the user</param>
        /// <param name="role">The role for the user on the database</param>
        /// <returns>
        /// 0 if the user was created.
        /// 1 if the user already exists.
        /// -1 if there was an unknown error.
        /// </returns>
        int CreateSQLUser(string loginName, string userName, string databaseName, DBManager.SQLDatabaseRole role);

        /// <summary>
        /// Adds a Login to a server role. The Login may have rights to all or some objects in the server role.
        /// </summary>
        /// <param name="loginName">The name of the Login to which to add the role.</param>
        /// <param name="role">The role to add to the SQL Login.</param>
        /// <returns>
        /// 0 if the role was added.
        /// -1 if the login was not found.
        /// -2 unexpected error occurred.
        /// </returns>
        int AddSQLRole(string loginName, DBManager.SQLServerRole role);

        /// <summary>
        /// Removes a Login from a server role. The Login may have rights to all or some objects in the server role.
        /// </summary>
        /// <param name="loginName">The name of the SQL Login from which to remove the role.</param>
        /// <param name="role">The role to remove from the SQL Login.</param>
        /// <returns>
        /// 0 if the role was removed.
        /// -1 if the login was not found.
        /// -2 unexpected error occurred.
        /// </returns>
        int RemoveSQLRole(string loginName, DBManager.SQLServerRole role);

        /// <summary>
        /// Deletes the SQL login from a SQL server database
        /// </summary>
        /// <param name="loginName">The name of the SQL login to be deleted</param>
        /// <returns>
        /// 0 if the login account  was successfully deleted.
        /// 1 if the login account  was not deleted because  SQLlogin is not found
        /// -1 unexpected error occurred.
        /// </returns>
        int DeleteSQLLogin(string loginName);

        /// <summary>
        /// Deletes the users SQL login from the database object/table using DataBase mapping
        /// </summary>
        /// <param name="userName">The user whose login acccount to be deleted</param>
        /// <returns>
        /// 0 if the user account is successfully deleted
        /// 1 if the user account is  not deleted because SQLlogin is not found
        /// -1 unexpected error occurred
        /// </returns>
        int DeleteSQLUser(string userName, string databaseName);

        /// <summary>
        /// Check if the login exists.
        /// </summary>
        /// <param name="loginName">The login to check.</param>
        /// <param name="errorCode">ref parameter that will contain the error code.</param>
        /// <returns></returns>
        DBManager.LoginExistsResult LoginExists(string loginName, ref int errorCode);

        /// <summary>
        /// Check if the user exists.
        /// </summary>
        /// <param name="userName">The name of the user to check.</param>
        /// <param name="errorCode">ref parameter that will contain the error code.</param>
        /// <returns></returns>
        DBManager.UserExistsResult UserExists(string userName, string databaseName, ref int errorCode);

        /// <summary>
        /// Check if a login exists in the role. The role can be set to All, Public, SysAdmin or DBOwner.
        /// </summary>
        /// <param name="role">The role to look in.</param>
        /// <param name="loginName">The login name to look for in the role.</param>
        /// <param name="errorCode">ref parameter that will contain the error code.</param>
        /// <returns></returns>
        DBManager.LoginExistsInRoleResult LoginExistsInRole(DBManager.SQLServerRole role, string loginName, ref int errorCode);


        /// <summary>
        /// Check if a user exists in the role. The role can be set for Database Objects only.
        /// </summary>
        /// <param name="role">The role to look in.</param>
        /// <param name="databaseName">The name of the database to check for the role.</param>
        /// <param name="userName">The User name to look for in the role</param>
        /// <param name="errorCode">ref parameter that will contain error code.</param>
        /// <returns></returns>
        DBManager.UserExistsInRoleResult UserExistsInRole(string databaseName, DBManager.SQLDatabaseRole role, string userName, ref int errorCode);

        /// <summary>
        /// Changes the password for the login. The current password is required (supplied as parameter).
        /// </summary>
        /// <param name="oldPassword">The current password for the login to change password for.</param>
        /// <param name="newPassword">The new password to set for the login.</param>
        /// <param name="loginName">The login to change password for.</param>
        /// <param name="errorCode">ref parameter that will contain error code.</param>
        /// <returns></returns>
        DBManager.ChangePasswordResult ChangeSQLLoginPassword(string oldPassword, string newPassword, string loginName, ref int errorCode);

        /// <summary>
        /// Changes the password for the login. The current password is not required but the user (you) will then need to have enhanced priviligies (normally sysadmin).
        /// </summary>
        /// <param name="newPassword">The new password to set for the login.</param>
        /// <param name="loginName">The login to change password for.</param>
        /// <param name="errorCode">ref parameter that will contain error code.</param>
        /// <returns></returns>
        DBManager.ChangePasswordResult ChangeSQLLoginPassword(string newPassword, string loginName, ref int errorCode);

        /// <summary>
        /// Change a Users Login for a SQL Server Database. The changes are local for the SQL Database and may also mean that the user will get a new SID.
        /// </summary>
        /// <param name="userName">The SQL Login for which to change the Username.</param>
        /// <param name="databaseName">The database in which the Login is defined as a user.</param>
        /// <param name="loginName">The new Login to which the user will change (if the new Login already exists the Users SID will be indentical with the SID of the new Login, if not new Login is created and added to the database)</param>
        /// <param name="errorCode">ref parameter that will contain error code.</param>
        /// <returns></returns>
        DBManager.ChangeUsersLoginResult SQLChangeUsersLogin(string userName, string databaseName, string loginName, ref int errorCode);

        /// <summary>
        /// Get the Users Login from a SQL Server Database.
        /// </summary>
        /// <param name="userName">The user to look for.</param>
        /// <param name="databaseName">The database in which the user exists.</param>
        /// <param name="loginName">The name of the Login this user uses</param>
        /// <param name="errorCode">ref parameter that will contain error code.</param>
        /// <returns></returns>
        DBManager.GetUsersLoginResult SQLGetUsersLogin(string userName, string databaseName, ref string loginName, ref int errorCode);

        /// <summary>
        /// Change all database objects (tables, stored procedures etc) owner to something else than current user.
        /// </summary>
        /// <param name="userName">The user to change owner into</param>
        /// <param name="databaseName">The database in which the tables exists.</param>
        /// <param name="errorCode">ref parameter that will contain error code.</param>
        /// <returns></returns>
        DBManager.ChangeAllObjectsOwnerResult SQLChangeAllObjectsOwner(string databaseName, string userName, ref int errorCode);

        /// <summary>
        /// Single-object form of SQLChangeAllObjectsOwner; it needs the old owner named.
        /// </summary>
        DBManager.ChangeObjectOwnerResult SQLChangeObjectOwner(string databaseName, string objectName, string oldUserName, string newUserName, ref int errorCode);
        #endregion Login priviligies

        /// <summary>
        /// Check the last backup date.  Will use DateTime.TryParse to get the date and throw an exception if it fails (should not happen).  Also check the database build version.
        /// </summary>
        /// <param name="maxHoursWithoutBackup">The desired backup frequence.  If the backup date is older than this an exception will be thrown.</param>
        /// <returns>
        /// MissingBackup if backup does not exist.
        /// OutdatedBackup if the last backup was older than supplied max hours.
        /// InputDBPrevOpusDB if the supplied database is older than current database.
        /// InputDBLaterOpusDB if the supplied database is newer than the current database.
        /// None if all is ok (no backup required).
        /// </returns>
        OPUS.Main.BackupStatus CheckBackup(int maxHoursWithoutBackup);

        /// <summary>
        /// Get the last backup date for the current database.
        /// </summary>
        /// <returns></returns>
        DateTime GetLastBackupDate();

        /// <summary>
        /// Get the difference in days between the current date and the last backuo on the current database.
        /// </summary>
        /// <returns></returns>
        TimeSpan GetBackupDateDiff();
 
        /// <summary>
        /// Check if an object exsits in the database.
        /// </summary>
        /// <param name="TypeOfObject">The type of object to check for.</param>
        /// <param name="tableName">The name of the table. Will be ignored for function and stored procedure.</param>
        /// <param name="objectName">The name of the object.</param>
        /// <returns></returns>
        bool ObjectExist(ObjectType TypeOfObject, string tableName, string objectName);

        /// <summary>
        /// Check if the current database only accepts read access.
        /// </summary>
        /// <returns></returns>
        bool IsDatabaseLocked();

        /// <summary>
        /// Updates the ini file from DB.DBVersion with the DBGenerateID last updated.
        /// Warning!!! This method will release the INI file. Be careful when using it!!!
        /// </summary>
        void UpdateINI(short dbVer);

        /// <summary>
        /// By default updateFromSupply is true; pass false to update from a source other than the
        /// supplied values.
        /// </summary>
        void UpdatePreDefValue(System.Data.DataTable dt, int id, bool updateFromSupply = true);

        void AddPreDefValue(System.Data.DataTable dt);

        void DeletePreDefValue(string tableName, int id);

        bool RefreshViews();

        /// <summary>
        /// These Repair methods report progress through the given WinForms ProgressBar, so call
        /// them on the UI thread.
        /// </summary>
        bool RepairViews(ProgressBar pBar);

        bool RepairSP(ProgressBar pBar);

        bool RepairSF(ProgressBar pBar);

        /// <summary>
        /// Repairs against the supplied version description, not only the current one.
        /// </summary>
        bool RepairDB(DataDBVersion _objDataDBVersion, ProgressBar pBar);

        #region Functions
        bool CreateFunction(string functionName);

        FieldType GetFieldType(byte xtype);
        /// <summary>
        /// Takes a file path because FILESTREAM needs its own filegroup location on disk.
        /// </summary>
        bool EnableDatabaseFileStream(string dbName, string dbFilePath);
        #endregion
    }
}
