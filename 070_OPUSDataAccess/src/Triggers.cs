/*
 * Collects Trigger objects in two maps: name to order number in a Hashtable and order number to
 * Trigger in a SortedList. The indexer resolves a name through both maps, hands unknown names to
 * OpusTrigger.AddTrigger, and returns null on other system exceptions. The collection enumerates
 * itself over the sorted list, so foreach yields Triggers in ascending order number.
 */
using System; 
using System.Collections;
using Microsoft.SqlServer.Management.Common;
using Microsoft.SqlServer.Management.Smo;
using OPUS.Main; 

namespace OPUS.DataAccess 
{ 
	internal class Triggers : IDictionaryEnumerator 
	{
		private ArrayList _triggers;
		private SortedList _triggerList;
		private Hashtable _triggerIndex;
		private DB _db; 
		private IDictionaryEnumerator _triggersEnum;
		/// <summary>
		/// Set after every Add to the sorted list's size; the byte cast holds sizes up to 255.
		/// </summary>
		private byte _count; 
		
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
		 
		internal Triggers() 
		{ 
			_triggers = new ArrayList(); 
			_triggerIndex = new Hashtable(); 
			_triggerList = new SortedList(); 
		} 
		
		internal Triggers(DB db) : this()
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
		
		internal Trigger this[string triggerName] 
		{
			get 
			{ 
				try
				{
					if (_triggerIndex.ContainsKey(triggerName))
					{
						return (Trigger)_triggerList[(byte)_triggerIndex[triggerName]];
					}
					else
					{
						OpusTrigger opusTrigger = new OpusTrigger(_db);
						Trigger trg = new Trigger();
						
						return opusTrigger.AddTrigger(triggerName);
					}
				}
				catch(NullReferenceException)
				{
					OpusTrigger opusTrigger = new OpusTrigger(_db);
					Trigger trg = new Trigger();
						
					return opusTrigger.AddTrigger(triggerName);
				}
				catch(SystemException)
				{
					return null;
				}
			}
		}
		
		internal void Add(Trigger _trigger) 
		{ 
			_triggers.Add(_trigger); 
			// A duplicate name or order number throws ArgumentException after the item is already
			// in the ArrayList.
			_triggerIndex.Add(_trigger.Name, _trigger.OrderNum); 
			_triggerList.Add(_trigger.OrderNum, _trigger); 
			_count = (byte)_triggerList.Count;
		}
		 
		internal void Add(string triggerName, string commandLine, OpusAppVer appVer, 
			short modifiedVer, string description) 
		{ 
			Add(new Trigger(triggerName, appVer, modifiedVer, description)); 
		} 
		
		internal void Add(string triggerName, string commandLine, 
			OpusAppVer appVer, short modifiedVer, string description, 
			OpusAppVer expAppVer, short expDBVer) 
		{ 
			Add(new Trigger(triggerName, appVer, modifiedVer, description, expAppVer, expDBVer)); 
		} 
		
		internal void Add(string triggerName, string commandLine, OpusAppVer appVer, 
			short modifiedVer, string description, OpusBuild build, OpusAppVer expAppVer, short expDBVer) 
		{ 
			Add(new Trigger(triggerName, appVer, modifiedVer, description, build, expAppVer, expDBVer)); 
		} 
		
		public IDictionaryEnumerator  GetEnumerator() 
		{ 
			// Restarts the shared cursor; Reset, Current and MoveNext need this call first.
			_triggersEnum = _triggerList.GetEnumerator(); 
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
				return new DictionaryEntry ();
			} 
		} 
		
		public void Reset() 
		{ 
			_triggersEnum.Reset(); 
		} 
		
		public object Current 
		{ 
			get 
			{ 
				return (Trigger)_triggersEnum.Value; 
			}
		} 
		
		public bool  MoveNext() 
		{ 
			return _triggersEnum.MoveNext(); 
		} 
	} 
} 
