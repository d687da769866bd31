// Update1931 reads the number of PermissionEntity.POMenuSummary, which stands nowhere (the PermissionEntity seed has no such row to take it from)
using System;
using System.Data;
using System.Text;
using OPUS.Main;
using OPUS.DataAccess.General;
using OPUS.DataAccess.Main;
using OPUS.BusinessLogic;
using Microsoft.SqlServer.Management.Smo;

namespace OPUS.DataAccess
{
    partial class OpusUpdate
    {
        [OpusDB(1931, OpusAppVer.Opus71, 1931, (OpusBuild)32767)]
        public void Update1931()
        {
            #region importera journalgridinställningarna för "Kassadagbok"

            string error = "";
            int count = 0;

            // The journal grid settings are converted only when at least one permission row with
            // value 32 exists for the summary menu entity; otherwise nothing is imported. TOP 1 is
            // only used to test whether such a row exists.
            DataSet ds = MSSQLDM.ExecuteSQLAdapter("SELECT TOP 1 * FROM Permission WHERE Permission = 32 AND PermissionEntity_ID = " + ((int)PermissionEntity.POMenuSummary).ToString() + " order by permissionid desc", ref count, ref error);
            if (ds.Tables.Count > 0 && ds.Tables[0].Rows.Count > 0)
            {
                try
                {
                    DM.RunConvert("Convert7051_KassadagbokDBToOpusDB");
                }
                catch (Exception ex)
                {
                    // Any conversion error is rethrown so the upgrade step fails instead of
                    // continuing.
                    throw ex;
                }
            }
            #endregion
        }
    }
}
