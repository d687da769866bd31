// Members of DentalWebService moved unchanged out of WebService/DentalWebService.3.asmx.cs: they pass FK Tanden types or call 019 Dental members that still wait (see the project file).
using System;
using System.IO;
using System.Data;
using System.Web;
using System.Web.Services;
using System.Data.SqlClient;
using System.Collections.Generic;
using System.IO.Compression;
using System.ServiceModel;
using System.Windows.Forms;
using System.ServiceModel.Description;
using System.Xml.Serialization;
using System.Security.Cryptography.X509Certificates;
using OPUS.Data.Main;
using OPUS.Main;
using OPUS.Server;
using OPUS.Server.Facade;

namespace OPUS.WebService
{
	public partial class DentalWebService: BaseServer
    {
    }
}
