/*
 * Records one imported file as a new ImportFile row by setting the inherited modifier fields and
 * calling SaveData. Only an insert command is supplied, while update and delete get empty
 * parameter arrays and empty text. ReadDate comes from the database clock through GETDATE(), not
 * from the caller.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data;
using System.Data.SqlClient;
using OPUS.DataAccess.General;
using OPUS.DataAccess.Main;

namespace OPUS.DataAccess.Main
{
	public class ImportModifier : OPUSModifier
	{
		public ImportModifier()
			: base()
		{
		}
		#region Public methods
		public virtual void SaveImportFileInfo(string filename, string checksum, Guid fileGuid, int importStatus)
		{
			this.insertParams = new List<SqlParameter>
			{
				new SqlParameter("@Filename", filename),
				new SqlParameter("@Checksum", checksum),
				new SqlParameter("@FileGuid", fileGuid),
				new SqlParameter("@ImportStatus", importStatus)
			}.ToArray();
            
			this.InsertString = "INSERT INTO ImportFile (ReadDate, FileName, CheckSum, FileGUID, ImportStatus) VALUES (GETDATE(), @Filename, @Checksum, @FileGUID, @ImportStatus)";

			this.updateParams = new SqlParameter[0];
			this.UpdateString = "";

			this.deleteParams = new SqlParameter[0];
			this.DeleteString = "";

			this.SourceTable = "ImportFile";
			this.CmdType = CommandType.Text;

			this.SaveData();
		}
		#endregion
	}
}
