using OPUS.Rome.Service;
using Xunit;

namespace ArrivalRegister.Tests
{
    public class OPUSXarrayDBTests
    {
        [Fact]
        public void ReDimGivesEmptyStringCellsAndDeleteRowsRemovesOnlyExistingRows()
        {
            OPUSXarrayDB array = new OPUSXarrayDB();
            array.ReDim(0, 0, 0, 1);
            int first = array.AppendRows();
            int second = array.AppendRows();
            array[second, 1] = "B";

            Assert.Equal("", array[first, 0]);
            Assert.Equal(1, array.DeleteRows(first));
            Assert.Equal("B", array[0, 1]);
            Assert.Equal(0, array.DeleteRows(5));
            Assert.Equal(1, array.Count);
        }
    }
}
