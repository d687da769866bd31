/*
 * Keeps a database's functions in two linked maps: a Hashtable from name to order number and a
 * SortedList from order number to Function, plus an ArrayList of every added item. A lookup by
 * name goes from name to order number to Function, and a name not yet held is handed to
 * OpusFunction.AddFunction instead. The class is its own enumerator: GetEnumerator opens a cursor
 * on the sorted list, so foreach yields Functions in ascending order number.
 */
using System; 
using System.Collections;
using Microsoft.SqlServer.Management.Common;
using Microsoft.SqlServer.Management.Smo;
using OPUS.Main; 

namespace OPUS.DataAccess 
{ 
	internal class Functions : IDictionaryEnumerator 
	{
		private ArrayList _functions;
		private SortedList _functionList;
		private Hashtable _functionIndex;
		private DB _db; 
		/// <summary>
		/// Copy of the sorted list's size, refreshed by every Add; the byte cast holds sizes up to
		/// 255.
		/// </summary>
		private byte _count; 
		private IDictionaryEnumerator _functionsEnum;
		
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
		 
		internal Functions() 
		{ 
			_functions = new ArrayList(); 
			_functionIndex = new Hashtable(); 
			_functionList = new SortedList(); 
		} 
		
		internal Functions(DB db) : this()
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
		
		/// <summary>
		/// Convert.ToChar throws OverflowException for values outside 0 to 65535.
		/// </summary>
		public static char Chr(int i)
		{
			return Convert.ToChar(i);
		}
		
		public static int Asc(char ch)
		{
			// The implicit char-to-int conversion yields the UTF-16 code unit, so 'A' gives 65.
			return ch;
		}
	 
		internal Function this[string functionName] 
		{ 
			get 
			{ 
				try
				{
					// For a name not in the index the Hashtable returns null, and unboxing null to
					// byte throws NullReferenceException.
					return (Function)_functionList[(byte)_functionIndex[functionName]];
				}
				catch(Exception ex)
				{
					// Either test matches a NullReferenceException, which sends the name to
					// AddFunction; any other exception makes the lookup return null.
					if(ex.Message == "Object reference not set to an instance of an object." ||
						ex is NullReferenceException)
					{
						OpusFunction opusFunction = new OpusFunction(_db);
						Function function = new Function();
						
						return opusFunction.AddFunction(functionName);
					}
					else
					{
						return null;
					}
				}
			}
		}
		
		internal void Add(Function _function) 
		{ 
			// A duplicate name or order number throws ArgumentException from Hashtable.Add or
			// SortedList.Add, after the ArrayList has already taken the item.
			_functions.Add(_function); 
			_functionIndex.Add(_function.Name, _function.OrderNum); 
			_functionList.Add(_function.OrderNum, _function); 
			_count = (byte)_functionList.Count;
		}
		 
		internal void Add(string functionName, string commandLine, OpusAppVer appVer, 
			short modifiedVer, string description) 
		{ 
			Add(new Function(functionName, appVer, modifiedVer, description)); 
		} 
		
		internal void Add(string functionName, string commandLine, OpusAppVer appVer, 
			short modifiedVer, string description, OpusAppVer expAppVer, short expDBVer) 
		{ 
			Add(new Function(functionName, appVer, modifiedVer, description, expAppVer, expDBVer)); 
		} 
		
		internal void Add(string functionName, string commandLine, OpusAppVer appVer, 
			short modifiedVer, string description, OpusBuild build) 
		{ 
			Add(new Function(functionName, appVer, modifiedVer, description, build)) ;
		} 
		
		internal void Add(string functionName, string commandLine, OpusAppVer appVer, 
			short modifiedVer, string description, OpusBuild build, OpusAppVer expAppVer, short expDBVer) 
		{ 
			Add(new Function(functionName, appVer, modifiedVer, description, build, expAppVer, expDBVer)); 
		}
	 
		public IDictionaryEnumerator GetEnumerator() 
		{ 
			// There is one shared cursor: calling GetEnumerator again restarts it, and Reset,
			// Current and MoveNext throw NullReferenceException until it has been called once.
			_functionsEnum = _functionList.GetEnumerator(); 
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
			_functionsEnum.Reset(); 
		} 
		
		public object Current 
		{ 
			get 
			{ 
				return (Function)_functionsEnum.Value; 
			} 
		} 
		
		public bool  MoveNext() 
		{ 
			return _functionsEnum.MoveNext(); 
		} 
	} 
} 
