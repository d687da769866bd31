/*
 * Holds version data for a database and the application using it: login info, application version
 * parts, build flags, start/current/end database versions and one packed database version number.
 * Every member is a plain get/set over a private field except DBMainVer and DBMinorVer. Those two
 * recompute from DBVer on each read, so they follow DBVer at once. Nothing here validates the
 * fields or ties them to each other.
 */
namespace OPUS.DataAccess
{
    using OPUS.Data.Main;
    using OPUS.General;
    using OPUS.Main;

    public class DataDBVersion
    {
        private int _dbVer;
        private LoginInfo _loginInfo;
        private short _appVer;
        private OpusAppVer _currentAppVer;
        private OpusBuild _build;
        private byte _major;
        private byte _minor;
        private short _appBuild;
        private short _revision;
        private int _startDBVer;
        private short _currentDBVer;
        private short _endDBVer;

        public DataDBVersion()
        {
        }

        /// <summary>
        /// Stores the LoginInfo as given; every other field keeps its default (zero, or null for
        /// references) until set.
        /// </summary>
        public DataDBVersion(OPUS.General.LoginInfo loginInfo)
        {
            this._loginInfo = loginInfo;
        }

        public LoginInfo LoginInfo
        {
            get
            {
                return this._loginInfo;
            }
            set
            {
                this._loginInfo = value;
            }
        }

        /// <summary>
        /// StartDBVer is an int while CurrentDBVer and EndDBVer are short, so copying StartDBVer
        /// into either needs an explicit cast.
        /// </summary>
        public int StartDBVer
        {
            get
            {
                return this._startDBVer;
            }
            set
            {
                this._startDBVer = value;
            }
        }

        public short CurrentDBVer
        {
            get
            {
                return this._currentDBVer;
            }
            set
            {
                this._currentDBVer = value;
            }
        }

        public short EndDBVer
        {
            get
            {
                return this._endDBVer;
            }
            set
            {
                this._endDBVer = value;
            }
        }

        public OpusAppVer CurrentAppVer
        {
            get
            {
                return this._currentAppVer;
            }
            set
            {
                this._currentAppVer = value;
            }
        }

        public short AppVer
        {
            get
            {
                return this._appVer;
            }
            set
            {
                this._appVer = value;
            }
        }

        public byte Major
        {
            get
            {
                return this._major;
            }
            set
            {
                this._major = value;
            }
        }

        public byte Minor
        {
            get
            {
                return this._minor;
            }
            set
            {
                this._minor = value;
            }
        }

        public short AppBuild
        {
            get
            {
                return this._appBuild;
            }
            set
            {
                this._appBuild = value;
            }
        }

        public short Revision
        {
            get
            {
                return this._revision;
            }
            set
            {
                this._revision = value;
            }
        }

        /// <summary>
        /// Packed version: main part times 10000 plus minor part, split back out by DBMainVer and
        /// DBMinorVer.
        /// </summary>
        public int DBVer
        {
            get
            {
                return this._dbVer;
            }
            set
            {
                this._dbVer = value;
            }
        }

        public int DBMainVer
        {
            get
            {
                // 0x2710 is 10000; integer division drops the remainder, e.g. 62345 / 10000 = 6.
                return (this._dbVer / 0x2710);
            }
        }

        public int DBMinorVer
        {
            get
            {
                // Remainder after removing the main part, e.g. 62345 - 6 * 10000 = 2345; a
                // negative DBVer such as -12345 truncates toward zero, giving main -1 and minor
                // -2345.
                return (this._dbVer - (this.DBMainVer * 0x2710));
            }
        }

        /// <summary>
        /// UpdateNewDB in OpusUpdateNewDB ANDs this with each update's build flags to pick which
        /// updates run.
        /// </summary>
        public OpusBuild CurrentBuild
        {
            get
            {
                return this._build;
            }
            set
            {
                this._build = value;
            }
        }
    }
}
