/*
 * Collects View objects in a SortedList keyed by order number, with a Hashtable from lower-cased
 * name to that number, so lookups by name ignore case. A name not held goes to OpusView.AddView,
 * built with the collection's DB and login info. The collection is its own enumerator over the
 * sorted list and yields Views in ascending order number.
 */
using System; 
using System.Collections;
using Microsoft.SqlServer.Management.Common;
using Microsoft.SqlServer.Management.Smo;
using OPUS.Main; 
using OPUS.General; 

namespace OPUS.DataAccess 
{ 
	internal class Views : IDictionaryEnumerator 
	{
		private ArrayList _views;
		private SortedList _viewList;
		private Hashtable _viewIndex;
		private LoginInfo _loginInfo;
		private DB _db; 
		private byte _count; 
		private IDictionaryEnumerator _viewsEnum; 
		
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
		
		internal OPUS.Main.OpusBuild CurrentBuild 
		{ 
			get 
			{ 
				return _db.CurrentBuild; 
			} 
		} 
		
		internal Views() 
		{ 
			_views = new ArrayList(); 
			_viewIndex = new Hashtable(); 
			_viewList = new SortedList(); 
		} 
		
		internal Views(DB db) : this()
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
		
		internal View this[string viewName] 
		{ 
			get 
			{ 
				try
				{
					// Both the looked-up name and the stored key go through ToLower, which uses
					// the current culture, so "Sales" and "SALES" reach the same entry.
					if (_viewIndex.ContainsKey(viewName.ToLower()))
					{
						// The stored order number is converted to short before the sorted-list
						// lookup.
						return (View)_viewList[Convert.ToInt16(_viewIndex[viewName.ToLower()])];
					}
					else
					{
						OpusView opusView = new OpusView(_db, _loginInfo);
						View view = new View();
						
						return opusView.AddView(viewName);
					}
				}
				catch(NullReferenceException)
				{
					OpusView opusView = new OpusView(_db, _loginInfo);
					View view = new View();
						
					return opusView.AddView(viewName);
				}
			} 
		} 
		
		internal void Add(View _view) 
		{ 
			_views.Add(_view); 
			// The name is lower-cased on the way in to match the indexer, so a second name that
			// differs only in case throws ArgumentException.
			_viewIndex.Add(_view.Name.ToLower(), _view.OrderNum); 
			_viewList.Add(_view.OrderNum, _view); 
			_count = (byte)_viewList.Count; 
		} 
		
		internal void Add(string viewName, string commandLine, OpusAppVer appVer, short modifiedVer, string description) 
		{ 
			Add(new View(viewName, appVer, modifiedVer, description)); 
		} 
		
		internal void Add(string viewName, string commandLine, OpusAppVer appVer, 
			short modifiedVer, string description, OpusAppVer expAppVer, short expDBVer) 
		{ 
			Add(new View(viewName, appVer, modifiedVer, description, expAppVer, expDBVer)); 
		} 
		
		internal void Add(string viewName, string commandLine, OpusAppVer appVer, 
			short modifiedVer, string description, OPUS.Main.OpusBuild build) 
		{ 
			Add(new View(viewName, appVer, modifiedVer, description, build)) ;
		} 
		
		internal void Add(string viewName, string commandLine, OpusAppVer appVer, 
			short modifiedVer, string description, OpusBuild build, OpusAppVer expAppVer, short expDBVer) 
		{ 
			Add(new View(viewName, appVer, modifiedVer, description, build, expAppVer, expDBVer)); 
		}
	 
		public IDictionaryEnumerator GetEnumerator() 
		{ 
			// Restarts the single shared cursor; Reset, Current and MoveNext need this call first.
			_viewsEnum = _viewList.GetEnumerator(); 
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
			_viewsEnum.Reset(); 
		} 
		
		public object Current 
		{ 
			get 
			{ 
				return (View)_viewsEnum.Value; 
			} 
		} 
		
		public bool  MoveNext() 
		{ 
			return _viewsEnum.MoveNext(); 
		} 
	} 
} 
