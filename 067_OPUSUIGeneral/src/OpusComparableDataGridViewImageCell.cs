/*
 * A DataGridView image cell that also serves as an IComparer: Compare puts a null x first (-1,
 * even when y is also null), a null y after it (1), and calls every other pair equal (0).
 */
using System.Collections.Generic;
using System.Windows.Forms;
using System.Collections;

namespace OPUS.UI.General
{
    // Opus DataGridView Cell using IComparer
    public class OpusComparableDataGridViewImageCell : DataGridViewImageCell, IComparer
    {
        public OpusComparableDataGridViewImageCell()
            : base()
        { }

        #region IComparer Members

        public int Compare(object x, object y)
        {
            if (x == null)
                return -1;
            if (y == null)
                return 1;

            return 0;
        }

        #endregion
    }

}
