/*
 * Guards service classes so they can only be created while the global session holds a login, and
 * exposes that login to subclasses.
 */
using System.Security;

using OPUS.General;
using OPUS.Server.Facade;
using OPUS.Global;

namespace OPUS.WebService
{
    public class BaseServer
    {
        #region C'tor

        public BaseServer()
        {
            // Check if user is logged in
            if (OpusGlobal.Instance().LoginInfo == null)
            {
                throw new VerificationException("You are not logged in.");
            }
        }
        #endregion

        #region Properties

        public LoginInfo LoginInfo
        {
            get
            {
                // Read from the global session on every access rather than stored at construction.
                return OpusGlobal.Instance().LoginInfo;
            }
        }
        #endregion

    }
}
