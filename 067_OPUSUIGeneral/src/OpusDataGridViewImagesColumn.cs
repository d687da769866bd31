/*
 * Column whose cells are OpusDataGridViewImagesCell, so each of them paints the status icons.
 */
using System.Windows.Forms;

namespace OPUS.UI.General
{
    public class OpusDataGridViewImagesColumn : DataGridViewColumn
    {
        public OpusDataGridViewImagesColumn()
        {
            this.CellTemplate = new OpusDataGridViewImagesCell();
        }
    }
}
