namespace Rallavik.Online.Infrastructure.ServiceBus.Enums
{
    /// <summary>
    /// The name of the URI that the service bus will use when accessing this application's service
    /// </summary>
    public enum ServiceBusRelayType
    {
        /// <summary>
        /// The "normal" name
        /// </summary>
        Primary,

        /// <summary>
        /// The secondary name
        /// </summary>
        Secondary,

        /// <summary>
        /// The secondary relay under the name 081's relay classes use.
        /// </summary>
        Fallback = Secondary
    }

    /// <summary>
    /// Picks the transport used to reach the relay, either TCP or HTTPS.
    /// </summary>
    public enum ChannelType
    {
        Tcp,
        Https,
        /// <summary>No channel asked for: Rallavik Online chooses.</summary>
        None
    }
}
