// A child window's Tag (frmOPUS.WindowsAndMenus.cs) that keeps the bounds its window had before the
// window menu's Maximize (maximizeToolStripMenuItem_Click) filled the main window with it; Restore down
// (RestoreDown_ToolStripMenuItem_Click) puts them back. An empty RestoreSize means no size was kept.
using System.Drawing;

namespace OPUS.Main
{
    public class OpusFormTag
    {
        public Point RestoreLocation { get; set; }
        public Size RestoreSize { get; set; }
    }
}
