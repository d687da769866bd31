/*
 * Reads license data with plain SQL: the license blob from the Application table, and the license
 * id stored for a clinician actor or a clinic actor.
 */
using System.Data;
using System.Data.SqlClient;

namespace Rallavik.Online.OnlineBooking.Backend.Data
{
	internal sealed class LicenseDAC : BaseDAC, ILicenseDAC
	{
		internal LicenseDAC(BELSAVEL.DesktopApplication.ConnectionString connectionString)
			: base(connectionString)
		{
		}

		public byte[] GetLicenseData()
		{
			// The null is cast so the call binds to the single-parameter overload instead of being
			// ambiguous with the list overload.
			var res = ExecuteQuery(@"
SELECT TOP 1 [LicenseProfile]
  FROM [Application]", (SqlParameter)null, CommandType.Text);

			return res.Tables[0].Rows[0][0] as byte[];
		}

		public int GetClinicianLicenseID(int clinicianId)
		{
			SqlParameter param = CreateSqlParameter("@ClinicianId", clinicianId);
			int? ret = ExecuteScalar(@"
SELECT TOP 1 EmployeeLicenseID
  FROM EmployeeActor
 WHERE ActorID = @ClinicianId", param);
			return ret.Value;
		}

		public int GetClinicLicenseID(int clinicId)
		{
			SqlParameter param = CreateSqlParameter("@ClinicId", clinicId);
			int? ret = ExecuteScalar(@"
SELECT TOP 1 BusinessLicenseID
  FROM BusinessActor
 WHERE ActorID = @ClinicId", param);
			return ret.Value;
		}
	}
}
