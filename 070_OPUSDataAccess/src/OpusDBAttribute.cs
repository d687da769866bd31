/*
 * Attribute that tags a database object or update step with a name, order number, introducing
 * application version and DB version, the builds it applies to, and an optional expiry version
 * pair. Every constructor that names no build sets OpusBuild.General, except the table-type form,
 * which leaves the enum's zero value. FullDBVer packs the two version parts into one comparable
 * number. OpusVersion and FromBuildNumber are second names over the same fields as AppVer and
 * DBVer.
 */
using System;
using OPUS.Main; 

namespace OPUS.DataAccess
{ 
	internal class OpusDBAttribute : Attribute 
	{
		protected OpusAppVer _appVer;
		protected short _dbver;
		protected OpusAppVer _expAppVer;
		protected short _expDBver;
		protected OpusBuild _opusLang;
		protected string _name;
		protected short _orderNum;
		protected OpusTableType _tableType;
		/// <summary>
		/// Null unless it is set; ProgressInformation then falls back to a text built from the
		/// order number.
		/// </summary>
		protected string _progressInformation;
		
		public OpusDBAttribute(string name, short orderNum, OpusAppVer appVer, short dbver, OpusBuild opuslang)
		{ 
			_name = name; 
			_orderNum = orderNum; 
			_appVer = appVer; 
			_dbver = dbver; 
			_opusLang = opuslang;
		}
		
		/// <summary>
		/// Every constructor that sets ExpAppVer and ExpDBVer does so by chaining to this one.
		/// </summary>
		public OpusDBAttribute(string name, short orderNum, OpusAppVer appVer, short dbver, OpusBuild opuslang, OpusAppVer expAppVer, short expDBver)
		{ 
			_name = name; 
			_orderNum = orderNum; 
			_appVer = appVer; 
			_dbver = dbver;
			_opusLang = opuslang;
			_expAppVer = expAppVer;
			_expDBver = expDBver;
		}
		
		public OpusDBAttribute(short orderNum, OpusAppVer appVer, short dbver, OpusBuild build)
		{ 
			_orderNum = orderNum; 
			_appVer = appVer; 
			_dbver = dbver;
			_opusLang = build;
		}
		
		public OpusDBAttribute(short orderNum, OpusAppVer appVer, short dbver, OpusBuild build, string progressInformation)
		{ 
			_orderNum = orderNum; 
			_appVer = appVer; 
			_dbver = dbver;
			_opusLang = build;
			_progressInformation = progressInformation;
		}
		
		/// <summary>
		/// No build is set here, so OpusBuild keeps the enum's zero value rather than General.
		/// </summary>
		public OpusDBAttribute(string name, short orderNum, OpusAppVer appVer, short dbver, OpusTableType tableType)
		{ 
			_name = name; 
			_orderNum = orderNum; 
			_appVer = appVer; _dbver = dbver; 
			_tableType = tableType; 
		}
		
		/// <summary>
		/// The forms below name no build; they stand for every build, like DBEntity's default.
		/// </summary>
		public OpusDBAttribute()
		{
			_opusLang = OpusBuild.General;
		}

		public OpusDBAttribute(string name, short orderNum)
			: this(name, orderNum, OpusAppVer.Opus51, 0, OpusBuild.General)
		{
		}

		public OpusDBAttribute(string name, short orderNum, OpusAppVer appVer)
			: this(name, orderNum, appVer, 0, OpusBuild.General)
		{
		}

		public OpusDBAttribute(string name, short orderNum, OpusAppVer appVer, short dbver)
			: this(name, orderNum, appVer, dbver, OpusBuild.General)
		{
		}

		public OpusDBAttribute(string name, short orderNum, OpusAppVer appVer, short dbver, OpusAppVer opus_71, short opus71Version)
			: this(name, orderNum, appVer, dbver, OpusBuild.General, opus_71, opus71Version)
		{
		}

		/// <summary>
		/// The min pair lands in AppVer and DBVer, the max pair in ExpAppVer and ExpDBVer, and the
		/// order number is 0.
		/// </summary>
		public OpusDBAttribute(string OpusObjectName, OpusAppVer MinCommandVersion, short MinCommandBuild, OpusAppVer MaxCommandVersion, short MaxCommandBuild)
			: this(OpusObjectName, 0, MinCommandVersion, MinCommandBuild, OpusBuild.General, MaxCommandVersion, MaxCommandBuild)
		{
		}

		/// <summary>
		/// An update step named by its number alone: the number is also its DB version.
		/// </summary>
		public OpusDBAttribute(short orderNum, OpusAppVer appVer)
			: this(orderNum, appVer, orderNum, OpusBuild.General)
		{
		}

		/// <summary>
		/// Unlike the two-argument form, DBVer here is given separately from the order number.
		/// </summary>
		public OpusDBAttribute(short orderNum, OpusAppVer appVer, short dbver)
			: this(orderNum, appVer, dbver, OpusBuild.General)
		{
		}

		/// <summary>
		/// Named form of an update step: OpusVersion is AppVer, FromBuildNumber is DBVer.
		/// </summary>
		public OpusAppVer OpusVersion
		{
			get { return _appVer; }
			set { _appVer = value; }
		}

		public short FromBuildNumber
		{
			get { return _dbver; }
			set { _dbver = value; }
		}

		public short ToBuildNumber { get; set; }

		public string Name 
		{ 
			get 
			{ 
				return _name;
			} 
			set 
			{ 
				_name = value;
			}
		} 
		
		public short OrderNum 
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
		 
		public int FullDBVer 
		{ 
			get 
			{ 
				// Packs both parts into one int: an AppVer whose numeric value is 5 with DBVer 12
				// gives 50012, so comparisons order by AppVer first; this holds only while DBVer
				// stays below 10000.
				return (int)_appVer * 10000 + _dbver;
			} 
		} 
		
		public OpusAppVer AppVer 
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
		 
		public short DBVer 
		{ 
			get 
			{ 
				return _dbver; 
			} 
			set 
			{ 
				_dbver = value;
			}
		}
		 
		public OpusBuild OpusBuild 
		{ 
			get 
			{ 
				return _opusLang; 
			} 
			set 
			{ 
				_opusLang = value;
			}
		}
		 
		public OpusAppVer ExpAppVer 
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
		
		public short ExpDBVer 
		{ 
			get 
			{ 
				return _expDBver; 
			} 
			set 
			{ 
				_expDBver = value;
			}
		}
		
		public OpusTableType TableType
		{
			get
			{
				return _tableType;
			}
			set
			{
				_tableType = value;
			}
		}
		
		public string ProgressInformation
		{
			get
			{
				if (_progressInformation == null)
				{
					// With no text set, order number 42 gives "Update 42".
					return "Update " + _orderNum;
				}
				else
				{
					return _progressInformation;
				}
			}
			set
			{
				_progressInformation = value;
			}
		}
	} 
} 
