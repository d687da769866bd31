/*
 * Event data that names an actor by ID and ActorType. It carries flags for setting a customer
 * number and for activation mode, plus optional business and employee IDs.
 */
using OPUS.Data.Main;
using System;

namespace OPUS.Data.Main
{
    public class OpusActorEventArgs : EventArgs
    {
        /// <summary>
        /// BusinessID and EmployeeID default to -1 when the caller leaves them out.
        /// </summary>
        public OpusActorEventArgs(int actorID, ActorType typeOfActor, bool setCustomerNo, bool activationMode, int businessID = -1, int employeeID = -1)
        {
            this.SetCustomerNo = setCustomerNo;
            this.ActorID = actorID;
            this.TypeOfActor = typeOfActor;
            this.ActivationMode = activationMode;
            this.BusinessID = businessID;
            this.EmployeeID = employeeID;
        }

        public int BusinessID { get; set; }
        public int EmployeeID { get; set; }
        public bool ActivationMode { get; set; }
        public bool SetCustomerNo { get; set; }
        public int ActorID { get; set; }
        public ActorType TypeOfActor { get; set; }
    }
}
