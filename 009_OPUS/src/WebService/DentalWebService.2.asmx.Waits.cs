// Members of DentalWebService moved unchanged out of WebService/DentalWebService.2.asmx.cs: they pass FK Tanden types or call 019 Dental members that still wait (see the project file).
using System;
using System.Data;
using System.Web.Services;
using System.Collections.Generic;
using System.Linq;
using OPUS.Global;
using OPUS.DataAccess.Dental;
using System.Security.Cryptography.X509Certificates;
using System.ServiceModel;
using OPUS.Main;
using OPUS.Data;
using OPUS.Data.Main;
using System.Data.SqlClient;
using OPUS.DataAccess;
using OPUS.Server.Facade;
using ValidateClaimResponse4Type = OPUS.DataAccess.Dental.TandenV6.ValidateClaimResponse4Type;
using OPUS.DataAccess.Dental.TandenV5;

namespace OPUS.WebService
{
    public partial class DentalWebService : BaseServer
    {
    }
}
