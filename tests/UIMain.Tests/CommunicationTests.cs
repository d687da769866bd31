using OPUS.UI.Main.Communication;
using Xunit;

namespace UIMain.Tests
{
    public class CommunicationTests
    {
        // A letter printed from a template puts its number in the batch where the header, address and footer hold the
        // page tag.
        [Fact]
        public void TheLettersNumberReplacesThePageTag()
        {
            var letter = new rptStandardTemplate();
            letter.rtbHeader.RTF = "Letter [GENERAL_PAGE]";
            letter.rtbAddress.RTF = "To [GENERAL_PAGE]";
            letter.rtbFooter.RTF = "Page [GENERAL_PAGE]";
            letter.Count = 3;

            letter.Run();

            Assert.Equal("Letter 3", letter.rtbHeader.RTF);
            Assert.Equal("To 3", letter.rtbAddress.RTF);
            Assert.Equal("Page 3", letter.rtbFooter.RTF);
        }
    }
}
