using System.Collections;
using System.Collections.Generic;
using System.Windows.Forms;
using System.ComponentModel;
using System.Drawing;

namespace OPUS.UI.General
{
    // Used for sorting datagridview rows.
    // This comparer can be used for both Ascending or Descending sorting modes.
    public class DentalRecordRowComparer : IComparer
    {
        /// <summary>
        /// Static, so creating a comparer changes the direction for every existing instance too;
        /// two sorts with different directions in flight interfere.
        /// </summary>
        static int sortOrderModifier = 1;

        // When this constructor is created, specify the sortorder for this comparer.
        public DentalRecordRowComparer(ListSortDirection sortOrder)
        {
            if (sortOrder == ListSortDirection.Descending)
            {
                DentalRecordRowComparer.sortOrderModifier = -1;
            }
            else if (sortOrder == ListSortDirection.Ascending)
            {
                DentalRecordRowComparer.sortOrderModifier = 1;
            }
        }

        // The return value of the compare function will determine how the rows are sorted.
        public int Compare(object x, object y)
        {
            DataGridViewRow drvX = (DataGridViewRow)x;
            DataGridViewRow drvY = (DataGridViewRow)y;

            // We will compare the pictures which are in the last cell of the of the row that will indicate the files.
            Bitmap bitmapX = ((Bitmap)drvX.Cells[drvX.Cells.Count - 1].Value);
            Bitmap bitmapY = ((Bitmap)drvY.Cells[drvY.Cells.Count - 1].Value);

            // If either row lacks an image the rows count as equal, which can make the order of
            // such rows unstable.
            if (bitmapX != null && bitmapY != null)
            {
                if (bitmapX.Height < bitmapY.Height)
                {
                    return DentalRecordRowComparer.sortOrderModifier;
                }
                else if (bitmapX.Height > bitmapY.Height)
                {
                    return (-1 * DentalRecordRowComparer.sortOrderModifier);
                }
                else
                {
                    return 0;
                }
            }
            else
            {
                return 0;
            }
        }
    }

}
