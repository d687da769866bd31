using Rallavik.Online.OnlineBooking.Backend.Client.Common.Infrastructure;
using Rallavik.Online.OnlineBooking.Backend.Client.Common.Services;
using Xunit;

namespace ConfigClient.Tests
{
    // The client's services read the Edition and SelectableIntegrations settings from app.config (this assembly's .config).
    public class ClientSettingsTests
    {
        [Fact]
        public void Edition_setting_is_parsed_into_the_mode_that_picks_the_modules()
        {
            Assert.Equal(EditionMode.RemotePosLocalBck, new EditionService().Mode);
        }

        [Fact]
        public void Selectable_integrations_setting_is_read_as_a_flag()
        {
            Assert.True(new SelectableIntegrationService().SelectableIntegrationEnabled);
        }
    }
}
