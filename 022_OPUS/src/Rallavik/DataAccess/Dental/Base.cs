using OPUS.General;

namespace OPUS.DataAccess
{
    /// <summary>
    /// Carries the login context down to the business-service and data-accessor objects that this
    /// object creates.
    /// </summary>
    public class Base
    {
        #region Constructors

        public Base()
        {
            
        }

        #endregion

        #region Constant & Struct Definitions

        protected LoginInfo _loginInfo;

        #endregion

	    #region Methods:Public

        public LoginInfo LoginInfo
        {
            get { return this._loginInfo; }
            set { this._loginInfo = value; }
        }

        #endregion

        #region Methods:Private

        /// <summary>
        /// Copies the login info by reference, so the child object shares the same LoginInfo
        /// instance as this one.
        /// </summary>
        protected void IniBaseServices(Base objBS)
        {
            objBS.LoginInfo = this.LoginInfo;
        }

        /// <summary>
        /// Call this before using the accessor. Queries that read LoginInfo.DatabaseName would
        /// otherwise see no login.
        /// </summary>
        protected void IniDataAccessor( DataAccess.General.OPUSDataAccessor objODA )
        {
            objODA.LoginInfo = this.LoginInfo;
        }

        #endregion
    }
}
