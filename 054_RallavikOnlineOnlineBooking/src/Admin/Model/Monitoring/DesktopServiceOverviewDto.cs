namespace Rallavik.Online.OnlineBooking.Admin.Model.Monitoring
{
    /// <summary>
    /// A desktop service connected to a relay (ServiceBusRelayOverviewDto.ConnectedDesktopServices),
    /// which only counts them.
    /// </summary>
    public class DesktopServiceOverviewDto
    {
    }
}
