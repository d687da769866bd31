// Members moved unchanged out of TandenFacade.11.cs (s5-tanC): they wait for names or members that stand nowhere yet; the csproj line names what.
using System;
using System.Collections.Generic;
using System.Xml;
using System.Data;
using System.Web.Services.Protocols;
using System.Data.SqlClient;
using System.Xml.Serialization;
using System.IO;
using System.Runtime.Serialization.Formatters.Binary;
using OPUS.Main;
using OPUS.General;
using OPUS.BusinessLogic.Helpers;
using System.Linq;

namespace OPUS.DataAccess.Dental
{
    public partial class TandenFacade : Base
    {
        public void CheckPatients_V8(List<int> actors, int businessID, string clinicID, string userSSN, string orgNo, bool alwaysCheck)
        {
            TandenFetcher fetcher = new TandenFetcher();
            fetcher.LoginInfo = LoginInfo;

            DataSet actorsDS = fetcher.GetPatientFKSubmitInfo(actors);
            string actorIdentity;
            
            foreach (DataRow row in actorsDS.Tables["Patient"].Rows)
            {
				TandenV8.ItemChoiceType1 patientIdentityType = TandenV8.ItemChoiceType1.socialsecuritynumber;
				TandenV8.ForeignIdentityType foreignIdentity = new TandenV8.ForeignIdentityType();
                
				actorIdentity = GetPatientIdentity_V8(int.Parse(row["ActorID"].ToString()), ref patientIdentityType, ref foreignIdentity, 
					row["Country"].ToString(), row["DisplayedPersonalNo"].ToString(), row["EuCertificateNo"].ToString(), row["PassportNo"].ToString());
				
				TandenCheckPatient_V8( userSSN, businessID, clinicID, int.Parse(row["ActorID"].ToString()), actorIdentity
					, foreignIdentity, patientIdentityType, orgNo, alwaysCheck);
            }
        }
    }
}
