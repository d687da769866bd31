// Members of DentalWebService moved unchanged out of WebService/DentalWebService.2.cs: they pass FK Tanden types or call 019 Dental members that still wait (see the project file).
using System;
using System.Collections.Generic;
using System.Data;
using System.Security.Cryptography.X509Certificates;
using System.Transactions;
using System.Web.Services;
using log4net;
using System.Xml.Serialization;
using System.Data.SqlClient;
using OPUS.Data;
using OPUS.Main;
using OPUS.Main.SystemEvent;
using OPUS.Server.Facade;
using OPUS.Data.Main;
using OPUS.DataAccess.Dental.TandenV8;

namespace OPUS.WebService
{
	public partial class DentalWebService : BaseServer
    {
    }
}
