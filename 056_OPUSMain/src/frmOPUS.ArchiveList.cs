// The Reports > Archive listing item (the designer wires mnuArchiveList_Click), Tools > Automatic recall (OpenArchiveList(true, false)), OpusGlobal_OpenArchiveList (false, false) and
// Elderix's "ExportArchiveQuery" (false, true). The archive list opens as a child window sized to this window's client
// area (it books recalls into the appointment book there); autoRecall ticks its recall-provider filter.
using System;

namespace OPUS.Main
{
    public sealed partial class frmOPUS
    {
        private void mnuArchiveList_Click(object sender, EventArgs e)
        {
            OpenArchiveList(false, false);
        }

        private void OpenArchiveList(bool autoRecall, bool isStartedFromElderix)
        {
            try
            {
                Refresh();
                frmArchiveList frm = new frmArchiveList(autoRecall, ClientRectangle);
                frm.IsStartedFromElderix = isStartedFromElderix;
                OpenForm(frm, true);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }
    }
}
