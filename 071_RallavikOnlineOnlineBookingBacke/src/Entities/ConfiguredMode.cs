namespace Rallavik.Online.OnlineBooking.Backend.Client.Domain.Entities
{
    /// <summary>
    /// Whether a part of the account (subdomain, databases, certificates) is configured, as the
    /// my-account screen shows it.
    /// </summary>
    public enum ConfiguredMode
    {
        NotLoading,
        Loaded,
        None,
        Error
    }
}
