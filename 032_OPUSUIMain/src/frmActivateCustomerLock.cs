// Opened by 056's OpusGlobal_LockPatient and OpusGlobal_UnLockPatient: after the main window has asked
// whether a patient's dental record is to be locked (new frmActivateCustomerLock(actorID)) or unlocked
// (new frmActivateCustomerLock(patientID, false)), this dialog names the patient and the change and confirms it: OK
// (DialogResult.OK) lets the caller store the lock, Cancel leaves it. Layout: the patient's line, OK, Cancel.
using System;
using System.Drawing;
using System.Windows.Forms;
using OPUS.Global;
using OPUS.UI.General;

namespace OPUS.UI.Main
{
    public class frmActivateCustomerLock : frmBase
    {
        private readonly Label lblCustomer = new Label();
        private readonly OpusButton cmdOK = new OpusButton();
        private readonly OpusButton cmdCancel = new OpusButton();

        public frmActivateCustomerLock(int actorID) : this(actorID, true)
        {
        }

        public frmActivateCustomerLock(int actorID, bool lockCustomer)
        {
            Lock = lockCustomer;
            OPUS.Data.Main.Customer customer = new CustomerHandler(actorID).Data;
            OPUS.Data.Main.MainActor person = customer;
            Text = lockCustomer ? "Lock" : "Unlock";
            FormBorderStyle = FormBorderStyle.FixedDialog;
            MaximizeBox = false;
            MinimizeBox = false;
            ClientSize = new Size(360, 90);
            lblCustomer.SetBounds(12, 12, 336, 36);
            lblCustomer.Text = person == null ? actorID.ToString() : customer.CustomerNumber + " " + person.FirstName + " " + person.LastName;
            cmdOK.SetBounds(192, 54, 75, 25);
            cmdOK.Text = OPUS.UI.General.Properties.Resources.cmdOK_Text;
            cmdOK.DialogResult = DialogResult.OK;
            cmdCancel.SetBounds(273, 54, 75, 25);
            cmdCancel.Text = OPUS.UI.General.Properties.Resources.cmdCancel_Text;
            cmdCancel.DialogResult = DialogResult.Cancel;
            Controls.AddRange(new Control[] { lblCustomer, cmdOK, cmdCancel });
            AcceptButton = cmdOK;
            CancelButton = cmdCancel;
        }

        /// <summary>True when the patient's record is to be locked, false when it is to be unlocked.</summary>
        public bool Lock { get; private set; }
    }
}
