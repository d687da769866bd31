// Members of Dental moved unchanged out of Dental.5.Tanden.cs: they wait for 022 Tanden facade members still left out or called in another form (see the project file).
using System;
using System.Data;
using System.Collections.Generic;
using OPUS.DataAccess.Dental;
using OPUS.Main;
using System.Linq;
using OPUS.DataAccess.General;
using OPUS.DataAccess.Dental.TandenV5;
using System.Diagnostics;
using System.Data.SqlClient;

namespace OPUS.Server.Facade
{
    public partial class Dental : Base
    {
        public void TandenStatisticalVisitRequest_V5(string strUserSSN, int businessID, string organizationNo,
          string clinicID, string country, string displayedPersonalNo,
          string euCertificate, string passportNo, DataRowView row,
          DataSet dataset)
        {

            TandenFacade facade = new TandenFacade();
            facade.LoginInfo = LoginInfo;
            facade.TandenStatisticalVisitRequest_V5(strUserSSN, businessID, organizationNo, clinicID,
                                            country, displayedPersonalNo, euCertificate, passportNo, row,
                                            dataset);

        }
    }
}
