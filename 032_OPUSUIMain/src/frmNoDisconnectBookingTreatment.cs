// Opened by frmEmployee.chkFiIndependentPractitioner_Click: before an employee is marked an independent
// practitioner, this dialog is shown without arguments and asks the user to confirm that the employee's bookings and
// treatments stay connected to the employee (none is disconnected). The caller reads didValidate: true only when the box
// is checked and OK pressed; otherwise the caller unchecks the practitioner box. Layout: text, box, OK, Cancel.
using System;
using System.Drawing;
using System.Windows.Forms;
using OPUS.UI.General;

namespace OPUS.UI.Main
{
    public class frmNoDisconnectBookingTreatment : frmBase
    {
        private readonly Label lblMessage = new Label();
        private readonly CheckBox chkConfirm = new CheckBox();
        private readonly OpusButton cmdOK = new OpusButton();
        private readonly OpusButton cmdCancel = new OpusButton();

        public frmNoDisconnectBookingTreatment()
        {
            Text = "Independent practitioner";
            FormBorderStyle = FormBorderStyle.FixedDialog;
            StartPosition = FormStartPosition.CenterParent;
            MaximizeBox = false;
            MinimizeBox = false;
            ClientSize = new Size(400, 130);
            lblMessage.SetBounds(12, 12, 376, 48);
            lblMessage.Text = "The bookings and treatments of an independent practitioner must not be disconnected from the employee.";
            chkConfirm.SetBounds(12, 64, 376, 20);
            chkConfirm.Text = "No booking or treatment is disconnected";
            chkConfirm.CheckedChanged += delegate { cmdOK.Enabled = chkConfirm.Checked; };
            cmdOK.SetBounds(232, 94, 75, 25);
            cmdOK.Text = OPUS.UI.General.Properties.Resources.cmdOK_Text;
            cmdOK.Enabled = false;
            cmdOK.Click += cmdOK_Click;
            cmdCancel.SetBounds(313, 94, 75, 25);
            cmdCancel.Text = OPUS.UI.General.Properties.Resources.cmdCancel_Text;
            cmdCancel.DialogResult = DialogResult.Cancel;
            Controls.AddRange(new Control[] { lblMessage, chkConfirm, cmdOK, cmdCancel });
            CancelButton = cmdCancel;
        }

        /// <summary>True when the user confirmed that no booking or treatment is disconnected.</summary>
        public bool didValidate { get; private set; }

        private void cmdOK_Click(object sender, EventArgs e)
        {
            didValidate = chkConfirm.Checked;
            DialogResult = DialogResult.OK;
        }
    }
}
