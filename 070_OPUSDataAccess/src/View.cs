/*
 * Describes one database view as a DBEntity record with a name, application version, modified
 * version, description, and optional build and expiry values. The current-version members go
 * through the DB given to the DB constructor, and CurrentDBVer writes back to it.
 */
using Microsoft.SqlServer.Management.Common;
using Microsoft.SqlServer.Management.Smo;
using OPUS.Main; 

namespace OPUS.DataAccess 
{ 
	internal class View : DBEntity 
	{
		private string _commandLine = ""; 
		/// <summary>
		/// Set only by the DB constructor; instances built any other way throw
		/// NullReferenceException from the Current* members.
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
				// Changes the shared DB, so every object reading CurrentDBVer from it sees the new
				// value.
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
		
		internal View() 
		{ 
			Name = ""; 
			AppVer = OpusAppVer.Opus51; 
			ModifiedVer = 0; 
			Description = ""; 
		} 
		
		internal View(DB db) 
		{ 
			this.DB = db; 
			Name = ""; 
			AppVer = OpusAppVer.Opus51; 
			ModifiedVer = 0; 
			Description = ""; 
		} 
		
		/// <summary>
		/// Starts from the parameterless defaults, Opus51 and modified version 0, then overwrites
		/// them; Build keeps DBEntity's default.
		/// </summary>
		internal View(string viewName, OpusAppVer appVer, short modVer, string description) 
			: this() 
		{ 
			Name = viewName; 
			AppVer = appVer; 
			ModifiedVer = modVer; 
			Description = description; 
		} 
		
		internal View(string viewName, OpusAppVer appVer, short modVer, string description, 
			OpusAppVer expAppVer, short expDBVer) : this()
		{ 
			Name = viewName; 
			AppVer = appVer; 
			ModifiedVer = modVer; 
			Description = description;
			ExpAppVer = expAppVer;
			ExpDBVer = expDBVer;
		}
		
		internal View(string viewName, OpusAppVer appVer, short modVer, string description, OpusBuild build)
			: this()
		{ 
			Name = viewName; 
			AppVer = appVer; 
			ModifiedVer = modVer; 
			Description = description; 
			Build = build; 
		} 
		
		internal View(string viewName, OpusAppVer appVer, 
			short modVer, string description, OpusBuild build, 
			OpusAppVer expAppVer, short expDBVer) : this()
		{ 
			Name = viewName; 
			AppVer = appVer; 
			ModifiedVer = modVer; 
			Description = description;
			Build = build;
			ExpAppVer = expAppVer;
			ExpDBVer = expDBVer; 
		} 
	} 
}
