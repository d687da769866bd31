/*
 * Produces database triggers for the current installation by reflecting over trigger-building
 * methods that carry OpusDB attributes. The current build and versions are read through the DB
 * object, so DB must be set, by constructor or property, before AddTrigger or AddTriggers is
 * called; otherwise those reads throw NullReferenceException. Both methods apply the same build,
 * start-version and expiry tests as the predefined-table scanners and invoke matching methods
 * without arguments. GetType returns the runtime type, so public methods declared on a derived
 * class are scanned too.
 */
using System;
using System.Reflection;
using OPUS.Main;

namespace OPUS.DataAccess
{
    internal class OpusTrigger
    {
        #region private vars
        /// <summary>
        /// Source of the current build and versions, through which every version check in this
        /// class reads.
        /// </summary>
        private DB _db;
        #endregion

        #region public properties
        public DB DB
        {
            get { return _db; }
            set { _db = value; }
        }
        #endregion

        #region internal implementation

        // where do we currently are
        internal OpusAppVer CurrentAppVer { get { return _db.CurrentAppVer; } }
        internal short CurrentDBVer { get { return _db.CurrentDBVer; } }
        internal OpusBuild CurrentBuild { get { return _db.CurrentBuild; } }

        #endregion

        #region constructors
        // empty contructor
        internal OpusTrigger()
        { }

        // to be called by constructor of Triggers
        internal OpusTrigger(DB db)
        {
            _db = db;
        }
        #endregion
        #region public methods
        #region add trigger

        /// <summary>
        /// Returns the trigger built by a qualifying method named name, or a new empty Trigger if
        /// none qualifies. The loop does not stop at a match, so when several methods qualify, the
        /// last one reflection visits wins.
        /// </summary>
        internal Trigger AddTrigger(string name)
        {
            Trigger trigger = new Trigger();
            // GetMethods returns only public methods, so a trigger-building method must be public
            // to be found here.
            MethodInfo[] methods = GetType().GetMethods();

            foreach (MethodInfo method in methods)
            {
                foreach (Attribute attr in Attribute.GetCustomAttributes(method))
                {
                    // find out opustable constructor
                    if (attr.GetType() == typeof(OpusDBAttribute) && ((OpusDBAttribute)attr).Name == name &&
                        (((OpusDBAttribute)attr).OpusBuild & CurrentBuild) > 0)
                    {
                        // does this trigger works for current Opus Version
                        if (((OpusDBAttribute)attr).AppVer < CurrentAppVer ||
                            (((OpusDBAttribute)attr).AppVer == CurrentAppVer && ((OpusDBAttribute)attr).DBVer <= CurrentDBVer))
                        {
                            // is this trigger expired
                            if ((((OpusDBAttribute)attr).ExpAppVer == 0) ||
                                (((OpusDBAttribute)attr).ExpAppVer > CurrentAppVer) ||
                                (((OpusDBAttribute)attr).ExpAppVer == CurrentAppVer && ((OpusDBAttribute)attr).ExpDBVer > CurrentDBVer))
                            {
                                // call constructor
                                trigger = (Trigger)method.Invoke(this, null);
                            }
                        }
                    }
                }
            }
            return trigger;
        }

        #endregion

        #region add triggers

        /// <summary>
        /// Builds every applicable trigger, skipping attributes whose TableType is System, and adds
        /// each one to a new Triggers collection. The attribute's OrderNum is copied onto each
        /// trigger so that the declared order travels with it, while the collection itself follows
        /// reflection order.
        /// </summary>
        internal Triggers AddTriggers()
        {
            Triggers triggers = new Triggers();
            Trigger trigger = new Trigger();
            MethodInfo[] methods = GetType().GetMethods();

            foreach (MethodInfo method in methods)
            {
                foreach (Attribute attr in Attribute.GetCustomAttributes(method))
                {
                    // find out opustable constructor
                    if (attr.GetType() == typeof(OpusDBAttribute) && ((OpusDBAttribute)attr).TableType != OpusTableType.System && (((OpusDBAttribute)attr).OpusBuild & CurrentBuild) > 0)
                    {
                        // does this trigger works for current Opus Version
                        if (((OpusDBAttribute)attr).AppVer < CurrentAppVer ||
                            (((OpusDBAttribute)attr).AppVer == CurrentAppVer && ((OpusDBAttribute)attr).DBVer <= CurrentDBVer))
                        {
                            // is this trigger expired
                            if ((((OpusDBAttribute)attr).ExpAppVer == 0) ||
                                (((OpusDBAttribute)attr).ExpAppVer > CurrentAppVer) ||
                                (((OpusDBAttribute)attr).ExpAppVer == CurrentAppVer && ((OpusDBAttribute)attr).ExpDBVer > CurrentDBVer))
                            {
                                // call constructor
                                trigger = (Trigger)method.Invoke(this, null);
                                // Set after Invoke returns, so the trigger method's own OrderNum
                                // value is overwritten by the attribute's.
                                trigger.OrderNum = ((OpusDBAttribute)attr).OrderNum;
                                triggers.Add(trigger);
                            }
                        }
                    }
                }
            }
            return triggers;
        }

        #endregion
        #endregion
    }
}
