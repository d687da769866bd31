// Members of Dental moved unchanged out of Dental.8.Tanden.cs: they wait for 022 Tanden facade members still left out or called in another form (see the project file).
using System;
using System.Collections.Generic;
using System.Runtime.Remoting;
using System.Data;
using System.Data.SqlClient;
using OPUS.Main;
using System.Security.Cryptography.X509Certificates;

namespace OPUS.Server.Facade
{
  public partial class Dental : Base
    {
    public void TandenStatisticalVisitRequest_V7(string strUserSSN, int businessID, string organizationNo, string clinicID, string country, string displayedPersonalNo, string euCertificate, string passportNo, DataRowView row, DataSet dataset)
    {
      DataAccess.Dental.TandenFacade f = new OPUS.DataAccess.Dental.TandenFacade();
      f.LoginInfo = this.LoginInfo;
      f.TandenStatisticalVisitRequest_V7(strUserSSN, businessID, organizationNo, clinicID, country, displayedPersonalNo, euCertificate, passportNo, row, dataset);
    }
    }
}
