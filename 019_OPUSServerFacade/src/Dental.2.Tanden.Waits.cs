// Members of Dental moved unchanged out of Dental.2.Tanden.cs: they wait for 022 Tanden facade members still left out or FK schema types written nowhere (see the project file).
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
		/// <summary>
		/// Round-trip testing method TandenRTRequest
		/// </summary>
		public Guid TandenTestRoundTrip_V3(string strUserSSN, int businessID, string organizationNumber, string clinicID, string dentistID)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.TandenTestRoundTrip_V3(strUserSSN, businessID, organizationNumber, clinicID, dentistID);
		}

		public Guid TandenTestConnectivity_V3(string strUserSSN, int businessID, string organizationNo)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.TandenTestConnectivity_V3(strUserSSN, businessID, organizationNo);
		}

		/// <summary>
		/// The three TandenGetMessage_V3 overloads differ by requestID and saveToDB; the two
		/// overloads returning int and the one returning FKResponseResultType map to different data
		/// layer results.
		/// </summary>
		public int TandenGetMessage_V3(string strUserSSN, int businessID, string organizationNumber, string clinicID)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.TandenGetMessage_V3(strUserSSN, businessID, organizationNumber, clinicID);
		}

		public int TandenGetMessage_V3(string strUserSSN, int businessID, string organizationNumber, string clinicID, Guid requestID)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.TandenGetMessage_V3(strUserSSN, businessID, organizationNumber, clinicID, requestID);
		}

		/// <summary>
		/// Gets all messages with type TestRoundTripResponse
		/// </summary>
		/// <returns>A dataset that needs to be saved to DB</returns>
		public DataSet TandenGetTestRoundTripResponse_V3(int businessID)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.GetTestRoundTripResponse_V3(businessID);
		}

		/// <summary>
		/// Overload without requestID; the overload below also forwards one request id.
		/// </summary>
		public DataSet ProcessClaimResponses_V3(int businessID, string clinicID)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.ProcessClaimResponses_V3(businessID, clinicID);
		}

		public DataSet ProcessClaimResponses_V3(int businessID, string clinicID, Guid requestID)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.ProcessClaimResponses_V3(businessID, clinicID, requestID);
		}		
    }
}
