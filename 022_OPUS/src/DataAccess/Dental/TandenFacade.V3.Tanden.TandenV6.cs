// Moved unchanged out of TandenFacade.V3.Tanden.cs: it builds TandenV6 requests and waits for the TandenV5..V8 types (s5-tanB).
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data;
using System.Data.SqlClient;
using System.Web;
using System.Web.Services;
using System.Web.Services.Protocols;
using System.Web.Services.Description;
using System.Xml;
using System.Xml.Serialization;
using OPUS.Crypto;
using OPUS.General;
using OPUS.Main;
using System.Security.Policy;
using System.Security.Cryptography.X509Certificates;
using System.Text.RegularExpressions;

namespace OPUS.DataAccess.Dental
{
    public partial class TandenFacade : Base
    {

    }
}
