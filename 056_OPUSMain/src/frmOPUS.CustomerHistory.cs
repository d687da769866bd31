// The patient card's History button (032 PatientUIBase.cmdHistory_Click, through OpusGlobal.OpenCustomerHistoryWindow):
// this hands OpusGlobal its opener (without it the button failed with "No delegate on DelOpenCustomerHistory"), as its
// sibling openers do: the active customer's history of names and addresses, 032's frmCustomerHistory.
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
