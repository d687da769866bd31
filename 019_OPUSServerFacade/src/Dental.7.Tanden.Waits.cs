// Members of Dental moved unchanged out of Dental.7.Tanden.cs: they wait for 022 Tanden facade members still left out or called in another form (see the project file).
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Security.Cryptography.X509Certificates;
using OPUS.DataAccess.Dental;
using OPUS.DataAccess.Dental.TandenV7;
using OPUS.DataAccess.General;
using OPUS.Main;

namespace OPUS.Server.Facade
{
	public partial class Dental : Base
    {
    }
}
