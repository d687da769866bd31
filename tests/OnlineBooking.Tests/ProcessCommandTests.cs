using System;
using Rallavik.Online.OnlineBooking.Backend.Services;
using Rallavik.Online.OnlineBooking.Commands;
using Xunit;

namespace OnlineBooking.Tests
{
    /// <summary>
    /// The relay's command service hands each request to the Handle overload for its type and
    /// answers with that handler's response, stamped with the database it was sent to.
    /// </summary>
    public class ProcessCommandTests
    {
        private static readonly Guid DatabaseId = new Guid("3b1d6a6e-0c1f-4a8e-9a51-0051c0ffee01");

        [Fact]
        public void A_request_is_dispatched_to_its_handler_and_a_failing_one_answers_its_own_response_type_with_the_error()
        {
            var service = new OnlineBookingService();

            var ping = service.ProcessCommand(new PingRequest(), DatabaseId);

            var pingResponse = Assert.IsType<PingResponse>(ping);
            Assert.False(pingResponse.HasError);
            Assert.Equal(DatabaseId, pingResponse.RallavikDatabaseID);
            Assert.StartsWith("Machine:" + Environment.MachineName + " Ver:", pingResponse.ClientVersion);

            // No clinic database is registered under this id, so the license handler fails.
            var license = service.ProcessCommand(new LicenseRequest(), DatabaseId);

            var licenseResponse = Assert.IsType<LicenseResponse>(license);
            Assert.True(licenseResponse.HasError);
            Assert.Equal(DatabaseId, licenseResponse.RallavikDatabaseID);
        }
    }
}
