// Members of DentalWebService moved unchanged out of WebService/DentalWebService.cs: they pass FK Tanden types or call 019 Dental members that still wait (see the project file).
using System;
using System.Collections.Generic;
using System.Data;
using OPUS.Server.Facade;
using System.Data.SqlClient;
using OPUS.Data.Main;
using OPUS.Main;
using OPUS.DataAccess.Dental.TandenV7;

namespace OPUS.WebService
{
    public partial class DentalWebService : BaseServer
    {

    }
}
