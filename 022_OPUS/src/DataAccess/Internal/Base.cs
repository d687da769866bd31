/*
 * Keeps the LoginInfo for a data-access object and passes it on: IniBaseServices and
 * IniDataAccessor copy this instance's LoginInfo reference onto another Base or an
 * OPUSDataAccessor, so the target holds the same login object.
 */
using System.Data.SqlClient;
using OPUS;
using log4net;
using OPUS.DataAccess.General;

namespace OPUS.DataAccess.Internal
{
    public class Base
    {
        protected OPUS.General.LoginInfo _loginInfo = null;

        public Base()
        {
        }

        /// <summary>
        /// The login info.
        /// </summary>
        public OPUS.General.LoginInfo LoginInfo
        {
            get { return _loginInfo; }
            set { _loginInfo = value; }
        }

        protected void IniBaseServices(OPUS.DataAccess.Internal.Base objBS)
        {
            objBS.LoginInfo = LoginInfo;
        }

        protected void IniDataAccessor(OPUSDataAccessor objODA)
        {
            objODA.LoginInfo = LoginInfo;
        }

    }
}
