// The progress window that 023's and 062's HELFO claim writers (cls_HELFO.SkrivNoAlleRegn) show while they
// read the invoice's claims. Its callers set ProgressBar's range and value, the caption and TopMost.
using System.Windows.Forms;

namespace OPUS.UI.General
{
    public class frm_Progress : Form
    {
        public ProgressBar ProgressBar;

        public frm_Progress()
        {
            ProgressBar = new ProgressBar { Dock = DockStyle.Fill };
            Controls.Add(ProgressBar);
            FormBorderStyle = FormBorderStyle.FixedToolWindow;
            StartPosition = FormStartPosition.CenterScreen;
            ClientSize = new System.Drawing.Size(360, 28);
            ShowInTaskbar = false;
        }
    }
}
