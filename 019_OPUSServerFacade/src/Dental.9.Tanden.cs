// Moved here unchanged from Dental.9.cs: the members that pass or call Försäkringskassan "Tanden" web-service
// types (the generated proxy classes of OPUS.DataAccess.Dental.TandenV2..V8 and the FK schema types are not in the
// first commit), and the members that call 022 TandenFacade/TandenFetcher/SjukraFacade members which stand only in
// 022 pieces left out for those types (or, a few, nowhere); left out of the build until those stand.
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

		public System.Data.DataSet GetClaimMessageByClinicID_V8(string clinicID)
		{
			TandenFacade fkFacade = new TandenFacade();
			fkFacade.LoginInfo = this.LoginInfo;

			return fkFacade.GetClaimMessageByClinicID_V8(clinicID);
		}

    }
}
