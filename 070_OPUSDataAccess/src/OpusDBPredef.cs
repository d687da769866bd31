/*
 * Gives predefined-data code access to a DB object and its current application version, database
 * version and build. Those values are read from the DB each time they are asked for. The
 * DB-function and predefined-table helpers are created only when first used and then kept.
 */
namespace OPUS.DataAccess
{
    using OPUS.Main;

    public partial class OpusDBPredef
    {
        private DB _db;
        private PreDefinedDataTables _predefinedDataTables;
        private OPUS.General.DBFunctions _dbFunctions;

        /// <summary>
        /// Leaves _db null, so DB must be set before any Current property is read, or those reads
        /// throw NullReferenceException.
        /// </summary>
        public OpusDBPredef()
        {
        }

        internal OpusDBPredef(DB db)
        {
            this._db = db;
        }

        internal DB DB
        {
            get
            {
                return this._db;
            }
            set
            {
                // Setting DB does not reset an existing DataTables instance, which keeps the DB it
                // was built with.
                this._db = value;
            }
        }

        internal OpusAppVer CurrentAppVer
        {
            get
            {
                return this._db.CurrentAppVer;
            }
        }

        internal short CurrentDBVer
        {
            get
            {
                return this._db.CurrentDBVer;
            }
        }

        internal OPUS.Main.OpusBuild CurrentBuild
        {
            get
            {
                return this._db.CurrentBuild;
            }
        }

        private OPUS.General.DBFunctions DBFunctions
        {
            get
            {
                if (this._dbFunctions == null)
                {
                    this._dbFunctions = new OPUS.General.DBFunctions();
                }
                return this._dbFunctions;
            }
            set
            {
                this._dbFunctions = value;
            }
        }

        private PreDefinedDataTables DataTables
        {
            get
            {
                // Built from whatever _db holds at first read; assigning null through the setter
                // causes a fresh instance next time.
                if (this._predefinedDataTables == null)
                {
                    this._predefinedDataTables = new PreDefinedDataTables(this._db);
                }
                return this._predefinedDataTables;
            }
            set
            {
                this._predefinedDataTables = value;
            }
        }
    }
}
