/*
 * Shows a fixed wait message; the constructor removes the window's close button.
 */
using System.Windows.Forms;

namespace DagsAvslut
{
    public partial class frmMessageMaintenance : Form
    {
        public frmMessageMaintenance()
        {
            InitializeComponent();
            this.ControlBox = false;
        }
    }
}
