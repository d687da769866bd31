using System;
using OPUS.Main;

namespace OPUS.DataAccess
{
    /// <summary>
    /// Summary description for DBEntity.
    /// </summary>
    public abstract class DBEntity
    {
        string _name;                               // Name of SQL file
        OpusAppVer _appVer;                         // The version of the product
        Int16 _modifiedVer;                         // The modification version within the app version
        bool _created;                              // Whether to SQL file was created or modified
        string _description;                        // Free text describing the change
        /// <summary>
        /// The fields are collected into arrays at compile time, so order must be fixed by this
        /// number as well as by the version.
        /// </summary>
        Int16 _orderNum;                            // Due to the fact that compile time the commands are collected in arrays, 
        // a new order number must be given besides the version number.
        // The commands will then be sorted before compiled
        OpusBuild _build = OPUS.Main.OpusBuild.General;           // Indicates whether the change will be sent to the OPUS 06 or OPUS_Teknik:
        /// <summary>
        /// An ExpAppVer of 0 means the change never expires.
        /// </summary>
        OpusAppVer _expAppVer;                      // The change has expired and should be removed 
        Int16 _expDBVer;                             // at and after the state indicated by exp_app_ver and exp_db_ver
        internal int _startDBVer;
        internal int _endDBVer;
        // The changes can apply to the: bin ("Assig*.sql"), the sqlfuncs ("Func*.sql")
        // or the tables, views and "others" ("Crea*.sql")
        #region PROPERTIES

        internal string Name
        {
            get { return _name; }
            set { _name = value; }
        }

        internal OpusAppVer AppVer
        {
            get { return _appVer; }
            set { _appVer = value; }
        }

        abstract internal OpusAppVer CurrentAppVer	
        {get;}

        abstract internal Int16 CurrentDBVer
        {
            get;
            set;
        }

        internal OpusBuild Build
        {
            get { return _build; }
            set { _build = value; }
        }

        abstract internal OpusBuild CurrentBuild
        {	
            get;
        }

        internal OpusAppVer ExpAppVer
        {
            get { return _expAppVer; }
            set { _expAppVer = value; }
        }

        internal Int16 ExpDBVer
        {
            get { return _expDBVer; }
            set { _expDBVer = value; }
        }

        internal Int16 ModifiedVer
        {
            get { return _modifiedVer; }
            set { _modifiedVer = value; }
        }

        internal bool Created
        {
            get { return _created; }
            set { _created = value; }
        }

        internal string Description
        {
            get { return _description; }
            set { _description = value; }
        }

        internal short OrderNum
        {
            get { return _orderNum; }
            set { _orderNum = value; }
        }

        #endregion //PROPERTIES

        /// <summary>
        /// True when the change targets the current build, is already in effect, and has not
        /// expired yet.
        /// </summary>
        internal bool OKToAdd() 
        {
            bool ok = false;
            // Build is a flag set. The change counts only if at least one of its flags is shared
            // with CurrentBuild, and the default All is assumed to share one.
            if ((this.Build & CurrentBuild) == OpusBuild.None)
                ok = false;
            else // correct build specification
            {
                // A change is in effect at or after (AppVer, ModifiedVer). Example: with AppVer
                // equal to the current version, ModifiedVer 3 applies at DBVer 3 and above.
                if (this.AppVer < CurrentAppVer || (this.AppVer == CurrentAppVer && this.ModifiedVer <= CurrentDBVer)) // changed or created
                {
                    // Expiry is exclusive of earlier states. With an ExpAppVer equal to the
                    // current one and ExpDBVer 5, the change applies up to DBVer 4 and is dropped
                    // from 5 on.
                    if (this.ExpAppVer == 0 || this.ExpAppVer > CurrentAppVer || (this.ExpAppVer == CurrentAppVer && this.ExpDBVer > CurrentDBVer))
                        ok = true; // not expired yet
                } // else change not in effect yet
                else
                    ok = false;
            } // else wrong build specification
            return ok;
        }
    }
}
