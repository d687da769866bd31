// OpenAutoReaderReadFile and OpenAutoReaderReports. The Accounting menu's Automatic entry of payments items
// (frmOPUS.WindowsAndMenus.cs: Read file without a kind, Credicare, Svea Finans, Payzmart, PayEx,
// Rivr) and the Elderix functions ("ReadFile", the reports) call them with the kind of reading
// (AutoReadEnum; None reads a file from disk); they hand on to 007's auto reader, clsUOAutoReader.AutoRead2, which opens
// the payment reading window frmAutoRead for that kind, and OpenReports2, which opens the read files' reports
// (frmAutoReadReports).
using System;
using System.Windows.Forms;
using OPUS.BusinessLogic.Enums;

namespace OPUS.Main
{
    public sealed partial class frmOPUS
    {
        private void OpenAutoReaderReadFile(AutoReadEnum autoReadType = AutoReadEnum.None)
        {
            try
            {
                this.Refresh();
                new OPUS.Original.clsUOAutoReader().AutoRead2(autoReadType);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void OpenAutoReaderReports()
        {
            try
            {
                this.Refresh();
                new OPUS.Original.clsUOAutoReader().OpenReports2();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void OpenOutstandingSurvey(bool isStartedFromElderix)
        {
            try
            {
                this.Refresh();
                Form newForm = ClassicServiceObject.GetOutstandingSurvey(isStartedFromElderix);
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

        private void mnuPayableSurvey_Click(object sender, EventArgs e)
        {
            OpenOutstandingSurvey(false);
        }

        private void mnuDanmark_Click(object sender, EventArgs e)
        {
            try
            {
                this.Refresh();
                Form newForm = ClassicServiceObject.GetDKDanmarkForm();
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
    }
}
