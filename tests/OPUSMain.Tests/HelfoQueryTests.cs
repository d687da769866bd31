using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.Enums;
using Xunit;

namespace OPUSMain.Tests
{
    public class HelfoQueryTests
    {
        // The exemption-card query (the main window's HELFO button) reads HELFO's stored answer: a free card named in it,
        // none, or a message it cannot read.
        [Theory]
        [InlineData("<MsgHead><Document><RefDoc><Content><EgenandelSvarV2><FrikortSvar>1</FrikortSvar></EgenandelSvarV2></Content></RefDoc></Document></MsgHead>", EgenandelSvarStatus.HasFreeCard)]
        [InlineData("<MsgHead><Document><RefDoc><Content><EgenandelSvarV2><Status>0</Status></EgenandelSvarV2></Content></RefDoc></Document></MsgHead>", EgenandelSvarStatus.NoFreeCard)]
        [InlineData("<MsgHead><Document><RefDoc><Content>", EgenandelSvarStatus.Error)]
        public void ReplyGivesTheCardStatus(string xml, EgenandelSvarStatus status)
        {
            Assert.Equal(status, new HelfoController().GetEgenandelSvarStatus(xml));
        }
    }
}
