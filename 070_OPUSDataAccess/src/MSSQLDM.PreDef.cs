using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace OPUS.DataAccess
{
	internal partial class MSSQLDM
	{
		partial void SavePreDef(DataTable dt, int? id, bool updateFromSupply, ref bool done)
		{
			DBModifier modifier = new DBModifier();
			modifier.LoginInfo = _loginInfo;
			if (id.HasValue)
				modifier.UpdatePreDef(dt, id.Value, updateFromSupply);
			else
				modifier.UpdatePreDef(dt);
			done = true;
		}

		/// <summary>
		/// DBManager.UpdatePredefine: the predefined tables whose name is like nameFilter and that were changed in the
		/// last days days get this version's predefined rows again (DBModifier.UpdatePreDef adds the missing ones).
		/// </summary>
		internal void UpdatePredefine(string nameFilter, int days)
		{
			List<string> names = new List<string>();
			using (SqlConnection conn = OpenConnection())
			using (SqlCommand cmd = Command(conn, "SELECT name FROM sys.tables WHERE name LIKE @nameFilter AND modify_date >= DATEADD(day, -@days, GETDATE())",
				new SqlParameter("@nameFilter", nameFilter), new SqlParameter("@days", days)))
			using (SqlDataReader reader = cmd.ExecuteReader())
				while (reader.Read())
					names.Add(reader.GetString(0));
			foreach (DataTable dt in new OpusDBPredef(_db).AddPredefines())
				if (names.Exists(name => string.Equals(name, dt.TableName, System.StringComparison.OrdinalIgnoreCase)))
					AddPreDefValue(dt);
		}
	}
}
