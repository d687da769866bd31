/*
 * A DataGridView text cell that paints icons instead of text. It blanks the formatted value and
 * lets the base paint background, border and selection. It then parses the cell value as a
 * FileItemStatus. For Waiting, Busy and Successful it draws a 16x16 paperclip followed by a 16x16
 * status image. CompareTo reports every cell as equal.
 */
using System;
using System.Windows.Forms;
using System.Drawing;
using OPUS.BusinessLogic.Enums;

namespace OPUS.UI.General
{
    public class OpusDataGridViewImagesCell : DataGridViewTextBoxCell, IComparable
    {
        public OpusDataGridViewImagesCell()
        {

        }

        protected override void Paint(Graphics graphics, Rectangle clipBounds, Rectangle cellBounds, int rowIndex, DataGridViewElementStates cellState, object value, object formattedValue, string errorText, DataGridViewCellStyle cellStyle, DataGridViewAdvancedBorderStyle advancedBorderStyle, DataGridViewPaintParts paintParts)
        {
            // Blanking the text keeps the base from drawing the raw status value under the icons.
            formattedValue = "";

            base.Paint(graphics, clipBounds, cellBounds, rowIndex, cellState, value, formattedValue, errorText, cellStyle, advancedBorderStyle, paintParts);

            // If the value of the cell is null or not a valid status, we won't do any painting.
            if (value == DBNull.Value || value == null)
            {
                return;
            }

            FileItemStatus fileItemStatus;

            // TryParse accepts an enum name or a numeric string. A number that matches none of the
            // listed cases falls to the default branch and draws nothing.
            if (Enum.TryParse<FileItemStatus>(value.ToString(), out fileItemStatus))
            {

                Image paperClip = null;
                Image FileItemStatusImage = null;

                switch (fileItemStatus)
                {
                    case FileItemStatus.Waiting:
                        paperClip = Properties.Resources.paperclip;
                        FileItemStatusImage = Properties.Resources.Error24x24; // Hata Dosyası
                        break;
                    case FileItemStatus.Busy:
                        paperClip = Properties.Resources.paperclip;
                        FileItemStatusImage = Properties.Resources.WorkNotComplete; // Kalem - Defter Dosyası
                        break;
                    case FileItemStatus.Successful:
                        paperClip = Properties.Resources.paperclip;
                        FileItemStatusImage = Properties.Resources.SuccessFullyCompleted; // Tik Dosyası
                        break;
                    default:
                        break;
                }

                if (paperClip != null)
                {
                    // Both icons sit 1 pixel below the top of the cell. For a cell at X=100, the
                    // paperclip covers 114 to 130 and the status image 134 to 150, leaving a
                    // 4-pixel gap.
                    graphics.DrawImage(paperClip, cellBounds.X + 14, cellBounds.Y + 1, 16, 16);
                }

                if (FileItemStatusImage != null)
                {
                    graphics.DrawImage(FileItemStatusImage, cellBounds.X + 34, cellBounds.Y + 1, 16, 16);
                }

            }
        }

        #region IComparable Members

        /// <summary>
        /// Always 0, so this cell's values never affect ordering.
        /// </summary>
        public int CompareTo(object obj)
        {
            // İlgili hücre nasıl karşılaştırılmak istenmiyorsa return.
            return 0;
        }

        #endregion
    }
}
