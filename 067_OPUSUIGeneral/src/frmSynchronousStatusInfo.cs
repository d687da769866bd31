// The status window that 018's FK screens and facade (frmSeFKPatientActor, frmTVR2008, UISeTVR2008 ...) and 056's
// e-archive sync show while a blocking call runs: new frmSynchronousStatusInfo(1) for an FK request, (2) for the e-archive
// sync, then Show(), Application.DoEvents() so it paints, and Close(): a small fixed window with one line of status text
// (frmSynchronousStatusInfo.resx).
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace OPUS.UI.General
{
	public class frmSynchronousStatusInfo : Form
	{
		private Label lblStatus;

		/// <summary>
		/// What the window tells of: the e-archive sync (056's sync at patient change), the status text 2.
		/// </summary>
		public enum State
		{
			eArchive = 2
		}

		public frmSynchronousStatusInfo(State state) : this((int)state)
		{
		}

		/// <summary>
		/// statusType picks the text: 1 an FK request, 2 the e-archive sync.
		/// </summary>
		public frmSynchronousStatusInfo(int statusType)
		{
			ComponentResourceManager resources = new ComponentResourceManager(typeof(frmSynchronousStatusInfo));
			lblStatus = new Label();
			lblStatus.Dock = DockStyle.Fill;
			lblStatus.TextAlign = ContentAlignment.MiddleCenter;
			lblStatus.Text = resources.GetString("Status_" + statusType);
			Controls.Add(lblStatus);
			ClientSize = new Size(300, 70);
			ControlBox = false;
			FormBorderStyle = FormBorderStyle.FixedToolWindow;
			ShowInTaskbar = false;
			StartPosition = FormStartPosition.CenterScreen;
			TopMost = true;
			Text = resources.GetString("$this.Text");
		}
	}
}
