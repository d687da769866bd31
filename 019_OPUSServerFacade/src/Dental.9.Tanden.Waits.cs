// Members of Dental moved unchanged out of Dental.9.Tanden.cs: they wait for 022 Tanden facade members still left out or called in another form (see the project file).
using System;
using System.Data;
using System.Collections.Generic;
using OPUS.DataAccess.Dental;
using OPUS.DataAccess;
using OPUS.DataAccess.General;
using OPUS.DataAccess.Dental.Health;
using OPUS.Main;
using System.Runtime.Remoting.Messaging;
using OPUS.DataAccess.Dental.TandenV8;
using System.Data.SqlClient;
using System.Security.Cryptography.X509Certificates;

namespace OPUS.Server.Facade
{
	public partial class Dental: OPUS.Server.Facade.Base
    {

		public void TandenStatisticalVisitRequest_V8(string strUserSSN, int businessID, string organizationNo, string clinicID, string country, string displayedPersonalNo, string euCertificate, string passportNo, System.Data.DataRowView row, System.Data.DataSet dataset)
		{
			TandenFacade fkFacade = new TandenFacade();
			fkFacade.LoginInfo = this.LoginInfo;
			fkFacade.TandenStatisticalVisitRequest_V8(strUserSSN, businessID, organizationNo, clinicID, country, displayedPersonalNo, euCertificate, passportNo, row, dataset);
		}
    }
}
