using System;
using OPUS.General;
using OPUS.Main;

namespace OPUS.DataAccess
{
	/// <summary>
	/// The database being created or upgraded: the version and build it is brought to, and its
	/// objects (tables, stored procedures, views, functions, triggers, scripts and predefined
	/// data), each made on demand from the attributed definitions of that version and build.
	/// </summary>
	public class DB
	{
		private string _name = "";
		private OpusAppVer _currentAppVer;
		private short _currentDBVer;
		private OpusBuild _currentBuild;
		private string _dbCulture = "";
		private bool _updateOK = true;
		private int _startDBVer;
		internal int _endDBVer;
		private LoginInfo _loginInfo;

		private Tables _tables;
		private SPs _sps;
		private Views _views;
		private Functions _functions;
		private Triggers _triggers;
		private Scripts _scripts;
		private PreDefinedDataTables _preDefinedDataTables;

		internal DB()
		{
		}

		internal DB(OpusAppVer currentAppVer, short currentDBVer, OpusBuild currentBuild)
		{
			_currentAppVer = currentAppVer;
			_currentDBVer = currentDBVer;
			_currentBuild = currentBuild;
		}

		internal DB(DataDBVersion dataDBVersion)
			: this(dataDBVersion.CurrentAppVer, dataDBVersion.CurrentDBVer, dataDBVersion.CurrentBuild)
		{
			_startDBVer = dataDBVersion.StartDBVer;
			_endDBVer = dataDBVersion.EndDBVer;
			_loginInfo = dataDBVersion.LoginInfo;
			if (_loginInfo != null)
			{
				_name = _loginInfo.DataBase;
				_dbCulture = _loginInfo.DBCulture;
			}
		}

		internal string Name
		{
			get { return _name; }
			set { _name = value; }
		}

		internal LoginInfo LoginInfo
		{
			get { return _loginInfo; }
			set { _loginInfo = value; }
		}

		internal OpusAppVer CurrentAppVer
		{
			get { return _currentAppVer; }
		}

		internal void SetCurrentAppVer(OpusAppVer appVer)
		{
			_currentAppVer = appVer;
		}

		internal short CurrentDBVer
		{
			get { return _currentDBVer; }
			set { _currentDBVer = value; }
		}

		internal OpusBuild CurrentBuild
		{
			get { return _currentBuild; }
			set { _currentBuild = value; }
		}

		internal string DBCulture
		{
			get { return _dbCulture; }
			set { _dbCulture = value; }
		}

		internal int StartDBVer
		{
			get { return _startDBVer; }
			set { _startDBVer = value; }
		}

		/// <summary>
		/// Cleared by a failed upgrade step; the run then stops and keeps the failure logged.
		/// </summary>
		internal bool UpdateOK
		{
			get { return _updateOK; }
			set { _updateOK = value; }
		}

		internal Tables Tables
		{
			get
			{
				if (_tables == null) { _tables = new Tables(this); }
				return _tables;
			}
			set { _tables = value; }
		}

		internal SPs SPs
		{
			get
			{
				if (_sps == null) { _sps = new SPs(this); }
				return _sps;
			}
			set { _sps = value; }
		}

		internal Views Views
		{
			get
			{
				if (_views == null) { _views = new Views(this); }
				return _views;
			}
			set { _views = value; }
		}

		internal Functions Functions
		{
			get
			{
				if (_functions == null) { _functions = new Functions(this); }
				return _functions;
			}
			set { _functions = value; }
		}

		internal Triggers Triggers
		{
			get
			{
				if (_triggers == null) { _triggers = new Triggers(this); }
				return _triggers;
			}
			set { _triggers = value; }
		}

		internal Scripts Scripts
		{
			get
			{
				if (_scripts == null) { _scripts = new Scripts(this); }
				return _scripts;
			}
			set { _scripts = value; }
		}

		internal PreDefinedDataTables PreDefinedDataTables
		{
			get
			{
				if (_preDefinedDataTables == null) { _preDefinedDataTables = new PreDefinedDataTables(this); }
				return _preDefinedDataTables;
			}
			set { _preDefinedDataTables = value; }
		}

		/// <summary>
		/// Drops the objects made for one version, so the next step makes them anew for its own.
		/// </summary>
		internal void emptyDBObjects()
		{
			_tables = null;
			_sps = null;
			_views = null;
			_functions = null;
			_triggers = null;
			_scripts = null;
			_preDefinedDataTables = null;
		}
	}
}
