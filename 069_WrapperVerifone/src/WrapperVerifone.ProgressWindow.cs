using System.Windows.Forms;
using WrapperVerifone.Properties;

namespace WrapperVerifone
{
    /// <summary>
    /// The progress-window part of WrapperVerifone that Purchase, ReturnOfGoods and OpenTerminal call
    /// (written after WrapperBelrirex's OpenProgressWindow/ProgressWindow_FormClosing): the window shows
    /// the amount and the Cancel button, and stays open while a cancel is waiting for the terminal's answer.
    /// </summary>
    public sealed partial class WrapperVerifone
    {
        private void OpenProgressWindow(TransactionType transactionType)
        {
            if (!_progressWindow.Visible)
            {
                _progressWindow.InitiateControls(Resources.frmWrapperVerifone_Terminal);
                // Purchase keeps the amount positive and refunds negative; flipped back for display.
                double amount = _reversalAmount * (-1);
                _progressWindow.Information(GetPaymentResourceText(amount, transactionType));
                _progressWindow.EnableCancel(true);
            }
        }

        private void ProgressWindow_FormClosing(object sender, FormClosingEventArgs e)
        {
            // After a cancel request the window stays until TreatOnReturn has seen the terminal's answer.
            if (!_canCloseForm)
            {
                e.Cancel = true;
            }
        }
    }
}
