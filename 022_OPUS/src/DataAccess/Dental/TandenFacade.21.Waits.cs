// Members moved unchanged out of TandenFacade.21.cs (s5-tanC): they wait for names or members that stand nowhere yet; the csproj line names what.
using System;
using System.Web.Services.Protocols;
using System.Collections.Generic;
using System.Xml.Serialization;
using System.Data;
using System.IO;
using System.Linq;
using System.Data.SqlClient;
using OPUS.General;
using OPUS.Main;
using OPUS.DataAccess.Dental.TandenV4;
using OPUS.DataAccess.Dental.TandenV5;
using PaymentSpecificationResponse2Type = OPUS.DataAccess.Dental.TandenV5.PaymentSpecificationResponse2Type;
using ErrorResponseType = OPUS.DataAccess.Dental.TandenV5.ErrorResponseType;
using HighCostDetails2Type = OPUS.DataAccess.Dental.TandenV5.HighCostDetails2Type;
using ItemChoiceType = OPUS.DataAccess.Dental.TandenV5.ItemChoiceType;
using OPUS.BusinessLogic.Helpers;
using System.Runtime.Serialization.Formatters.Binary;

namespace OPUS.DataAccess.Dental
{
    public partial class TandenFacade : Base
    {
        /// <summary>
        /// Checks each patient in actors against the agency. The identity and its kind are worked
        /// out per patient before the check.
        /// </summary>
        public void CheckPatients_V5(List<int> actors, int businessID, string userSSN, string orgNo, bool alwaysCheck)
        {
            TandenFetcher fet = new TandenFetcher();
            fet.LoginInfo = LoginInfo;

            DataSet ds = fet.GetPatientFKSubmitInfo(actors);
            ItemChoiceType patIDType;
            string patID;

            foreach (DataRow dr in ds.Tables["Patient"].Rows)
            {
                // The kind is reset on every row because GetPatientIdentity_V5 may change it
                // through ref. Without the reset, one patient's kind would carry over to the next.
                patIDType = ItemChoiceType.socialsecuritynumber;
                patID = this.GetPatientIdentity_V5(Int32.Parse(dr["ActorID"].ToString()), ref patIDType, dr["Country"].ToString(), dr["DisplayedPersonalNo"].ToString(), dr["EuCertificateNo"].ToString(), dr["PassportNo"].ToString());
                TandenCheckPatient_V5(userSSN, businessID, Int32.Parse(dr["ActorID"].ToString()), patID, patIDType, orgNo, alwaysCheck);
            }

        }
    }
}
