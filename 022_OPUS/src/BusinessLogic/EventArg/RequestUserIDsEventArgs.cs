/*
 * Carries four settable integer ids (customer, employee, business and user), each 0 until a
 * handler or caller assigns it.
 */
namespace OPUS.BusinessLogic.EventArg
{
    using System;

    public class RequestUserIDsEventArgs : EventArgs
    {
        public int Customer_ID { get; set; }
        
        public int Employee_ID { get; set; }
        
        public int Business_ID { get; set; }
        
        public int User_ID { get; set; }

        public RequestUserIDsEventArgs() {}
    }
}
