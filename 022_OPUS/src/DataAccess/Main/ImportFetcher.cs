/*
 * Counts ImportFile rows whose checksum or file GUID matches the given values. It fills the
 * inherited fetcher fields, runs GetData and reads the single count row, so a nonzero result means
 * the content or the GUID was seen before.
 */
using System;
using System.Collections;
using System.Data;
using System.Data.SqlClient;
using System.Data.Common;
using OPUS.DataAccess.General;

namespace OPUS.DataAccess.Main
{
	public class ImportFetcher : OPUSFetcher
	{
		public ImportFetcher() : base()
		{
		}
		#region Public methods

		public virtual int GetNumberOfFileImports(string checksum, Guid fileGuid)
		{
			this.DataSetToUse = new DataSet();
			this.SelectString = "SELECT COUNT(*) AS NumberOfFiles " +
				"FROM ImportFile " +
				"WHERE [CheckSum] = @CheckSum OR FileGUID = @FileGUID";
			this.selectParamsArrList = new ArrayList();
			this.selectParamsArrList.Add(new SqlParameter("@CheckSum", checksum));
			this.selectParamsArrList.Add(new SqlParameter("@FileGUID", fileGuid));
			this.tableMapArray = new ArrayList();
			this.tableMapArray.Add(new DataTableMapping("Table", "Table"));
			this.UpdRowSource = UpdateRowSource.Both;
			this.CmdType = CommandType.Text;
			this.GetData();

			// COUNT(*) always returns exactly one row, so Rows[0] exists even when nothing
			// matches; the count is then 0.
			return (int)this.DataSetToUse.Tables["Table"].Rows[0]["NumberOfFiles"];
		}
		#endregion
	}
}
