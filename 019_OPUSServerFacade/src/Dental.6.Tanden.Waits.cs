// Members of Dental moved unchanged out of Dental.6.Tanden.cs: they wait for 022 Tanden facade members still left out or called in another form (see the project file).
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
    }
}
