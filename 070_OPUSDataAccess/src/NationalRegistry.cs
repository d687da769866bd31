/*
 * Holds settings for a data accessor: a culture chosen at construction, a lazily filled connection
 * string and an update file name.
 */
using System.Data.SqlClient;
using System.Globalization;


using OPUS.Main;
using OPUS.General;
using OPUS.BusinessLogic;
using OPUS.DataAccess.General;



namespace OPUS.DataAccess
{
    public class NationalRegistry: OPUSDataAccessor
    {
        private CultureInfo _culture;
        private string      _connectionString = "";
        private string      _updateFileName   = "";


        public NationalRegistry(OpusBuild opusBuild)
        {
            // The culture is taken from the given build, not from the running thread.
            _culture = OPUS.General.Functions.GetCultureFromOpusBuild(opusBuild);
        }

        public NationalRegistry()
        {
            // Without a build, the current thread's UI culture is used.
            _culture = System.Threading.Thread.CurrentThread.CurrentUICulture;
        }


        #region ### Attributes

        private string ConnectionString
        {
             get{
                    // An empty value, even one set on purpose, makes the getter load the classic
                    // connection string from LoginInfo and cache it.
                    if(_connectionString == "" )
                        _connectionString = LoginInfo.ConnectionStringClassic;
                    return _connectionString;
                }
             set{_connectionString = value;}
        }

        private string UpdateFileName
        {
            get { return _updateFileName; }
            set { _updateFileName = value; }
        }


        #endregion


    }

}
