/*
 * Ends a subscription contract found through one of its contract messages, but only after a fixed
 * chain of checks. EndSubscriptionForMessageId reads the message row and its contract id, then
 * stops with a shown message and a false result if the contract already has cancel messages, if
 * the subscription is not marked as sent, if the configured service version is below 3, or if the
 * stored end date is today or earlier. After those checks it asks for the day's code through
 * AskAboutTodaysCode, then for a new end date through frmChooseDate, and passes that date and the
 * contract row to EndSubscription.
 */
using OPUS.DataAccess.Dental;
using OPUS.General;
using OPUS.Global;
using OPUS.UI.General;
using System;
using System.Data;
using System.Windows.Forms;

namespace OPUS.UI.Main.Tanden
{
    public class SubscriptionFunctions
    {
        #region Public methods

        /// <summary>
        /// The checks run in the order written and each one returns on its own, so a contract that
        /// is both cancelled and unsent reports only the cancel warning. aId is used only for the
        /// sent check; subscriptionMessageId drives the lookups.
        /// </summary>
        public bool EndSubscriptionForMessageId(IWin32Window window, int subscriptionMessageId, int aId)
        {
            var data = OpusGlobal.Instance();
            var tandenFetcher = new TandenFetcher();

            DataSet contractMessage = tandenFetcher.GetSeDentalCareContractMessagesByMessageId_V4(subscriptionMessageId);
            if (contractMessage.Tables[0].Rows.Count < 1)
            {
                UserMessage.ShowError("Abonnemangsmeddelandet med Id " + subscriptionMessageId + " kunde inte hittas. Vänligen kontakta Opus support.");
                return false;
            }

            // Only the first matching row is used. Its contract id selects the cancel messages,
            // and its EndDate becomes the date dialog's starting value.
            DataRow contractRow = contractMessage.Tables[0].Rows[0];
            int contractId = (int)contractRow["SeDentalCareContract_ID"];

            DataSet cancelContractMessage = tandenFetcher.GetCancelContractMessages(contractId);
            // Any cancel message for the contract blocks ending it, whatever that message
            // contains.
            if (cancelContractMessage.Tables[0].Rows.Count > 0)
            {
                UserMessage.ShowWarning("Abonnemanget är redan återfört eller avslutat.");
                return false;
            }

            if (!tandenFetcher.CheckIfSubscriptionIsSentToFk_V4(aId))
            {
                UserMessage.ShowError("Abonnemanget är inte skickat till försäkringskassan, försök ta bort det istället!");
                return false;
            }

            if ((int) data.App.FKServiceVersion < 3)
            {
                UserMessage.ShowError("Avsluta abonnemang stöds från FK version 4 (2017-01).");
                return false;
            }

            // The EndDate column may hold DBNull and is turned into a DateTime first. The
            // comparison uses only today's date part, so an end date of today counts as passed and
            // an end date of tomorrow gets through.
            DateTime endDate = OpusConvertDBNull.NullToDate(contractRow["EndDate"]);         
            if(endDate <= DateTime.Now.Date)
            {
                UserMessage.ShowWarning("Abonnemanget är inte aktivt eller slutdatumet har redan passerats. Slutdatum är "+endDate.Date.ToString("yyy-MM-dd")+".");
                return false;
            }
            var confirmationDialogText = "Att avsluta Abonnemang kräver dagens kod" + Environment.NewLine + "Kontakta Opus support för kod";
            // The value 150 is the input dialog height, passed straight on to
            // UserMessage.InputBox.
            if (!AskAboutTodaysCode(window, confirmationDialogText, 150))
            {
                return false;
            }

            try
            {
                // The using block disposes the date dialog whether it is cancelled, confirmed or
                // interrupted by an exception from EndSubscription.
                using (OPUS.UI.Main.Tanden.frmChooseDate dialog = new OPUS.UI.Main.Tanden.frmChooseDate("Välj slutdatum för abonnemanget:",endDate))
                {
                    if (dialog.ShowDialog() != System.Windows.Forms.DialogResult.OK)
                    {
                        return false;
                    }

                    DateTime TerminateDate = dialog.GetSelectedDate();
                    EndSubscription(TerminateDate,data,contractRow);
                }

                
            }
            catch (Exception ex)
            {
                // An exception from the dialog or from EndSubscription is shown as an error text
                // instead of being propagated to the caller.
                UserMessage.ShowError(ex.Message);
                
            }

            return true;
        }

        private void EndSubscription(DateTime changedEndDate, OpusGlobal opusGlobal, DataRow contractRow)
        {
        }

        #endregion


        #region Private methods
        /// <summary>
        /// Shows userMessage followed by a number derived from the active business's BLID, and
        /// accepts only an answer that parses as a double. An empty answer, unparsable text or a
        /// mismatching value shows a warning and returns false.
        /// </summary>
        private bool AskAboutTodaysCode(IWin32Window window, string userMessage, int dialogHeight)
        {                        
            var data = OpusGlobal.Instance();
            var boxText = userMessage + Environment.NewLine + "KOD:" + data.ActiveBusiness.BLID * 6;
            // The expected value is the displayed number multiplied by today's OLE Automation
            // date, so it changes every day. The comparison is exact double equality, so the typed
            // text must parse to exactly this product.
            var todaysDnmbr = data.ActiveBusiness.BLID * 6 * DateTime.Today.ToOADate();
            var answer = UserMessage.InputBox(window, "Dagen kod", boxText, "", HorizontalAlignment.Left, dialogHeight);
            double enteredCode;
            if (answer.Length == 0 || !Double.TryParse(answer, out enteredCode) || todaysDnmbr != enteredCode)
            {
                UserMessage.ShowWarning("Fel kod angiven!");
                return false;
            }
            return true;
        }

        #endregion

      
    }
}
