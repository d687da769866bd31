// Moved unchanged out of TandenFacade_V4.cs: it calls base.GetOpusException_V4, which stands nowhere on Base.
using System;
using System.Collections.Generic;
using System.Xml.Serialization;
using System.IO;
using System.Web.Services;
using System.Net;
using System.ServiceModel;
using System.Data;
using System.Data.SqlClient;
using System.Security.Cryptography.X509Certificates;
using OPUS.DataAccess.Dental.TandenV4;
using OPUS.Main;
using OPUS.General;
using OPUS.DataAccess;
using OPUS.BusinessLogic.Migrated.OPUS.DataAccess.Dental.Tanden;

namespace OPUS.DataAccess.Dental
{
    using General = OPUS.General;
    public partial class TandenFacade : Base
    {


    }
}
