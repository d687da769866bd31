/*
 * Describes one trigger as a DBEntity record with a name, application version, modified version,
 * description, and optional build and expiry values set by overloaded constructors. The
 * current-version members read from the DB given to the DB constructor, and CurrentDBVer also
 * writes back to it.
 */
using Microsoft.SqlServer.Management.Common;
using Microsoft.SqlServer.Management.Smo;
using OPUS.Main; 

namespace OPUS.DataAccess 
{ 
	internal class Trigger : DBEntity 
	{
		private string _commandLine = ""; 
		/// <summary>
		/// Assigned only by the DB constructor; instances from the other constructors throw
		/// NullReferenceException on the Current* members.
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
				// The new value lands on the shared DB, so other objects using it see it too.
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
		
		internal Trigger() 
		{ 
			Name = ""; 
			AppVer = OpusAppVer.Opus51; 
			ModifiedVer = 0; 
			Description = ""; 
		}
		 
		internal Trigger(DB db) 
		{ 
			this.DB = db; 
			Name = ""; 
			AppVer = OpusAppVer.Opus51; 
			ModifiedVer = 0; 
			Description = ""; 
		} 
		
		/// <summary>
		/// The full constructors take the parameterless defaults first; fields not passed, such as
		/// Build here, keep their defaults.
		/// </summary>
		internal Trigger(string triggerName, OpusAppVer appVer, 
			short modVer, string description) : this()
		{ 
			Name = triggerName; 
			AppVer = appVer; 
			ModifiedVer = modVer; 
			Description = description;
		} 
		
		internal Trigger(string triggerName, OpusAppVer appVer, 
			short modVer, string description,
			OpusAppVer expAppVer, short expDBVer) : this()
		{ 
			Name = triggerName; 
			AppVer = appVer; 
			ModifiedVer = modVer; 
			Description = description;
			ExpAppVer = expAppVer;
			ExpDBVer = expDBVer;
		}
		
		internal Trigger(string triggerName, OpusAppVer appVer, 
			short modVer, string description, OpusBuild build) : this()
		{ 
			Name = triggerName; 
			AppVer = appVer; 
			ModifiedVer = modVer; 
			Description = description; 
			Build = build; 
		} 
		
		internal Trigger(string triggerName, OpusAppVer appVer, 
			short modVer, string description, OpusBuild build,
			OpusAppVer expAppVer, short expDBVer) : this()
		{ 
			Name = triggerName; 
			AppVer = appVer; 
			ModifiedVer = modVer; 
			Description = description;
			Build = build;
			ExpAppVer = expAppVer;
			ExpDBVer = expDBVer; 
		} 
	} 
} 
