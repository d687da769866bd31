/*
 * Monitoring snapshot of one relay: its name, its address, the desktop services connected to it
 * and the failed roundtrip attempts.
 */
namespace Rallavik.Online.OnlineBooking.Admin.Model.Monitoring
{
    using System;
    using System.Collections.Generic;

    public class ServiceBusRelayOverviewDto
    {
        public string Name { get; set; }
	    public Uri Address { get; set; }

        public List<DesktopServiceOverviewDto> ConnectedDesktopServices { get; set; }

        /// <summary>
        /// The count is read from the list on every access, so ConnectedDesktopServices must be
        /// assigned before this is read.
        /// </summary>
        public int NumberOfConnectedDesktopServices { get { return this.ConnectedDesktopServices.Count; } }

        public int NumberOfTotalFailedRoundtripAttempts { get; set; }
    }
}
