/*
 * Records a card payment through the [InsertRecord] stored procedure with a fixed code, text,
 * status and flags, and discards any result set the procedure returns.
 */
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace Rallavik.Online.OnlineBooking.Backend.Data
{
	internal sealed class PaymentDAC : BaseDAC
	{
		public PaymentDAC(BELSAVEL.DesktopApplication.ConnectionString connectionString)
			: base(connectionString)
		{
		}

		internal void CreatePayment(int patientID, int clinicID, int clinicianID, double amount)
		{
			// PID, BID, RID, Hon, Kode, Tekst, Status, CodeX, TVR99
			List<SqlParameter> sqlParams = new List<SqlParameter>
			{
				new SqlParameter("@PID", patientID),
				new SqlParameter("@BID", clinicianID),
				new SqlParameter("@RID", clinicID),
				new SqlParameter("@Hon", amount),
				new SqlParameter("@Kode", 2100),
				new SqlParameter("@Tekst", "Betalning betalkort, Bokavård"),
				new SqlParameter("@Status", "U"),
				new SqlParameter("@CodeX", "99"),
				new SqlParameter("@TVR99", false)
			};

			ExecuteQuery("[InsertRecord]", sqlParams, CommandType.StoredProcedure);
		}

	}

}
