/*
 * Carries an actor type and id, with an optional parent actor id; two constructors cover the cases
 * with and without a parent.
 */
using System;

using OPUS.Data.Main;

namespace OPUS.BusinessLogic.EventArg.OpenView
{
    public class OpenMainActorEventArgs : EventArgs
    {
        public ActorType ActorType { get; set; }
        public int ActorID { get; set; }
        public int ParentActorID { get; set; }
        /// <summary>
        /// This overload leaves ParentActorID at its default of 0.
        /// </summary>
        public OpenMainActorEventArgs(ActorType actorType, int actorID)
        {
            this.ActorType = actorType;
            this.ActorID = actorID;
        }

        public OpenMainActorEventArgs(ActorType actorType, int actorID, int parentActorID)
        {
            this.ActorType = actorType;
            this.ActorID = actorID;
            this.ParentActorID = parentActorID;
        }
    }
}
