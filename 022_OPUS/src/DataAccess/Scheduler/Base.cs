/*
 * Holds a LoginInfo that is filled from the business-logic facade's connection the first time it
 * is read while unset. The two Ini helpers copy that value onto another scheduler Base or an
 * OPUSDataAccessor, so both use the same login.
 */
using OPUS.General;
using OPUS.DataAccess.General;

namespace OPUS.DataAccess.Scheduler
{
    public class Base
    {
        #region	Class Properties

        protected LoginInfo _loginInfo;
        public LoginInfo LoginInfo
        {
            get
            {
                if (_loginInfo == null)
                {
                    LoginInfo = OPUS.BusinessLogic.Facade.Connection.LoginInfo;    //Fill it, to avoid NullPointerReferenceExceptions
                }
                return _loginInfo;
            }
            set { _loginInfo = value; }
        }
        #endregion

        #region IniServices, IniQueryBuilder and IniDataAccessor

        protected void IniBaseServices(Base objBS)
        {
            // Reading LoginInfo here can trigger the lazy fill first, so the target gets the
            // facade's value rather than null.
            objBS.LoginInfo = LoginInfo;
        }

        protected void IniDataAccessor(OPUSDataAccessor objODA)
        {
            objODA.LoginInfo = LoginInfo;
        }


        #endregion


    }

}
