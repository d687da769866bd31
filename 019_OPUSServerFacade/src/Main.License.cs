// Main.ConvertClassicBinToRomeLicense, moved here unchanged from Main.cs: it calls 070
// DBManager.ConvertClassicBinToRomeLicense, which waits for 070's OpusConvert family (MainActorType stands nowhere).
// Left out of the build until then; the licence check itself (ApplicationServices.CheckLicense) builds and stays in force.
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using OPUS.Main;
using OPUS.BusinessLogic;
using System.Data.SqlClient;
using OPUS.General;
using static OPUS.General.OpusDelegates;
using OPUS.DataAccess.Main;
using System.Windows.Forms;
using System.Xml.Linq;
using System.Collections;
using OPUS.BusinessLogic.Entities;

namespace OPUS.Server.Facade
{
    public partial class Main : Base
    {
        /// <summary>
        /// Converts the classic bin to rome license.
        /// </summary>
        /// <param name="oldBinFilePathName">Name of the old bin file path.</param>
        /// <returns></returns>
        public string ConvertClassicBinToRomeLicense(string oldBinFilePathName)
        {
            try
            {
                return new OPUS.DataAccess.DBManager(this.loginInfo).ConvertClassicBinToRomeLicense(oldBinFilePathName);
            }
            catch
            {
                return "";
            }
        }
    }
}
