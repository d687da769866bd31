// Members moved unchanged out of TandenFacadeV7.2.TandenV2V4.cs (s5-tanC): they wait for names or members that stand nowhere yet; the csproj line names what.
using System;
using System.Data;
using System.Collections.Generic;
using System.Runtime.Serialization.Formatters.Binary;
using System.Xml.Serialization;
using System.Xml;
using OPUS.DataAccess.Dental.TandenV7;
using OPUS.Main;
using OPUS.General;

namespace OPUS.DataAccess.Dental
{
	public partial class TandenFacade : Base
    {
		public void CheckPatients_V7(List<int> actors, int businessID, string clinicID,
			string userSSN, string orgNo, bool alwaysCheck)
		{

			TandenFetcher fetcher = new TandenFetcher();
			fetcher.LoginInfo = this.LoginInfo;

			ItemChoiceType1 patientIDType;

			string patientIdentity;
			foreach (DataRow dr in fetcher.GetPatientFKSubmitInfo(actors).Tables["Patient"].Rows)
			{
				patientIDType = ItemChoiceType1.socialsecuritynumber;
				patientIdentity = this.GetPatientIdentity_V7(int.Parse(dr["ActorID"].ToString()),
					ref patientIDType,
					
					dr["Country"].ToString(),
					dr["DisplayedPersonalNo"].ToString(),
					dr["EuCertificateNo"].ToString(),
					dr["PassportNo"].ToString());
				TandenCheckPatient_V7(userSSN,
					businessID,
					clinicID,
					int.Parse(dr["ActorID"].ToString()),
					patientIdentity,
					patientIDType,
					orgNo,
					alwaysCheck);
			}
		}
    }
}
