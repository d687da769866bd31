// MainWebService's ConvertClassicBinToRomeLicense wrapper, moved here unchanged from MainWebservice.cs: the 019 Main
// member it calls is left out (see 019's Main.License.cs). Left out of the build until that builds.
using System;
using System.Collections.Generic;
using OPUS.Data.Main;
using OPUS.BusinessLogic.Entities;
using System.Data;
using System.Windows.Forms;

namespace OPUS.WebService
{
    public partial class MainWebService : OPUS.WebService.BaseServer
    {
        public string ConvertClassicBinToRomeLicense(string oldBinFilePathName)
        {
            try
            {
                OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
                mainFacade.LoginInfo = this.LoginInfo;
                return mainFacade.ConvertClassicBinToRomeLicense(oldBinFilePathName);
            }
            catch
            {
                return "";
            }
        }


    }
}
