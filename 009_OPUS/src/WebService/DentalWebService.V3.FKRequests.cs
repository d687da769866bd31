/*
 * Passes two Tanden V3 dental requests to a new Dental facade carrying this service's LoginInfo:
 * sending a claim attachment, and reversing and saving a claim request on the caller's connection
 * and transaction.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Web;
using System.Web.Services;
using System.Web.Services.Protocols;
using System.Collections;
using System.Data;
using System.Data.SqlClient;
using System.Security.Cryptography.X509Certificates;
using OPUS.Data;
using OPUS.Data.Main;
using OPUS.Data.Dental;
using OPUS.Server.Facade;
using OPUS.Main;
using OPUS.Global;
using OPUS.DataAccess.Dental.TandenV3;

namespace OPUS.WebService
{
    public partial class DentalWebService : BaseServer
    {
        public ReceiptType FileSendAttachment_V3(int businessID, string clinicId, string orgNumber, string userId, string filename, string contentType,
            byte[] base64Content, string externalId, string transactionid, bool endflag, Guid requestId, X509Certificate2 cert)
        {
            Dental d = new Dental();
            // Each call builds its own facade, so the login is set on it before the request is
            // passed on.
            d.LoginInfo = this.LoginInfo;
            return (d.FileSendAttachment_V3(businessID, clinicId, orgNumber, userId, filename, contentType,
                base64Content, externalId, transactionid, endflag, requestId, cert));
        }

        public DataSet TandenReverseAndSaveClaimRequest_V3(int businessID, string organizationNumber, DataSet dsToReverse, ref SqlConnection sqlCon, ref SqlTransaction trans)
        {
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;

            // The user ID is the active user's personal identity number from _opusGlb, not a
            // parameter.
            string userID = _opusGlb.ActiveUser.PersonalIdentityNumber;
            // Passed by ref, so the caller sees whatever connection and transaction the facade
            // leaves.
            return d.TandenReverseAndSaveClaimRequest_V3(userID, businessID, organizationNumber, dsToReverse, ref sqlCon, ref trans);
            
        }
    }
}
