/*
 * Reads the configured edition string once at construction and parses it into an EditionMode,
 * which stays fixed for the life of the instance.
 */
using BELSAVEL.DesktopApplication.Configuration;
using Rallavik.Online.Infrastructure.Utils;
using Rallavik.Online.OnlineBooking.Backend.Client.Common.Infrastructure;

namespace Rallavik.Online.OnlineBooking.Backend.Client.Common.Services
{
    public class EditionService
    {
        public EditionService()
        {
            Mode = EnumUtils.ParseEnum<EditionMode>(OpusDesktopAppConfiguration.Edition);
        }

        public EditionMode Mode { get; }
    }
}
