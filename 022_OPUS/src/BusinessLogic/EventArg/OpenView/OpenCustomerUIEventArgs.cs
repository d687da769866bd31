/*
 * Carries an actor id and type plus two flags, activateMode and setCustomerNo, all required by the
 * single constructor.
 */
namespace OPUS.BusinessLogic.EventArg.OpenView
{
    using System;

    using OPUS.Data.Main;

    public class OpenCustomerUIEventArgs : EventArgs
    {
        public int actorID { get; set; }

        public ActorType actorType { get; set; }

        // Apnen med mulighet for å redigere eller ikke
        public bool activateMode { get; set; }

        public bool setCustomerNo { get; set; }

        /// <summary>
        /// The parameter order differs from OpenCustomerEventArgs: the id comes before the type
        /// here, so swapped arguments will not compile.
        /// </summary>
        public OpenCustomerUIEventArgs(int actorID, ActorType actorType, bool activateMode, bool setCustomerNo)
        {
            this.actorType = actorType;
            this.actorID = actorID;
            this.activateMode = activateMode;
            this.setCustomerNo = setCustomerNo;
        }
    }
}
