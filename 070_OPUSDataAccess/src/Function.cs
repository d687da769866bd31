/*
 * Describes one database function as a DBEntity record with a name, application version, modified
 * version, description, and optional build and expiry values set through overloaded constructors.
 * Its current-version members read from and write to the DB given to the DB constructor, so every
 * object on that DB sees one shared state.
 */
using Microsoft.SqlServer.Management.Common;
using Microsoft.SqlServer.Management.Smo;
using OPUS.Main; 

namespace OPUS.DataAccess 
{ 
	internal class Function : DBEntity 
	{
		private string _commandLine = ""; 
		/// <summary>
		/// Set only by the DB constructor; objects built by the other constructors hold null here
		/// and throw NullReferenceException from the Current* members.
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
				// Writes through to the shared DB, so every object that reads CurrentDBVer from it
				// sees the new value.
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
		
		internal Function() 
		{ 
			Name = ""; 
			AppVer = OpusAppVer.Opus51; 
			ModifiedVer = 0; 
			Description = ""; 
		} 
		
		internal Function(DB db) 
		{ 
			this.DB = db; 
			Name = ""; 
			AppVer = OpusAppVer.Opus51; 
			ModifiedVer = 0; 
			Description = "";
		} 
		
		/// <summary>
		/// Each full constructor first runs the parameterless one for its defaults, then overwrites
		/// them; DB stays null and fields not passed keep DBEntity's defaults.
		/// </summary>
		internal Function(string functionName, OpusAppVer appVer, 
			short modVer, string description) : this()
		{ 
			Name = functionName; 
			AppVer = appVer; 
			ModifiedVer = modVer; 
			Description = description; 
		} 
		
		internal Function(string functionName, OpusAppVer appVer, 
			short modVer, string description,
			OpusAppVer expAppVer, short expDBVer) : this()
		{ 
			Name = functionName; 
			AppVer = appVer; 
			ModifiedVer = modVer; 
			Description = description;
			ExpAppVer = expAppVer;
			ExpDBVer = expDBVer;
		}
		
		internal Function(string functionName, OpusAppVer appVer, 
			short modVer, string description, OpusBuild build) : this()
		{ 
			Name = functionName; 
			AppVer = appVer; 
			ModifiedVer = modVer; 
			Description = description; 
			Build = build; 
		} 
		
		internal Function(string functionName, OpusAppVer appVer, 
			short modVer, string description, OpusBuild build,
			OpusAppVer expAppVer, short expDBVer) : this()
		{ 
			Name = functionName; 
			AppVer = appVer; 
			ModifiedVer = modVer; 
			Description = description;
			Build = build;
			ExpAppVer = expAppVer;
			ExpDBVer = expDBVer; 
		}
	} 
} 
