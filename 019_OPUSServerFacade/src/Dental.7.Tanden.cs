// Moved here unchanged from Dental.7.cs: the members that pass or call Försäkringskassan "Tanden" web-service
// types (the generated proxy classes of OPUS.DataAccess.Dental.TandenV2..V8 and the FK schema types are not in the
// first commit), and the members that call 022 TandenFacade/TandenFetcher/SjukraFacade members which stand only in
// 022 pieces left out for those types (or, a few, nowhere); left out of the build until those stand.
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Security.Cryptography.X509Certificates;
using OPUS.DataAccess.Dental;
using OPUS.DataAccess.Dental.TandenV7;
using OPUS.DataAccess.General;
using OPUS.Main;

namespace OPUS.Server.Facade
{
	public partial class Dental : Base
    {




































		/// <summary>
		/// Gets SeFKResponseMessage by messageID
		/// </summary>
		/// <param name="messageID"></param>
		/// <returns></returns>
		public DataSet GetSeFKResponseMessageByID_V7(int messageID)
		{
			TandenFacade df = new TandenFacade();
			df.LoginInfo = this.LoginInfo;
			return df.GetSeFKResponseMessageByID_V7(messageID);
		}


    }
}
