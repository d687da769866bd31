// The reason a file is deleted permanently without the day's code (007's Journal.BypassTodaysCode). The caller reads
// txtReason after OK (and accepts 20 to 255 characters).
using System.Drawing;
using System.Windows.Forms;

namespace OPUS.UI.Main
{
    public class frmDeletePermanentReason : Form
    {
        public TextBox txtReason;
        private Button cmdOK;
        private Button cmdCancel;

        public frmDeletePermanentReason()
        {
            // MaxLength caps typed text at 255 characters, but the lower limit is not checked
            // here, so OK closes the dialog whatever the length.
            txtReason = new TextBox { Name = "txtReason", Multiline = true, MaxLength = 255, Location = new Point(10, 10), Size = new Size(360, 80) };
            // Because DialogResult is set, clicking the button closes a modal dialog and
            // ShowDialog returns OK, with no click handler needed.
            cmdOK = new Button { Name = "cmdOK", Text = "OK", DialogResult = DialogResult.OK, Location = new Point(210, 100) };
            cmdCancel = new Button { Name = "cmdCancel", Text = "Cancel", DialogResult = DialogResult.Cancel, Location = new Point(295, 100) };
            Controls.AddRange(new Control[] { txtReason, cmdOK, cmdCancel });
            // AcceptsReturn stays false on the multiline box, so Enter presses OK instead of
            // adding a line break, and Esc presses Cancel.
            AcceptButton = cmdOK;
            CancelButton = cmdCancel;
            Name = "frmDeletePermanentReason";
            Text = "frmDeletePermanentReason";
            ClientSize = new Size(380, 135);
            FormBorderStyle = FormBorderStyle.FixedDialog;
            StartPosition = FormStartPosition.CenterParent;
        }
    }
}
