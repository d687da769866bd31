namespace OPUS.BusinessLogic.EventArg {
    using System;
    
    
    /// <summary>
    /// Represents the event arguments used when the &quot;PlanTherapyForRemittance&quot; event is raised.
    /// </summary>
    public class PlanTherapyForRemittanceEventArgs : EventArgs {
        
        /// <summary>
        /// Initializes a new instance of the <see cref="PlanTherapyForRemittanceEventArgs"/> class.
        /// </summary>
        public PlanTherapyForRemittanceEventArgs() {
        }
    }
}
