/*
 * A DataGridView image column whose cells are OpusComparableDataGridViewImageCell instances. Its
 * own Compare uses the same rule as the cell: -1 for a null x, 1 for a null y, otherwise 0.
 */
using System.Collections.Generic;
using System.Windows.Forms;
using System.Collections;

namespace OPUS.UI.General
{
    // Opus DataGridView using IComparer
    public class OpusComparableDataGridViewImageColumn : DataGridViewImageColumn, IComparer
    {
        public OpusComparableDataGridViewImageColumn()
            : base()
        {
            // New cells added to this column are copied from this template.
            this.CellTemplate = new OpusComparableDataGridViewImageCell();
        }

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
