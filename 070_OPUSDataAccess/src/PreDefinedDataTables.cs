/*
 * Holds predefined data tables in a SortedList keyed by order number, with a Hashtable from table
 * name to that number. Before a table is stored, each of its rows is checked against the connected
 * DB's current build, application version and DB version, and only rows in effect for that
 * database are copied. A name not yet held is passed to OpusDBPredef.AddDataTable. The class is
 * its own enumerator and yields DataTables in ascending order number.
 */
using System;
using System.Collections;
using System.Data;
using Microsoft.SqlServer.Management.Common;
using Microsoft.SqlServer.Management.Smo;
using OPUS.Main;

namespace OPUS.DataAccess
{ 
	internal class PreDefinedDataTables : IDictionaryEnumerator 
	{ 
		private SortedList _dtList; 
		private Hashtable _dtIndex; 
		private IDictionaryEnumerator _dtEnum; 		
		private OpusBuild _build = OPUS.Main.OpusBuild.General; 
		/// <summary>
		/// These work as scratch fields: OKtoKeepRow overwrites them for each row it checks, so
		/// after a filter they hold the last row's values.
		/// </summary>
		private OpusAppVer _appVer; 
		private short _dbVer; 
		private OpusAppVer _expAppVer; 
		private short _expDBVer; 
		private DB _db; 
		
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
		 
		internal OpusAppVer AppVer 
		{ 
			get 
			{ 
				return _appVer; 
			} 
			set 
			{ 
				_appVer = value;
			}
		} 
		
		internal short DBVer 
		{ 
			get 
			{ 
				return _dbVer; 
			}
			set 
			{ 
				_dbVer = value;
			} 
		} 
		
		internal OpusBuild Build 
		{ 
			get 
			{ 
				return _build; 
			} 
			set 
			{ 
				_build = value; 
			} 
		} 
		
		internal OpusAppVer ExpAppVer 
		{ 
			get 
			{ 
				return _expAppVer;
			} 
			set 
			{ 
				_expAppVer = value;
			}
		} 
		
		internal short ExpDBVer 
		{ 
			get 
			{ 
				return _expDBVer; 
			} 
			set 
			{ 
				_expDBVer = value; 
			} 
		} 
		
		internal PreDefinedDataTables() 
		{ 
			_dtList = new SortedList(); 
			_dtIndex = new Hashtable(); 
		}
		
		internal PreDefinedDataTables(DB db) : this() 
		{ 
			_db = db; 
		} 
		
		internal DataTable this[string dtName] 
		{ 
			get 
			{ 
				try 
				{ 
					if (_dtIndex.ContainsKey(dtName)) 
					{ 
						// The stored value is unboxed as int; both Add overloads store int keys.
						return (DataTable)_dtList[(int)_dtIndex[dtName]]; 
					} 
					else 
					{ 
						
						OpusDBPredef opusDBPredef = new OpusDBPredef(_db); 
						
						return opusDBPredef.AddDataTable(dtName); 
					} 
				} 
				catch (NullReferenceException) 
				{ 
					OpusDBPredef opusDBPredef = new OpusDBPredef(_db); 
					DataTable dt = new DataTable(); 
					
					return opusDBPredef.AddDataTable(dtName); 
				} 
			} 
		} 
		
		internal void Add(DataTable dt) 
		{ 
			dt = CheckToAdd(dt);
			 
			if (dt != null) 
			{ 
				// Every table added through this overload takes order key 10, so a second one
				// throws ArgumentException from SortedList.Add.
				_dtList.Add(10, dt); 
				_dtIndex.Add(dt.TableName, 10); 
			}
		} 
		
		internal void Add(PredefinedDataTable dt) 
		{ 
			// The caller's PredefinedDataTable gets the filtered copy in place of its original
			// table.
			dt.DataTable = CheckToAdd(dt.DataTable); 
			
			if (dt.DataTable != null) 
			{ 
				_dtList.Add((int)dt.OrderNum, dt.DataTable); 
				_dtIndex.Add(dt.DataTable.TableName, (int)dt.OrderNum); 
			} 
		} 
		
		private DataTable CheckToAdd(DataTable dt) 
		{ 
			// Clone copies the schema without rows, then ImportRow copies only the kept rows; a
			// table whose rows all fail still comes back, empty.
			DataTable dtToAdd = dt.Clone(); 
			
			foreach (DataRow row in dt.Rows) 
			{ 
				if (OKtoKeepRow(row)) 
				{ 
					dtToAdd.ImportRow(row); 
				}
			} 
			
			return dtToAdd;
		}
		
		private bool OKtoKeepRow(DataRow pRow) 
		{ 
			// The casts need these columns to be exactly short, short, int, short and short; a
			// DBNull or any other type throws InvalidCastException.
			AppVer = (OpusAppVer)(short)pRow["AppVer"]; 
			DBVer = (short)pRow["DBVer"]; 
			Build = (OpusBuild)(int)pRow["OpusBuild"]; 
			ExpAppVer = (OpusAppVer)(short)pRow["ExpAppVer"]; 
			ExpDBVer = (short)pRow["ExpDBVer"]; 
			
			// The build test is a bit overlap: row flags 1 against a current 3 pass, while 4
			// against 3 give 0 and the row is dropped.
			if ((Build & CurrentBuild) > 0) 
			{ 
				// A row is kept when it was introduced at or before the current version and has
				// not yet expired, with ExpAppVer 0 meaning no expiry; at current DBVer 20 of the
				// same AppVer, a row from DBVer 15 expiring at 20 is dropped and one expiring at
				// 21 is kept.
				if (((AppVer < CurrentAppVer) || (AppVer == CurrentAppVer && DBVer <= CurrentDBVer)) && 
					((ExpAppVer == 0) || (ExpAppVer > CurrentAppVer) || ((ExpAppVer == CurrentAppVer) && (ExpDBVer > CurrentDBVer)))) 
				{ 
					return true; 
				} 
			} 
			else 
			{ 
				return false;
			} 
			
			return false; 
		} 
		
		public IDictionaryEnumerator GetEnumerator() 
		{ 
			_dtEnum = _dtList.GetEnumerator(); 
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
			_dtEnum.Reset(); 
		} 
		
		public object Current 
		{
			get 
			{ 
				return (DataTable)_dtEnum.Value; 
			} 
		}
		 
		public bool  MoveNext() 
		{ 
			return _dtEnum.MoveNext(); 
		} 
		
		internal int Count 
		{ 
			get 
			{ 
				return _dtList.Count; 
			} 
		} 
	} 
	
	internal class PredefinedDataTable 
	{ 
		short _orderNum; 
		DataTable _dt; 
		
		internal short OrderNum 
		{ 
			get 
			{ 
				return _orderNum; 
			} 
			set
			{
				_orderNum = value;
			} 
		} 
		
		internal DataTable DataTable 
		{ 
			get 
			{ 
				return _dt;
			} 
			set 
			{ 
				_dt = value; 
			} 
		}
	}
}
