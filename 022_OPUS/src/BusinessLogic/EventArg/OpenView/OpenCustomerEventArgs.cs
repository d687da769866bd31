/*
 * Carries an actor type and id, a parent actor id and an edit mode flag, all set through one
 * constructor.
 */
namespace OPUS.BusinessLogic.EventArg.OpenView
{
    using System;

    using OPUS.Data.Main;

    public class OpenCustomerEventArgs : EventArgs
    {
        public ActorType ActorType { get; set; }

        public int ActorID { get; set; }

        public int ParentActorID { get; set; }

        // Apnen med mulighet for å redigere eller ikke
        public bool ActivateMode { get; set; }

        /// <summary>
        /// Callers that omit the optional arguments get ParentActorID 0 and ActivateMode true.
        /// </summary>
        public OpenCustomerEventArgs(ActorType actorType, int actorID, int parentActorID = 0, bool activateMode = true)
        {
            this.ActorType = actorType;
            this.ActorID = actorID;
            this.ParentActorID = parentActorID;
            this.ActivateMode = activateMode;
        }
    }
}
