namespace Rallavik.Online.OnlineBooking.Enums
{
    /// <summary>
    /// Performs action over the serivce bus.
    /// </summary>
    public enum ConnectionAction
    {
        /// <summary>
        /// Invokes the request address method.
        /// </summary>
        RequestAddress,

        /// <summary>
        /// Invokes the register on the address.
        /// </summary>
        RegisterDatabasesAtAddress,

        /// <summary> 
        /// Invokes the deregister on a address.
        /// </summary>
        DeregisterDatabasesAtAddress,
    }
}
