// Moved unchanged out of Dental.2.Tanden.cs: they call 022 TandenFacade members that stand only in pieces still left out
// (TandenTestRoundTrip_V3, TandenTestConnectivity_V3, GetTestRoundTripResponse_V3, ProcessClaimResponses_V3) or in another form
// (TandenGetMessage_V3 without requestID/saveToDB).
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
		public DataSet ProcessClaimResponses_V3(int businessID, string clinicID, Guid requestID)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.ProcessClaimResponses_V3(businessID, clinicID, requestID);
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

		public int TandenGetMessage_V3(string strUserSSN, int businessID, string organizationNumber, string clinicID, Guid requestID)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.TandenGetMessage_V3(strUserSSN, businessID, organizationNumber, clinicID, requestID);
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
