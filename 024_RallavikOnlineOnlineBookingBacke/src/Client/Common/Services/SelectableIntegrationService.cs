/*
 * Reads the SelectableIntegrations setting once with bool.Parse, which accepts only true or false
 * in any letter case and throws FormatException for anything else.
 */
using BELSAVEL.DesktopApplication.Configuration;

namespace Rallavik.Online.OnlineBooking.Backend.Client.Common.Services
{
    public class SelectableIntegrationService : ISelectableIntegrationService
    {
        public SelectableIntegrationService()
        {
            SelectableIntegrationEnabled = bool.Parse(OpusDesktopAppConfiguration.SelectableIntegrations);            
        }

        public bool SelectableIntegrationEnabled { get; }  
    }
}
