// steps of OpusUpdate.20 that wait for what stands nowhere: Supply.SpecialFunction* with eSpecialFunctionUpdateOption.Update
using System;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Reflection;
using System.Text;
using OPUS.Main;

namespace OPUS.DataAccess
{
    partial class OpusUpdate
    {
        [OpusDB(2572, OpusAppVer.Opus71, 2572)]
        public void Update2572()
        {
            #region StampTreatmentList.sql

            // These special functions run with the database culture and login of the current
            // connection. They run before the treatment-list insert.
            Supply s = new Supply(MSSQLDM.LoginInfo.DBCulture) { LoginInfo = MSSQLDM.LoginInfo };
            s.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.Update);
            s.SpecialFunctionUpdatePlannedCompleted(eSpecialFunctionUpdateOption.Update);

            StringBuilder sb = new StringBuilder();

            sb.Append("IF EXISTS (SELECT * \n");
            sb.Append("           FROM   TreatmentList \n");
            // The link rows are added only when this treatment list exists.
            sb.Append("           WHERE  TreatmentListGUID = '34BB902A-2A76-4392-BDDF-617B30A0EC4B') \n");
            sb.Append("  BEGIN \n");
            sb.Append("      INSERT INTO lnkTreatmentList \n");
            sb.Append("                  (TreatmentList_GUID, \n");
            sb.Append("                   Treatment_GUID, \n");
            sb.Append("                   Priority) \n");
            sb.Append("      SELECT '34BB902A-2A76-4392-BDDF-617B30A0EC4B', \n");
            sb.Append("             TreatmentGUID, \n");
            // Every matched treatment gets this same priority value.
            sb.Append("             2019 \n");
            // Selecting from Treatment means that any listed GUID with no treatment row is
            // skipped, not inserted.
            sb.Append("      FROM   Treatment \n");
            sb.Append("      WHERE  TreatmentGUID IN ( '2C3D96FA-2DF9-474C-B45D-80690E3D346A', '21FBDE39-0190-4BC8-BF37-1420BE3454F2', \n");
            sb.Append("                                'C87CC354-DD63-4449-BDE9-16C01F9CEED4' ) \n");
            sb.Append("  END ");

            MSSQLDM.ExecuteSQL(sb.ToString());

            #endregion
        }
    }
}
