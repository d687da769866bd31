using System;
using System.Data;
using System.Data.SqlClient;
using System.IO;
using OPUS.General;

namespace OPUS.DataAccess
{
	/// <summary>
	/// The supply: the reference data that ships with the program as an Access database (the
	/// Supply32 resource) and is copied into the OPUS database. Only the members the database
	/// manager calls are here.
	/// </summary>
	public partial class Supply
	{
		private readonly string _culture;

		public Supply()
		{
		}

		public Supply(string culture)
		{
			_culture = culture;
		}

		public LoginInfo LoginInfo { get; set; }

		/// <summary>
		/// Writes the supply database of the resources to a file of the temp folder and returns
		/// its path.
		/// </summary>
		public string SaveSupplyToFileFromResource()
		{
			string fileName = Path.Combine(Path.GetTempPath(), "OpusSupply32.mdb");
			File.WriteAllBytes(fileName, Properties.Resources.Supply32);
			return fileName;
		}

		/// <summary>
		/// Brings the Permission rows of the database to those of the supply's Permission table:
		/// rows with the key of a supply row take its values, missing ones are added.
		/// </summary>
		public void UpdatePermission(DataSet dsPermission)
		{
			DataTable supply = dsPermission.Tables["Permission"];
			if (supply == null || supply.Rows.Count == 0)
				return;
			using (SqlConnection conn = new SqlConnection(LoginInfo.ConnectionString))
			using (SqlDataAdapter adapter = new SqlDataAdapter("SELECT * FROM Permission", conn))
			using (SqlCommandBuilder builder = new SqlCommandBuilder(adapter))
			{
				DataTable current = new DataTable("Permission");
				adapter.MissingSchemaAction = MissingSchemaAction.AddWithKey;
				adapter.Fill(current);
				foreach (DataRow row in supply.Rows)
				{
					object[] key = Array.ConvertAll(current.PrimaryKey, c => row[c.ColumnName]);
					DataRow target = key.Length > 0 ? current.Rows.Find(key) : null;
					if (target == null)
					{
						target = current.NewRow();
						current.Rows.Add(target);
					}
					foreach (DataColumn column in current.Columns)
						if (!column.AutoIncrement && !column.ReadOnly && supply.Columns.Contains(column.ColumnName))
							target[column] = row[column.ColumnName];
				}
				adapter.Update(current);
			}
		}
	}
}
