// Members of Dental moved unchanged out of Dental.2.Tanden.cs: they wait for 022 Tanden facade members still left out or called in another form (see the project file).
using System;
using System.Data;
using System.Data.SqlClient;
using System.Collections.Generic;
using System.Xml.Schema;
using OPUS.DataAccess.Dental;

namespace OPUS.Server.Facade
{
	public partial class Dental : OPUS.Server.Facade.Base
    {

		public Guid TandenTestConnectivity_V3(string strUserSSN, int businessID, string organizationNo)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.TandenTestConnectivity_V3(strUserSSN, businessID, organizationNo);
		}

		/// <summary>
		/// Round-trip testing method TandenRTRequest
		/// </summary>
		public Guid TandenTestRoundTrip_V3(string strUserSSN, int businessID, string organizationNumber, string clinicID, string dentistID)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.TandenTestRoundTrip_V3(strUserSSN, businessID, organizationNumber, clinicID, dentistID);
		}
    }
}
