namespace Rallavik.Online.OnlineBooking.Backend.Client.Common.Infrastructure
{
    /// <summary>
    /// The Edition app setting parsed by EditionService. The files name editions in several sets (the
    /// bootstrapper by point-of-sale/back-end placement, the view models by edition names): all are here.
    /// </summary>
    public enum EditionMode
    {
        LocalPosLocalBck,
        LocalPosRemoteBck,
        RemotePosLocalBck,
        RemotePosRemoteBck,
        Online,
        Custom,
        Optimized,
        High,
        WebEdition,
        Normal,
        ReadOnly,
        Standard
    }
}
