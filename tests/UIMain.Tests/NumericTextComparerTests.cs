using System.Collections;
using OPUS.UI.Main;
using Xunit;

namespace UIMain.Tests
{
    public class NumericTextComparerTests
    {
        // The code columns of the price and insurance lists sort letters first, then by number: "A2" before "A10",
        // in capitals as in small letters.
        [Fact]
        public void CodesSortByTheirNumberWhateverTheCase()
        {
            var codes = new ArrayList { "A10", "a3", "A2", "b1" };
            codes.Sort(new NumericTextComparer());
            Assert.Equal(new object[] { "A2", "a3", "A10", "b1" }, codes.ToArray());
        }
    }
}
