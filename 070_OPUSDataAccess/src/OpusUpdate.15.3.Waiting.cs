// steps of OpusUpdate.15.3 that wait for what stands nowhere: Supply.SpecialFunctionUpdateSocialInsurance, eSpecialFunctionUpdateOption.UpdateEmptyValues (special functions whose callers do not tell what they copy; enum numbers that go into the database and are not invented)
using System.Collections.Generic;
using System.Text;
using OPUS.Main;
using OPUS.General;
using OPUS.DataAccess;
using OPUS.BusinessLogic;
using System.Data;
using OPUS.DataAccess.Main;
using OPUS.DataAccess.General;
using static OPUS.DataAccess.DBManager;
using System.Windows.Forms;
using System.Collections;
using System.Resources;
using System.Security.Permissions;
using System.Security.Principal;
using Microsoft.Win32;

namespace OPUS.DataAccess
{
    internal partial class OpusUpdate
    {
        [OpusDB(1898, OpusAppVer.Opus70, 1898, OPUS.Main.OpusBuild.General)]
        public void Update1898()
        {
            Supply sup = new Supply(this.MSSQLDM.LoginInfo.DBCulture);
            sup.LoginInfo = this.MSSQLDM.LoginInfo;
            sup.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.UpdateEmptyValues);
        }
    }
}
