/*
 * Public collection of Script objects indexed two ways: a Hashtable from name to order number and
 * a SortedList from order number to Script. A lookup by name first checks the index, and unknown
 * names go to OpusScript.AddScript so the caller still gets a Script. GetEnumerator points the
 * collection's own cursor at the sorted list, so foreach returns Scripts in ascending order
 * number.
 */
using System; 
using System.Collections;
using Microsoft.SqlServer.Management.Common;
using Microsoft.SqlServer.Management.Smo;
using OPUS.Main; 

namespace OPUS.DataAccess 
{ 
	public class Scripts : IDictionaryEnumerator 
	{
		private ArrayList _scripts;
		private SortedList _scriptList;
		private Hashtable _scriptIndex;
		private DB _db; 
		/// <summary>
		/// Mirrors the sorted list's size after every Add; the byte cast holds sizes up to 255.
		/// </summary>
		private byte _count; 
		private IDictionaryEnumerator _scriptsEnum;
		
		public DB DB 
		{ 
			get 
			{ 
				return _db; 
			} 
			set 
			{ 
				_db = value; 
			}
		}
		
		internal OpusAppVer CurrentAppVer 
		{ 
			get 
			{ 
				return _db.CurrentAppVer; 
			} 
		}
		 
		internal short CurrentDBVer 
		{ 
			get 
			{ 
				return _db.CurrentDBVer; 
			} 
		}
		 
		internal OpusBuild CurrentBuild 
		{ 
			get 
			{ 
				return _db.CurrentBuild;
			} 
		} 
		
		internal Scripts() 
		{ 
			_scripts = new ArrayList(); 
			_scriptIndex = new Hashtable(); 
			_scriptList = new SortedList(); 
		} 
		
		internal Scripts(DB db) : this()
		{ 
			_db = db; 
		} 
		
		internal byte Count 
		{ 
			get 
			{ 
				return _count; 
			} 
		} 
		
		internal Script this[string scriptName] 
		{
			get 
			{ 
				try
				{
					if (_scriptIndex.ContainsKey(scriptName))
					{
						return (Script)_scriptList[(byte)_scriptIndex[scriptName]];
					}
					else
					{
						OpusScript opusScript = new OpusScript(_db);
						Script scr = new Script();
						
						return opusScript.AddScript(scriptName);
					}
				}
				catch(NullReferenceException)
				{
					OpusScript opusScript = new OpusScript(_db);
					Script scr = new Script();
						
					return opusScript.AddScript(scriptName);
				}
			}
		}
		
		internal void Add(Script _script) 
		{ 
			// A duplicate name or order number throws ArgumentException after the ArrayList has
			// already taken the item.
			_scripts.Add(_script); 
			_scriptIndex.Add(_script.Name, _script.OrderNum); 
			_scriptList.Add(_script.OrderNum, _script); 
			_count = (byte)_scriptList.Count;
		}
		 
		internal void Add(string scriptName, string commandLine, OpusAppVer appVer, 
			short modifiedVer, string description) 
		{ 
			Add(new Script(scriptName, appVer, modifiedVer, description)); 
		} 
		
		internal void Add(string scriptName, string commandLine, OpusAppVer appVer, 
			short modifiedVer, string description, OpusAppVer expAppVer, short expDBVer) 
		{ 
			Add(new Script(scriptName, appVer, modifiedVer, description, expAppVer, expDBVer)); 
		} 
		
		internal void Add(string scriptName, string commandLine, OpusAppVer appVer, 
			short modifiedVer, string description, OpusBuild build) 
		{ 
			Add(new Script(scriptName, appVer, modifiedVer, description, build)) ;
		} 
		
		internal void Add(string scriptName, string commandLine, OpusAppVer appVer, 
			short modifiedVer, string description, OpusBuild build, OpusAppVer expAppVer, short expDBVer) 
		{ 
			Add(new Script(scriptName, appVer, modifiedVer, description, build, expAppVer, expDBVer)); 
		}
	 
		public IDictionaryEnumerator GetEnumerator() 
		{ 
			// Calling GetEnumerator again restarts the shared cursor; Reset, Current and MoveNext
			// throw NullReferenceException until it has been called once.
			_scriptsEnum = _scriptList.GetEnumerator(); 
			return this; 
		}
		
		public object Key 
		{ 
			get 
			{ 
				return null; 
			} 
		}
		
		public object Value 
		{ 
			get 
			{ 
				return null; 
			} 
		} 
		
		public DictionaryEntry Entry 
		{ 
			get 
			{ 
				return new DictionaryEntry();
			} 
		} 
		
		public void Reset() 
		{ 
			_scriptsEnum.Reset(); 
		} 
		
		public object Current 
		{ 
			get 
			{ 
				// Returns the Script held as the sorted-list entry's value, not its order-number
				// key.
				return (Script)_scriptsEnum.Value; 
			} 
		} 
		
		public bool  MoveNext() 
		{ 
			return _scriptsEnum.MoveNext(); 
		} 
	} 
}
