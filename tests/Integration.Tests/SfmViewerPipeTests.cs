using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using Rallavik.SfmLocalViewer;
using Xunit;

namespace Integration.Tests
{
    public class SfmViewerPipeTests
    {
        [Fact]
        public void StartCommand_AsTheDesktopProgramWritesIt_IsRead()
        {
            // 022's SfmViewerController writes PascalCase names; the viewer reads them as MainWindow.NavigateAsync does.
            var line = "{\"command\":\"start\",\"url\":\"https://127.0.0.1:5001\",\"Portal\":\"\",\"WindowTitle\":\"Ola\",\"Hide\":true," +
                       "\"ScreenWidth\":1920,\"ScreenHeight\":1080,\"OrganizationNumber\":\"123\",\"PointOfCare\":\"456\"," +
                       "\"UserAgent\":\"Opus\",\"LogFileName\":\"log.txt\",\"UserDataFolder\":\"/tmp/wv\"}";

            var request = JObject.Parse(line).ToObject<Request>();

            Assert.Equal("start", request.Command);
            Assert.Equal("https://127.0.0.1:5001", request.Url);
            Assert.Equal("Ola", request.WindowTitle);
            Assert.True(request.Hide);
            Assert.Equal(1920, request.ScreenWidth);
            Assert.Equal("456", request.PointOfCare);
            Assert.Equal("/tmp/wv", request.UserDataFolder);
        }

        [Fact]
        public void TokenFromThePage_IsAnsweredWithTheNamesTheDesktopProgramReads()
        {
            var message = JObject.Parse("{\"kind\":\"token\",\"accessToken\":\"abc\",\"patientTicketID\":\"t1\",\"sfmUrl\":\"https://127.0.0.1\"}").ToObject<TokenMessage>();

            var reply = JObject.Parse(JsonConvert.SerializeObject(new TokenResponse("refresh", message)));

            Assert.Equal("refresh", (string)reply["command"]);
            Assert.Equal("abc", (string)reply["code"]);
            Assert.Equal("t1", (string)reply["patientTicket"]);
            Assert.Equal("https://127.0.0.1", (string)reply["sfmUrl"]);
        }
    }
}
