/*
 * Describes one stored procedure as a DBEntity record with a name, application version, modified
 * version, description, and optional build and expiry values. The short constructors fill missing
 * values with 0 and an empty description, then chain to the full forms. The current-version
 * members go through the DB passed to the DB constructor.
 */
using Microsoft.SqlServer.Management.Common;
using Microsoft.SqlServer.Management.Smo;
using OPUS.Main; 

namespace OPUS.DataAccess 
{ 
	internal class SP : DBEntity 
	{
		private string _commandLine = ""; 
		/// <summary>
		/// Set only by the DB constructor; other instances throw NullReferenceException from the
		/// Current* members.
		/// </summary>
		private DB DB; 
		
		internal string CommandLine 
		{ 
			get 
			{ 
				return _commandLine; 
			} 
			set 
			{ 
				_commandLine = value; 
			}
		} 
		
		internal override OpusAppVer CurrentAppVer 
		{ 
			get 
			{ 
				return DB.CurrentAppVer; 
			} 
		}
		 
		internal override short CurrentDBVer 
		{ 
			get 
			{ 
				return DB.CurrentDBVer; 
			} 
			set 
			{ 
				// Writes through to the shared DB, so every object using it sees the new value.
				DB.CurrentDBVer = value; 
			} 
		} 
		
		internal override OpusBuild CurrentBuild 
		{ 
			get 
			{ 
				return DB.CurrentBuild; 
			} 
		} 
		
		internal SP() 
		{ 
			Name = ""; 
			AppVer = OpusAppVer.Opus51; 
			ModifiedVer = 0; 
			Description = ""; 
		} 
		
		internal SP(DB db) 
		{ 
			DB = db; 
			Name = ""; 
			AppVer = OpusAppVer.Opus51; 
			ModifiedVer = 0; 
			Description = ""; 
		} 
		
		internal SP(string spName, OpusAppVer appVer) : this(spName, appVer, 0, "")
		{
		}

		internal SP(string spName, OpusAppVer appVer, short modVer) : this(spName, appVer, modVer, "")
		{
		}

		/// <summary>
		/// opus_71 and opus71Version become ExpAppVer and ExpDBVer.
		/// </summary>
		internal SP(string spName, OpusAppVer appVer, short modVer, OpusAppVer opus_71, short opus71Version)
			: this(spName, appVer, modVer, "", opus_71, opus71Version)
		{
		}

		/// <summary>
		/// Runs the parameterless constructor for its defaults, then overwrites them; Build keeps
		/// DBEntity's default.
		/// </summary>
		internal SP(string spName, OpusAppVer appVer, short modVer, string description) 
			: this() 
		{ 
			Name = spName; 
			AppVer = appVer; 
			ModifiedVer = modVer; 
			Description = description; 
		} 
		
		internal SP(string spName, OpusAppVer appVer, short modVer, string description, 
			OpusAppVer expAppVer, short expDBVer) : this()
		{ 
			Name = spName; 
			AppVer = appVer; 
			ModifiedVer = modVer; 
			Description = description;
			ExpAppVer = expAppVer;
			ExpDBVer = expDBVer;
		}
		
		internal SP(string spName, OpusAppVer appVer, short modVer, string description, OpusBuild build)
			: this()
		{ 
			Name = spName; 
			AppVer = appVer; 
			ModifiedVer = modVer; 
			Description = description; 
			Build = build; 
		} 
		
		internal SP(string spName, OpusAppVer appVer, 
			short modVer, string description, OpusBuild build, 
			OpusAppVer expAppVer, short expDBVer) : this()
		{ 
			Name = spName; 
			AppVer = appVer; 
			ModifiedVer = modVer; 
			Description = description;
			Build = build;
			ExpAppVer = expAppVer;
			ExpDBVer = expDBVer; 
		} 
	} 
} 
