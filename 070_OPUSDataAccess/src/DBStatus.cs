namespace OPUS.Main
{
	/// <summary>
	/// The state of a database for a program version, as DBManager's CheckDB, UpdateDB and
	/// CreateDB report it.
	/// </summary>
	public enum DBStatus
	{
		OK = 0,
		Success = OK,
		Unknown,
		NeedUpdate,
		NeedConversion,
		NoConversionOrUpdate,
		NotUpdated,
		UnsolvedErrors,
		VersionTooHigh,
		HigherVersion = VersionTooHigh,
		UnknownDBVersion,
		TooOldOpusDB,
		NotOpus,
		DBNotFound,
		NotExists = DBNotFound,
		DBAlreadyExists,
		DatabaseAlreadyExixsts = DBAlreadyExists,
		DBCannotBeCreated,
		InvalidDatabaseName,
		InvalidFolder,
		LockedByOtherUser,
		CannotOpenDatabase,
		AccessDenied,
		Offline,
		GenerateError,
		BackupFailed,
		UnknownProduct,
		UnknownProductKassa,
		NotSupportedSQLServerVersion
	}

	/// <summary>
	/// The result of DBManager.CheckBackup.
	/// </summary>
	public enum BackupStatus
	{
		None = 0,
		MissingBackup,
		OutdatedBackup,
		InputDBPrevOpusDB,
		InputDBLaterOpusDB
	}
}
