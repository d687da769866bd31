namespace Rallavik.Online.OnlineBooking.Enums
{
    /// <summary>
    /// The JSON serializer writes enums as their underlying integers, so Tcp is 0 and Https is 1.
    /// Reordering members changes what clients receive.
    /// </summary>
    public enum ChannelType
    {
        Tcp,
        Https,
        /// <summary>The standard channel of the service.</summary>
        Standard
    }
}
