using System;
using System.Drawing;
using System.Windows.Forms;
using System.ComponentModel;
using OPUS.Global;
using OPUS.UI.General;
using OPUS.BusinessLogic;

namespace OPUS.UI.Scheduler
{
    public partial class OpusAppGrid : ctrlBase
    {
        /// <summary>
        /// Pixels per five-minute row used to size a selected-day printout.
        /// </summary>
        const byte _rowHeight15 = 15;
        #region RoundedRect
        static private System.Drawing.Drawing2D.GraphicsPath RoundedRect(
                  float x, float y, float w, float h, float r)
        {
            // Each corner arc spans a square of twice the radius, so r must be at most half of w
            // and of h. Example: r 5 gives 10 x 10 corners.
            float dia = 2 * r;
            System.Drawing.Drawing2D.GraphicsPath gp = new System.Drawing.Drawing2D.GraphicsPath();

            gp.AddArc(x, y, dia, dia, 180, 90);
            gp.AddArc(x + w - dia, y, dia, dia, 270, 90);
            gp.AddArc(x + w - dia, y + h - dia, dia, dia, 0, 90);
            gp.AddArc(x, y + h - dia, dia, dia, 90, 90);
            gp.CloseFigure();

            return gp;
        }
        #endregion










        protected override void OnMouseWheel(MouseEventArgs e)
        {
            try
            {
                base.OnMouseWheel(e);

                //Pga scroll igen så använder man dessa.
                if (this.vScrollBar1.Visible == true)
                {
                    // A negative delta scrolls down. The wheel is ignored while the scrollbar is
                    // hidden.
                    if (e.Delta < 0)
                    {
                        this.DoScroll(eScroll.MediumChange, eScrollDirection.Down);
                    }
                    else
                    {
                        this.DoScroll(eScroll.MediumChange, eScrollDirection.Up);
                    }
                }

            }
            catch { }
        }

        /// <summary>
        /// Raises the key up handling from outside, so the enter key works for the text box.
        /// </summary>
        public void TriggerOnKeyUp(KeyEventArgs e)
        {
            OnKeyUp(e);
        }

        //Arrow keys are input keys here so the vertical scrollbar does not take the key press events.
        protected override void OnPreviewKeyDown(PreviewKeyDownEventArgs e)
        {
            Keys keyCode = e.KeyData;

            if (e.Modifiers == Keys.Shift)
            {
                // Removes Shift only when it is the sole modifier, so Shift+arrow also counts as
                // input. Ctrl+Shift+arrow does not.
                keyCode = e.KeyData ^ Keys.Shift;
            }

            switch (keyCode)
            {
                case Keys.Left:
                    e.IsInputKey = true;
                    break;
                case Keys.Right:
                    e.IsInputKey = true;
                    break;
                case Keys.Up:
                    e.IsInputKey = true;
                    break;
                case Keys.Down:
                    e.IsInputKey = true;
                    break;
                case Keys.Shift:
                    {
                        e.IsInputKey = true;
                        break;
                    }
                // Other keys return without calling the base method, so PreviewKeyDown subscribers
                // only see the keys listed.
                default:
                    return;
            }
            base.OnPreviewKeyDown(e);

        }
    }
}
