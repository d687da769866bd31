using System;
using System.Data;
using System.Data.SqlClient;

namespace OPUS.DataAccess
{
	/// <summary>
	/// The culture stamp of the database (Application.DBCulture of ApplicationID 1), as its callers use it: 032
	/// frmLogin.HandleDatabase reads it after the login and, when it is empty, frmLogin.UpdateDB saves the culture
	/// chosen there (LoginInfo.DBCulture) once the update has run.
	/// </summary>
	public partial class DBManager
	{
		/// <summary>The database's culture name, or "" when none is stamped.</summary>
		public string GetDBCulture()
		{
			using (SqlConnection connection = new SqlConnection(_loginInfo.ConnectionString))
			using (SqlCommand command = new SqlCommand("select DBCulture from Application where ApplicationID = 1", connection))
			{
				connection.Open();
				object res = command.ExecuteScalar();
				return (res == null || res == DBNull.Value) ? "" : (string)res;
			}
		}

		/// <summary>Stamps the database with the login's culture (LoginInfo.DBCulture).</summary>
		public void SaveDBCulture()
		{
			using (SqlConnection connection = new SqlConnection(_loginInfo.ConnectionString))
			using (SqlCommand command = new SqlCommand("update Application set DBCulture = @DBCulture where ApplicationID = 1", connection))
			{
				command.Parameters.Add("@DBCulture", SqlDbType.NVarChar, 5).Value = _loginInfo.DBCulture;
				connection.Open();
				command.ExecuteNonQuery();
			}
		}
	}
}
