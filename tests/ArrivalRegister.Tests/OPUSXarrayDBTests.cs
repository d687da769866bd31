/*
 * Checks OPUSXarrayDB as a grid of string cells: ReDim sets the bounds, AppendRows adds a row and
 * returns its index, DeleteRows removes a row by index, and QuickSort moves whole rows by one
 * column.
 */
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
            // After ReDim(0, 0, 0, 1) there are no rows yet and there are two columns, 0 and 1.
            // Two appends followed by one delete leave a Count of 1.
            array.ReDim(0, 0, 0, 1);
            int first = array.AppendRows();
            int second = array.AppendRows();
            array[second, 1] = "B";

            Assert.Equal("", array[first, 0]);
            // Deleting row 0 moves the second row up, so its "B" is now read at index 0.
            // DeleteRows returns how many rows it removed, which is 0 for the index 5 that does
            // not exist.
            Assert.Equal(1, array.DeleteRows(first));
            Assert.Equal("B", array[0, 1]);
            Assert.Equal(0, array.DeleteRows(5));
            Assert.Equal(1, array.Count);
        }

        [Fact]
        public void QuickSortOrdersTheRowsByNumberOrTextAsTheCallersAsk()
        {
            OPUSXarrayDB array = new OPUSXarrayDB();
            array.ReDim(0, 0, 0, 1);
            foreach (string[] row in new[] { new[] { "10", "b" }, new[] { "9", "A" }, new[] { "100", "c" } })
            {
                int i = array.AppendRows();
                array[i, 0] = row[0];
                array[i, 1] = row[1];
            }

            // frmSplitAmount's call: ascending on a column compared as numbers, up to UpperBound (one past the last row).
            array.QuickSort(array.LowerBound, array.UpperBound, 0, OPUSXarrayDB.XORDER.XORDER_ASCEND, OPUSXarrayDB.XTYPE.XTYPE_DOUBLE);
            // Compared as numbers, the order is "9" < "10" < "100". Compared as text, "10" and
            // "100" would come before "9".
            Assert.Equal(new object[] { "9", "10", "100" }, new[] { array[0, 0], array[1, 0], array[2, 0] });

            array.QuickSort(0, array.UpperBound, 1, OPUSXarrayDB.XORDER.XORDER_DESCEND, OPUSXarrayDB.XTYPE.XTYPE_STRING);
            // Descending text order gives "c", "b", "A". Because whole rows move, the first row's
            // column 0 is now "100", taken from the row that held "c".
            Assert.Equal(new object[] { "c", "b", "A" }, new[] { array[0, 1], array[1, 1], array[2, 1] });
            Assert.Equal("100", array[0, 0]);
        }
    }
}
