/*
 * Passes a ConnectionController to event handlers; the property stays null until someone assigns
 * it.
 */
namespace OPUS.BusinessLogic.EventArg {
    using System;
    using OPUS.BusinessLogic.Controllers;
    
    
    public class InitBLEventArgs : EventArgs {
        
        public ConnectionController ConnectionController {
            get;
            set;
        }
        
        public InitBLEventArgs() {
        }
    }
}
