namespace Rallavik.Online.OnlineBooking.Backend.Entities.Orm
{
    /// <summary>
    /// Represents the type of a booking notification.
    /// </summary>
    public enum BookingNotificationType : byte
    {
        /// <summary> 
        /// A new booking was created in the patient portal.
        /// </summary>       
        Created = 1,

        /// <summary> 
        /// The booking was modified in the patient portal.
        /// </summary>       
        Modified = 2,

        /// <summary> 
        /// The booking was cancelled.
        /// </summary>      
        Cancelled = 3,

        /// <summary> 
        /// The booking was registered in error.
        /// </summary>   
        RegisteredInError = 4,
    }
}
