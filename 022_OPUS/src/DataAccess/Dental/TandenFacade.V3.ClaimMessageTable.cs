/*
 * Saves claim message data through a TandenModifier inside the caller's connection and
 * transaction, then hands back the returned DataSet through the ref parameter.
 */
using System;
using System.Data;
using OPUS.General;
using System.Net;
using System.Security.Cryptography.X509Certificates;
using System.Data.SqlClient;
using OPUS.Main;
using OPUS.DataAccess;

namespace OPUS.DataAccess.Dental
{
    public partial class TandenFacade : Base
    {



        private bool UpdateSeClaimMessageTable_V3(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, ref DataSet ds)
        {
            TandenModifier m = new TandenModifier();
            m.LoginInfo = LoginInfo;

            ds = m.SaveSEClaimMessage_V3(ref sqlConn, ref sqlTransaction, ds);

            // The result is true whenever the save returns; any exception it throws reaches the
            // caller instead.
            return true;
        }


    }
}
