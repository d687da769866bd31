// Options - all providers > Predefined Record Texts (OpenRecordText(false, false)),
// OpusGlobal's HandleOpenPredefinedRecordTextsShowDialog (OpenPredefinedRecordTextsShowDialog: true, false) and Elderix's
// "PredefinedRecordTexts" (false, true). It opens 032's record-text screen (RecordTextUI, built as frmMacro builds it,
// without a diagnosis chooser): as a dialog over this window, else as a child window. Started from Elderix, this window
// goes back to the task bar when the screen closes, as after Elderix's other openers.
using OPUS.UI.Main;

namespace OPUS.Main
{
    public sealed partial class frmOPUS
    {
        private void OpenRecordText(bool showDialog, bool isStartedFromElderix)
        {
            RecordTextUI recordText = new RecordTextUI(null);
            if (isStartedFromElderix)
                recordText.frmRecordText.FormClosed += delegate { ElderixMinimizeToTaskBar(); };
            if (showDialog)
                recordText.ShowDialog(this);
            else
                OpenForm(recordText.frmRecordText, true);
        }
    }
}
