/*
 * Runs a settlement on a network payment terminal over HTTPS and reports the result on a
 * ReconciliationForm. PerformReconciliation calls Settle, which looks up the terminal's IP address
 * through the main web service and posts a capture request with SettlementAsync. Settle then logs
 * the raw reply, prints the merchant receipt and saves the reconciliation. During the send, the
 * process-wide certificate validation callback is swapped for one that checks the certificate
 * subject, and it is restored afterwards. Success means the reply's transaction outcome is
 * Approved, and any exception along the way is logged and shown in an error dialog.
 */
using Newtonsoft.Json;
using OPUS.BusinessLogic;
using Const = OPUS.BusinessLogic.Const;
using OPUS.BusinessLogic.Helpers;
using OPUS.Global;
using System;
using System.Net.Http;
using System.Security.Cryptography.X509Certificates;
using System.Net.Security;
using System.Net;
using System.Threading.Tasks;
using System.Text;

namespace DagsAvslut
{
    class WorldlineHelper
    {
        private string _receipt = "";
        private ReconciliationForm _mainForm;
        /// <summary>
        /// Holds whatever callback was installed before SetCertificatePolicy, so
        /// ResetCertificatePolicy can put it back.
        /// </summary>
        private RemoteCertificateValidationCallback _originalRemoteCertificateValidationCallback;

        internal void PerformReconciliation(ReconciliationForm form, string salesLocationID, int payTerminalPhysicalID)
        {
            _mainForm = form;
            _receipt = "";

            try
            {
                // Settle blocks the calling thread until the HTTP reply arrives. PrintReceipt runs
                // after both success and failure, but not when an exception is thrown.
                if (Settle(salesLocationID, payTerminalPhysicalID))
                {
                    DialogService.ShowInformation(string.Format(Properties.Resources.ReconciliationMessage_Success, "Worldline"));
                }
                else
                {
                    DialogService.ShowError(string.Format(Properties.Resources.ReconciliationMessage_Fail, "Worldline"));
                }
                _mainForm.PrintReceipt();
            }
            catch (Exception ex)
            {
                WorldlineLogger.LogToFileResponse(ex.Message);
                DialogService.ShowError(string.Format(Properties.Resources.ReconciliationMessage_Exception, "Worldline") + ex.Message);
            }
        }

        /// <summary>
        /// Drops one leading tab, turns tabs after a newline into plain line starts and halves tab
        /// pairs in a single pass. For example, "\tA\n\tB\t\t\t\tC" becomes "A\nB\t\tC". An empty
        /// string makes Substring throw, and the catch in PerformReconciliation reports that.
        /// </summary>
        private string RemoveTabsInReceipt(string text)
        {
            if (text.Substring(0, 1) == "\t")
            {
                text = text.Substring(1);
            }

            text = text.Replace("\n\t", "\n");
            text = text.Replace("\t\t", "\t");

            return text;
        }

        internal struct TerminalConfig
        {
            public string Ip;
            public string SalesLocationId;
        }

        private bool Settle(string salesLocationID, int payTerminalPhysicalID)
        {
            _mainForm.richTextBox1.Clear();
            var config = GetTerminalConfig(payTerminalPhysicalID, salesLocationID);
            // SettlementAsync runs on the thread pool, so blocking on Result here does not wait on
            // the UI thread that its awaits would otherwise resume on. result is still a task, and
            // each .Result below blocks on it.
            var result = Task.Run<HttpResponseMessage>(async () => await SettlementAsync(config)).Result.Content.ReadAsStringAsync();

            // The untyped deserialize followed by ToString re-emits the reply as indented JSON,
            // which is used only for the log.
            var hej = JsonConvert.DeserializeObject(result.Result).ToString();
            WorldlineLogger.LogToFileResponse(hej);

            // This message is matched in the raw text before the typed parse, because such a reply
            // has no receipt to read. The reconciliation is still saved, with the not-found note
            // printed.
            if (result.Result.IndexOf("Sales location not found") != -1)
            {
                _mainForm.Print(Properties.Resources.ReconciliationMessage_CannotFindSalesLocation + " " + salesLocationID, true);
                _mainForm.SaveReconciliation(TerminalType.Worldline);
                return false;
            }

            var response = JsonConvert.DeserializeObject<WorldlineResponse>(result.Result);
            // Expects the reply to carry receipt.merchant.plain; if receipt or merchant is
            // missing, this line throws.
            _receipt = RemoveTabsInReceipt(response.Receipt.Merchant.Text);
            _mainForm.Print(_receipt, true);
            _mainForm.SaveReconciliation(TerminalType.Worldline);

            // The comparison is by string value, so the outcome must match "Approved" exactly,
            // including case.
            return response.TransactionStatus == WorldlineTransactionStatus.Approved;
        }

        private async Task<HttpResponseMessage> SettlementAsync(TerminalConfig config)
        {
            var reqUrl = "https://" + config.Ip + "/api/v1/Captures";

            // Force is always sent as false, and the sales location goes in as the business unit.
            var body = new
            {
                Force = false,
                SalesLocationBusinessUnit = config.SalesLocationId
            };

            // ToString of an anonymous type logs its property names and values, not the JSON that
            // is sent.
            WorldlineLogger.LogToFileRequest(reqUrl, body.ToString());

            HttpRequestMessage reqMsg = new HttpRequestMessage(HttpMethod.Post, reqUrl)
            {
                Content = new StringContent(JsonConvert.SerializeObject(body, Formatting.Indented,
                    new JsonSerializerSettings()
                    {
                        NullValueHandling = NullValueHandling.Ignore,
                    }), Encoding.UTF8, "application/json"),
            };

            HttpClient httpClient = new HttpClient();

            // Every request carries the integration key from Const.Worldline as a header.
            httpClient.DefaultRequestHeaders.Add("Integration-Key", Const.Worldline.IntegrationKey);

            try
            {
                // The callback is set just before sending and restored in finally, so the subject
                // check applies only around this send, even when SendAsync throws. Because the
                // setting is process-wide, other HTTPS calls made in the meantime see it too.
                SetCertificatePolicy();
                return await httpClient.SendAsync(reqMsg);
            }
            finally
            {
                ResetCertificatePolicy();
            }
        }

        private void SetCertificatePolicy()
        {
            _originalRemoteCertificateValidationCallback = ServicePointManager.ServerCertificateValidationCallback;
            ServicePointManager.ServerCertificateValidationCallback =
                AcceptWorldlineCertificate;
        }

        private void ResetCertificatePolicy()
        {
            ServicePointManager.ServerCertificateValidationCallback = _originalRemoteCertificateValidationCallback;
        }

        /// <summary>
        /// Accepts a certificate when both the certificate and the chain are present and the
        /// subject contains the configured subject text.
        /// </summary>
        private bool AcceptWorldlineCertificate(object sender, X509Certificate certificate, X509Chain chain, SslPolicyErrors sslPolicyErrors)
        {
            return certificate != null && chain != null && certificate.Subject.Contains(Const.Worldline.CertificateSubject);
        }

        private TerminalConfig GetTerminalConfig(int payTerminalPhysicalID, string salesLocationID)
        {
            // Filters the PayTerminalPhysical table to Worldline terminals with the given physical
            // ID, producing for example "SupportedTermType = N AND PTPhysicalID = 7".
            string filter = "SupportedTermType = " + (int)OPUS.BusinessLogic.Entities.PayTerminalBase.PayTerminalTypes.ptWorldline  + " AND PTPhysicalID = " + payTerminalPhysicalID;
            var webService = OpusGlobal.Instance().MainWebService;
            var dataSetTerminals = webService.GetPayTerminals().Tables["PayTerminalPhysical"].Select(filter);
            // Takes the first matching row. With no match, indexing [0] throws, and
            // PerformReconciliation reports that as an error.
            return new TerminalConfig
            {
                Ip = dataSetTerminals[0]["IPAddress"].ToString(),
                SalesLocationId = salesLocationID
            };
        }
    }
}
