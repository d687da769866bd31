// MainWebService's special-function and ConvertClassicBinToRomeLicense wrappers, moved here unchanged from
// MainWebservice.cs: the 019 Main members they call are left out (see 019's Main.Supply.cs, Main.License.cs). Left out of the build until those build.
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
        public bool SpecialFunctionDelete(OPUS.Main.eSpecialFunctionCategory category, OPUS.Main.eSpecialFunctionDeleteOption deleteOption)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.SpecialFunctionDelete(category, deleteOption);
        }

        public bool SpecialFunctionUpdate(OPUS.Main.eSpecialFunctionCategory category, OPUS.Main.OpusBuild opusBuild)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.SpecialFunctionUpdate(category, opusBuild);
        }

        public bool SpecialFunctionUpdate(OPUS.Main.eSpecialFunctionCategory category, OPUS.Main.OpusBuild opusBuild, OPUS.Main.eSpecialFunctionUpdateOption updateOption)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.SpecialFunctionUpdate(category, opusBuild, updateOption);
        }

        public bool SpecialFunctionUpdate(OPUS.Main.eSpecialFunctionCategory category, DataSet ds, OPUS.Main.eSpecialFunctionUpdateOption updateOption)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.SpecialFunctionUpdate(category, ds, updateOption);
        }

        public bool SpecialFunctionUpdate(OPUS.Main.eSpecialFunctionCategory category, DataSet ds)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.SpecialFunctionUpdate(category, ds);
        }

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
