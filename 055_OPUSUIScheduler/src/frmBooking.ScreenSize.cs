// frmBooking's InitBooking caps the form's height at the screen's.
using System.Drawing;
using System.Windows.Forms;

namespace OPUS.UI.Scheduler
{
    internal partial class frmBooking
    {
        /// <summary>The size of the working area of the screen the form is on.</summary>
        private Size screensize
        {
            get { return Screen.FromControl(this).WorkingArea.Size; }
        }
    }
}
