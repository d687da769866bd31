// The cancel dialog (UIScheduler.DeleteBooking: cancel a booking; frmScheduler's Absent menu: register an absentee;
// strings frmCancelBooking_*).
// It asks who cancelled (the patient or the clinic), whether the booking is deleted or kept as cancelled, and a text;
// the caller does the rest with the answers.
using System;
using System.Windows.Forms;
using OPUS.UI.General;

namespace OPUS.UI.Scheduler
{
    public class frmCancelBooking : frmBase
    {
        /// <summary>Why the dialog is shown: a cancelled booking, a patient who did not come, a moved booking.</summary>
        public enum eCancelBookingMode
        {
            Canceled,
            Absentee,
            Moved
        }

        private readonly Booking _booking;
        private readonly eCancelBookingMode _mode;

        public OpusRadioButton optPatientRequest;
        public OpusRadioButton optClinicRequest;
        public OpusRadioButton optWaitingList;
        public OpusRadioButton optDelete;
        public OpusLabel lblText;
        public OpusTextBox txtText;
        public OpusButton cmdOK;
        public OpusButton cmdCancel;
        private Panel pnlRequest;
        private Panel pnlAction;

        public frmCancelBooking(Booking booking, eCancelBookingMode mode, UIScheduler objUI)
        {
            _booking = booking;
            _mode = mode;
            InitializeComponent();
            Translate();
            // Who cancelled and whether the booking goes are asked only of a cancellation.
            pnlRequest.Visible = pnlAction.Visible = mode == eCancelBookingMode.Canceled;
        }

        /// <summary>
        /// Shows the dialog; noShow: the booking is deleted (not kept as cancelled); cancelByClinic: the clinic cancelled
        /// (the booking goes back on the waiting list); reason: the text written.
        /// </summary>
        public DialogResult ShowDialog(out bool noShow, out bool cancelByClinic, out string reason)
        {
            DialogResult result = ShowDialog();
            noShow = optDelete.Checked;
            cancelByClinic = optClinicRequest.Checked;
            reason = txtText.Text.Trim();
            return result;
        }

        private void Translate()
        {
            switch (_mode)
            {
                case eCancelBookingMode.Absentee: Text = Properties.Resources.frmCancelBooking_AbsenteeCaption; break;
                case eCancelBookingMode.Moved: Text = Properties.Resources.frmCancelBooking_MoveCaption; break;
                default: Text = Properties.Resources.frmCancelBooking_CancelCaption; break;
            }
            if (_booking != null)
                Text += " - " + _booking.Date.ToShortDateString() + " " + _booking.Date.ToShortTimeString();
            optPatientRequest.Text = Properties.Resources.frmCancelBooking_PatientRequest;
            optClinicRequest.Text = Properties.Resources.frmCancelBooking_ClinicRequest;
            optWaitingList.Text = Properties.Resources.frmCancelBooking_optWaitingList_Text;
            optDelete.Text = Properties.Resources.frmCancelBooking_optDelete_Text;
            lblText.Text = Properties.Resources.frmCancelBooking_lblText_Text;
            cmdOK.Text = GetString("cmdOK_Text", "OK", false);
            cmdCancel.Text = GetString("cmdCancel_Text", "Cancel", false);
        }

        private void InitializeComponent()
        {
            pnlRequest = new Panel();
            pnlAction = new Panel();
            optPatientRequest = new OpusRadioButton();
            optClinicRequest = new OpusRadioButton();
            optWaitingList = new OpusRadioButton();
            optDelete = new OpusRadioButton();
            lblText = new OpusLabel();
            txtText = new OpusTextBox();
            cmdOK = new OpusButton();
            cmdCancel = new OpusButton();
            SuspendLayout();
            pnlRequest.SetBounds(12, 8, 360, 48);
            optPatientRequest.SetBounds(0, 0, 360, 22);
            optPatientRequest.Checked = true;
            optClinicRequest.SetBounds(0, 24, 360, 22);
            pnlRequest.Controls.Add(optPatientRequest);
            pnlRequest.Controls.Add(optClinicRequest);
            pnlAction.SetBounds(12, 60, 360, 48);
            optWaitingList.SetBounds(0, 0, 360, 22);
            optWaitingList.Checked = true;
            optDelete.SetBounds(0, 24, 360, 22);
            pnlAction.Controls.Add(optWaitingList);
            pnlAction.Controls.Add(optDelete);
            lblText.SetBounds(12, 112, 360, 16);
            txtText.SetBounds(12, 130, 360, 60);
            txtText.Multiline = true;
            cmdOK.SetBounds(214, 200, 76, 24);
            cmdOK.DialogResult = DialogResult.OK;
            cmdCancel.SetBounds(296, 200, 76, 24);
            cmdCancel.DialogResult = DialogResult.Cancel;
            AcceptButton = cmdOK;
            CancelButton = cmdCancel;
            ClientSize = new System.Drawing.Size(384, 236);
            Controls.AddRange(new Control[] { pnlRequest, pnlAction, lblText, txtText, cmdOK, cmdCancel });
            FormBorderStyle = FormBorderStyle.FixedDialog;
            MaximizeBox = MinimizeBox = false;
            StartPosition = FormStartPosition.CenterParent;
            Name = "frmCancelBooking";
            ResumeLayout(false);
        }
    }
}
