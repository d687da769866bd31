namespace Rallavik.Online.OnlineBooking.Backend.Client.Common.Infrastructure
{
    /// <summary>
    /// The Edition app setting parsed by EditionService: the bootstrapper picks modules by the
    /// point-of-sale/back-end placement names, the client module by the edition names.
    /// </summary>
    public enum EditionMode
    {
        LocalPosLocalBck,
        LocalPosRemoteBck,
        RemotePosLocalBck,
        RemotePosRemoteBck,
        Online,
        Custom,
        Optimized
    }
}
