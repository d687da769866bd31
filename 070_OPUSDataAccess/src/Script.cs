/*
 * Describes one script as a public DBEntity record with a name, application version, modified
 * version, description, and optional build and expiry values. The current-version members go
 * through the DB given to the DB constructor, and CurrentDBVer writes back to it, so all objects
 * on one DB share that state.
 */
using Microsoft.SqlServer.Management.Common;
using Microsoft.SqlServer.Management.Smo;
using OPUS.Main; 

namespace OPUS.DataAccess 
{ 
	public class Script : DBEntity 
	{
		private string _commandLine = ""; 
		/// <summary>
		/// Null unless the DB constructor was used; in that case the Current* members throw
		/// NullReferenceException.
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
		
		internal Script() 
		{ 
			Name = ""; 
			AppVer = OpusAppVer.Opus51; 
			ModifiedVer = 0; 
			Description = ""; 
		} 
		
		internal Script(DB db) 
		{ 
			this.DB = db; 
			Name = ""; 
			AppVer = OpusAppVer.Opus51; 
			ModifiedVer = 0; 
			Description = ""; 
		} 
		
		/// <summary>
		/// The full constructors start from the parameterless defaults, Opus51 and modified version
		/// 0, and overwrite them with the values passed; fields not passed keep DBEntity's
		/// defaults.
		/// </summary>
		internal Script(string scriptName, OpusAppVer appVer, short modVer, string description) 
			: this() 
		{ 
			Name = scriptName; 
			AppVer = appVer; 
			ModifiedVer = modVer; 
			Description = description; 
		} 
		
		internal Script(string scriptName, OpusAppVer appVer, short modVer, string description, 
			OpusAppVer expAppVer, short expDBVer) : this()
		{ 
			Name = scriptName; 
			AppVer = appVer; 
			ModifiedVer = modVer; 
			Description = description;
			ExpAppVer = expAppVer;
			ExpDBVer = expDBVer;
		}
		
		internal Script(string scriptName, OpusAppVer appVer, short modVer, string description, OpusBuild build)
			: this()
		{ 
			Name = scriptName; 
			AppVer = appVer; 
			ModifiedVer = modVer; 
			Description = description; 
			Build = build; 
		} 
		
		internal Script(string scriptName, OpusAppVer appVer, 
			short modVer, string description, OpusBuild build, 
			OpusAppVer expAppVer, short expDBVer) : this()
		{ 
			Name = scriptName; 
			AppVer = appVer; 
			ModifiedVer = modVer; 
			Description = description;
			Build = build;
			ExpAppVer = expAppVer;
			ExpDBVer = expDBVer; 
		} 
	} 
} 
