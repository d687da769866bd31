// Members of DentalWebService moved unchanged out of WebService/DentalWebService.asmx.cs: they pass FK Tanden types or call 019 Dental members that still wait (see the project file).
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Runtime.Serialization.Formatters.Soap;
using System.Runtime.Serialization.Formatters;
using OpusGlobal = OPUS.Global.OpusGlobal;
using Main = OPUS.Main;
using OBL = OPUS.BusinessLogic;
using OServer = OPUS.Server.Facade;
using DAL = OPUS.DataAccess;
using OData = OPUS.Data;

namespace OPUS.WebService
{
    public partial class DentalWebService : BaseServer
    {
    }
}
