// The patient card's History button (032 PatientUIBase.cmdHistory_Click, through OpusGlobal.OpenCustomerHistoryWindow):
// nothing handed OpusGlobal its opener, so the button failed with "No delegate on DelOpenCustomerHistory"; written from
// the caller and its sibling openers: the active customer's history of names and addresses, 032's frmCustomerHistory.
using System;

namespace OPUS.Main
{
    public sealed partial class frmOPUS
    {
        private void OpusGlobal_OpenCustomerHistory(object sender, EventArgs e)
        {
            try
            {
                if (_objGlobal.ActiveCustomer == null)
                    return;
                using (var history = new OPUS.UI.Main.frmCustomerHistory(_objGlobal.ActiveCustomer.ActorID))
                {
                    history.ShowDialog(this);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }
    }
}
