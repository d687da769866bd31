/*
 * Checks that MediaController builds a media URL from the configured media path, the account id
 * and the file name a subdomain stores for a media kind. When the subdomain has no entry for that
 * kind, the URL comes from the default media path instead.
 */
using System;
using Rallavik.Online.OnlineBooking.Backend.Client.Domain.Controllers;
using Rallavik.Online.OnlineBooking.Enums;
using Rallavik.Online.OnlineBooking.Model;
using Xunit;

namespace ConfigClient.Tests
{
    // The subdomain repository's media addresses come from the MediaPath and DefaultMediaPath settings of app.config.
    public class MediaControllerTests
    {
        [Fact]
        public void Media_address_is_built_from_the_configured_paths()
        {
            var accountId = new Guid("0f8fad5b-d9cb-469f-a165-70867728950e");
            var controller = new MediaController(accountId);
            var subdomain = new Subdomain { MediaSettings = new MediaSettings() };
            subdomain.MediaSettings.MediaContainer[MediaEnum.Logo.ToString()] = "mylogo.png";

            // The account id appears as 32 hex digits without hyphens, so
            // 0f8fad5b-d9cb-469f-a165-70867728950e becomes 0f8fad5bd9cb469fa16570867728950e.
            Assert.Equal("http://localhost:8080/media/0f8fad5bd9cb469fa16570867728950e/mylogo.png", controller.GetMedia(subdomain, MediaEnum.Logo).ToString());
            Assert.Equal("http://localhost:8080/media/default/theme.css", controller.GetMedia(subdomain, MediaEnum.CssAsset).ToString());
        }
    }
}
