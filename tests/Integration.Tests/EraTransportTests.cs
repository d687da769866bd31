using Rallavik.EPrescription.Finnish.Commands;
using Rallavik.EPrescription.Finnish.Commands.ServiceEvents;
using RestSharp.Serializers;
using Xunit;

namespace Integration.Tests
{
    // The ERA calls themselves (BaseHandler.Handle) read FinnishEPrescriptionController's base URI;
    // that class holds its WPF HostWindow, which Mono cannot load, so only the XML they send is tested.
    public class EraRequestXmlTests
    {
        [Fact]
        public void Requests_AreWrittenWithTheirListsUnwrapped()
        {
            ISerializer serializer = new OpusXmlSerializer();

            var login = serializer.Serialize(new StartLogin.Request("sys-1", "4455"));
            Assert.Contains("<system_id>sys-1</system_id>", login);
            Assert.Contains("<smartcard_driver_port>4455</smartcard_driver_port>", login);
            Assert.Contains("<event>prescriptions_sent</event>", login);
            Assert.DoesNotContain("tag_to_be_removed", login);

            var events = serializer.Serialize(new GetServiceEvents.Request("S-1", "C-1"));
            Assert.Contains("<session_id>S-1</session_id>", events);
            Assert.Contains("<status>active</status>", events);
            Assert.DoesNotContain("tag_to_be_removed", events);
        }
    }
}
