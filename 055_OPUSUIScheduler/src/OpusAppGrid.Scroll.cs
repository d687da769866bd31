// The keyboard/drag scroll step DoScroll(eScroll, eScrollDirection), which OpusAppGrid.PaintAndMouse.cs and
// .DragAndKeys.cs call.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;
using System.Linq;
using OPUS.UI.General;

namespace OPUS.UI.Scheduler
{
    public partial class OpusAppGrid : ctrlBase
    {
        /// <summary>
        /// Moves vScrollBar1 one step up or down and repaints. It returns true when it changed the
        /// value, and false when the bar already sat at that end.
        /// </summary>
        private bool DoScroll(eScroll ScrollType, eScrollDirection ScrollDirection)
        {
            int scrollValue;
            // The step is chosen by ScrollType: small 2, medium 6, large 48. Any other value gets
            // 12.
            switch (ScrollType)
            {
                case eScroll.SmallChange:
                    scrollValue = 2;
                    break;
                case eScroll.MediumChange:
                    scrollValue = 6;
                    break;
                case eScroll.LargeChange:
                    scrollValue = 48;
                    break;
                default:
                    scrollValue = 12;
                    break;
            }
            if (ScrollDirection == eScrollDirection.Down)
            {
                // The bottom that users can reach is Maximum - LargeChange. Near it, the step
                // shrinks to land exactly there. For example, with Maximum 200, LargeChange 50, a
                // step of 6 and Value 146, 146 > 145, so Value moves by 4 to 150.
                if (vScrollBar1.Value > vScrollBar1.Maximum - vScrollBar1.LargeChange - scrollValue + 1)
                {
                    // At or past that bottom, nothing moves.
                    if (vScrollBar1.Value < vScrollBar1.Maximum - vScrollBar1.LargeChange)
                    {
                        scrollValue = vScrollBar1.Maximum - vScrollBar1.LargeChange - vScrollBar1.Value;
                        vScrollBar1.Value += scrollValue;
                        Invalidate();
                        return true;
                    }
                }
                else
                {
                    vScrollBar1.Value += scrollValue;
                    Invalidate();
                    return true;
                }
            }
            else
            {
                // Going up, a step that would pass Minimum lands on it instead. With Minimum 0, a
                // step of 6 and Value 4, Value moves by 4 to 0. At 0 it returns false.
                if (vScrollBar1.Value < scrollValue + vScrollBar1.Minimum)
                {
                    if (vScrollBar1.Value >= 1 + vScrollBar1.Minimum)
                    {
                        scrollValue = vScrollBar1.Value - vScrollBar1.Minimum;
                        vScrollBar1.Value -= scrollValue;
                        Invalidate();
                        return true;
                    }
                }
                else
                {
                    vScrollBar1.Value -= scrollValue;
                    Invalidate();
                    return true;
                }
            }

            return false;
        }
    }
}
