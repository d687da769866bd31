namespace Rallavik.Online.OnlineBooking.Backend.Helpers
{
    /// <summary>
    /// The same as <see cref="System.ServiceProcess.ServiceControllerStatus"/> except it is extended with a <see cref="NotInstalled"/> option
    /// </summary>
    public enum ServiceControllerStatusEx
    {
        /// <summary>
        /// Added first so that it is value 0; the rest follow in the order of the framework enum,
        /// though their numbers differ from it.
        /// </summary>
        NotInstalled,
        Stopped,
        StartPending,
        StopPending,
        Running,
        ContinuePending,
        PausePending,
        Paused,
    }
}
