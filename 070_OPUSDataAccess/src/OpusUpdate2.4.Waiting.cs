// steps of OpusUpdate2.4 that wait for what stands nowhere: Supply.SpecialFunctionUpdateZipcode
using System.Linq;
using OPUS.Main;
using OPUS.BusinessLogic;
using System.Text;

namespace OPUS.DataAccess
{
    partial class OpusUpdate
    {
        [OpusDB(2520, OpusAppVer.Opus71, 2520)]
        public void Update2520()
        {
            Supply supply = new Supply(MSSQLDM.LoginInfo.DBCulture) { LoginInfo = MSSQLDM.LoginInfo };
            supply.SpecialFunctionUpdateZipcode();
        }
    }
}
