// Openers, each opening a classic screen as the others are opened: the Accounting menu's mnuInvoices handler
// (frmOPUS.WindowsAndMenus.cs, and frmRALLAVIK's copy) opens the invoice list through
// OpenPrintInvoicesList (007's Service.GetPrintInvoicesList, frmUtskriftFakturor); Options - This workstation > Digital
// imaging software (mnuDigtalImgSoftw_Click in frmOPUS.LoadAndMenus.cs) the X-ray link settings through
// OpenSetupWorkstationDigitalImaging (Service.GetCfgDigitalNorradorForm, frmDigitalNorrador). OpusGlobal's
// DelOpenAnnouncementSearch, which 032's patient search calls (its Master and Navet buttons, the latter with the Tag
// "Navet" on the search form, which closes when the window returns), was set by nothing: OpusGlobal_OpenAnnouncementSearch
// shows 007's registry search (Service.OpenAnnouncementSearch) as a dialog with the caller's Tag, which its Load reads.
using System;
using System.Windows.Forms;

namespace OPUS.Main
{
    public sealed partial class frmOPUS
    {
        private void OpenPrintInvoicesList()
        {
            try
            {
                this.Refresh();
                Form newForm = ClassicServiceObject.GetPrintInvoicesList();
                if (newForm != null)
                {
                    this.OpenForm(newForm, false, false, true);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void OpenSetupWorkstationDigitalImaging()
        {
            try
            {
                this.Refresh();
                Form newForm = ClassicServiceObject.GetCfgDigitalNorradorForm();
                if (newForm != null)
                {
                    this.OpenForm(newForm, false, false, true);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void OpusGlobal_OpenAnnouncementSearch(object sender, EventArgs e)
        {
            try
            {
                Form newForm = ClassicServiceObject.OpenAnnouncementSearch();
                if (newForm != null)
                {
                    newForm.Tag = (sender as Control)?.Tag;
                    newForm.ShowDialog();
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }
    }
}
