using System;
using System.Reflection;
using OPUS.General;
using OPUS.Main;

namespace OPUS.DataAccess
{
	/// <summary>
	/// Makes the tables of a DB from the attributed table methods of this class, choosing for each
	/// name the definition valid for the DB's build and version, as OpusSP does for procedures.
	/// </summary>
	internal partial class OpusTables
	{
		private LoginInfo _loginInfo;

		internal OpusTables()
		{
		}

		internal OpusTables(DB db)
		{
			objDB = db;
		}

		internal OpusTables(OpusAppVer currentAppVer, short currentDBVer, OpusBuild currentBuild, LoginInfo loginInfo)
		{
			objDB = new DB(currentAppVer, currentDBVer, currentBuild);
			_loginInfo = loginInfo;
		}

		/// <summary>
		/// True when the attribute's build and version window take in the DB's current state: from
		/// (AppVer, DBVer) inclusive until (ExpAppVer, ExpDBVer) exclusive; an ExpAppVer of 0 never
		/// expires.
		/// </summary>
		private bool IsValid(OpusDBAttribute attr, DB db)
		{
			if ((attr.OpusBuild & db.CurrentBuild) == 0)
				return false;
			if (!(attr.AppVer < db.CurrentAppVer || (attr.AppVer == db.CurrentAppVer && attr.DBVer <= db.CurrentDBVer)))
				return false;
			return attr.ExpAppVer == 0 || attr.ExpAppVer > db.CurrentAppVer ||
				(attr.ExpAppVer == db.CurrentAppVer && attr.ExpDBVer > db.CurrentDBVer);
		}

		private Table Invoke(MethodInfo m, OpusDBAttribute attr)
		{
			OrderNum = attr.OrderNum;
			Table table = (Table)m.Invoke(this, null);
			if (table != null && !objDB.Tables.Contains(table.Name))
				objDB.Tables.Add(table);
			return table;
		}

		/// <summary>
		/// The table of that name valid for the DB, added to the DB's tables; null when none is.
		/// </summary>
		internal Table AddTable(string tableName)
		{
			Table table = null;
			foreach (MethodInfo m in GetType().GetMethods())
			{
				if (m.ReturnType != typeof(Table))
					continue;
				foreach (Attribute attribute in Attribute.GetCustomAttributes(m))
				{
					OpusDBAttribute attr = attribute as OpusDBAttribute;
					if (attr != null && string.Equals(attr.Name, tableName, StringComparison.OrdinalIgnoreCase) && IsValid(attr, objDB))
						table = Invoke(m, attr);
				}
			}
			return table;
		}

		/// <summary>
		/// Every table valid for the DB, import tables left out.
		/// </summary>
		internal Tables AddTables()
		{
			foreach (MethodInfo m in GetType().GetMethods())
			{
				if (m.ReturnType != typeof(Table))
					continue;
				foreach (Attribute attribute in Attribute.GetCustomAttributes(m))
				{
					OpusDBAttribute attr = attribute as OpusDBAttribute;
					if (attr != null && attr.TableType != OpusTableType.Import && IsValid(attr, objDB))
						Invoke(m, attr);
				}
			}
			return objDB.Tables;
		}

		/// <summary>
		/// The import table of that name valid for the DB's version. Import tables name no build
		/// (their attribute sets only the table type), so the build is not asked.
		/// </summary>
		internal Table AddImportTable(string tableName)
		{
			Table table = null;
			foreach (MethodInfo m in GetType().GetMethods())
			{
				if (m.ReturnType != typeof(Table))
					continue;
				foreach (Attribute attribute in Attribute.GetCustomAttributes(m))
				{
					OpusDBAttribute attr = attribute as OpusDBAttribute;
					if (attr != null && attr.TableType == OpusTableType.Import && string.Equals(attr.Name, tableName, StringComparison.OrdinalIgnoreCase))
					{
						OrderNum = attr.OrderNum;
						table = (Table)m.Invoke(this, null);
					}
				}
			}
			return table;
		}

		/// <summary>
		/// Fills the given DB with the tables as they stand in the given application version.
		/// </summary>
		internal void FillDBWithTablesInAppVer(DB db, OpusAppVer appVer)
		{
			objDB = new DB(appVer, 0, db.CurrentBuild);
			objDB.Tables = db.Tables;
			db.Tables.DB = objDB;
			AddTables();
			db.Tables.DB = db;
			foreach (Table table in db.Tables)
				table.DB = db;
		}
	}
}
