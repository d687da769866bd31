// Moved here unchanged from Dental.6.cs: the members that pass or call Försäkringskassan "Tanden" web-service
// types (the generated proxy classes of OPUS.DataAccess.Dental.TandenV2..V8 and the FK schema types are not in the
// first commit), and the members that call 022 TandenFacade/TandenFetcher/SjukraFacade members which stand only in
// 022 pieces left out for those types (or, a few, nowhere); left out of the build until those stand.
using System;
using System.Collections.Generic;
using System.Data;
using Rallavik.BusinessLogic;
using OPUS.Main;
using OPUS.DataAccess.Main;
using OPUS.DataAccess.Dental;
using OPUS.DataAccess.Dental.TandenV6;
using System.Xml.Xsl;
using System.Xml.XPath;
using System.Web.Services.Protocols;
using System.Security.Cryptography;
using System.Security.Cryptography.X509Certificates;

namespace OPUS.Server.Facade
{
	public partial class Dental : Base
    {

		public DataSet GetSeFKPatientByActorID_V6(int actorID){
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = LoginInfo;
			return tandenFacade.GetSeFKPatientByActorID_V6(actorID); 
		}

		public DataSet GetSeDentalCareContractByActorID_V6(int actorID){
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = LoginInfo;
			return tandenFacade.GetSeDentalCareContractByActorID_V6(actorID); 
		}






















































    }
}
