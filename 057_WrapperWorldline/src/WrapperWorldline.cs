/*
 * Drives a payment terminal over HTTPS for purchases and refunds while a modal progress window is
 * shown. Purchase and ReturnOfGoods each build the connection settings and a fresh window, hook a
 * Shown handler and block in ShowDialog. The handler sends the request on the thread pool, stores
 * the HTTP response in _terminalResponse and writes receipt or status text into the window. After
 * the window closes, the caller parses that stored response, sets the result code and copies
 * receipts into the inherited Result. Before a purchase, the terminal's latest payment is checked
 * against the Journal table; an approved payment without a completed journal entry is kept in
 * LatestTransaction, and if it belongs to the same actor no new payment is sent.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Net;
using System.Net.Http;
using System.Text;
using System.Threading.Tasks;
using System.Windows.Forms;

using Newtonsoft.Json;

using OpusPaymentNetDLL.PaymentSystem;

namespace WrapperWorldline
{
  public class WrapperWorldline : OPUS.BusinessLogic.Entities.PayTerminalBase, OPUS.BusinessLogic.Interfaces.IPayTerminal
  {
    /// <summary>
    /// Built again by OpenTerminal on each purchase or refund from TerminalIP and MerchantNo; the
    /// request methods read Ip for the URL and SalesLocationId for the body.
    /// </summary>
    private TerminalConfig _config;
    private int _actorId;
    /// <summary>
    /// Amount of the current request; purchases send and display its negation, refunds send it
    /// unchanged, and both put it times 100 into customData.
    /// </summary>
    private double _amount;
    private int _journalId;
    /// <summary>
    /// Set by the Shown handlers for the caller to parse after ShowDialog returns; null means the
    /// handler caught an exception or a recovered payment was found.
    /// </summary>
    private HttpResponseMessage _terminalResponse;
    private OPUS.PayTerminals.frmPayTerminal _progressWindow;
    /// <summary>
    /// This class only ever sets this to true, on an approved purchase or refund;
    /// ClearPropertyValues does not reset it.
    /// </summary>
    private bool _transactionApproved;
    /// <summary>
    /// Set by ProgressWindow_Payment when a recovered payment is found; Purchase then returns
    /// Failure without parsing any response.
    /// </summary>
    private bool _warningHandleLatestTrancastion;

    /// <summary>
    /// Holds the process-wide validation callback that SetCertificatePolicy replaced, so
    /// ResetCertificatePolicy can put it back after the request.
    /// </summary>
    private System.Net.Security.RemoteCertificateValidationCallback _originalRemoteCertificateValidationCallback;
    /// <summary>
    /// Evaluated once per instance, before the constructor body runs, from the application's
    /// country.
    /// </summary>
    private readonly string CurrencySymbol = GetCurrencySymbol();
    /// <summary>
    /// Selects which resource text GetPaymentResourceText formats for the window.
    /// </summary>
    internal enum TransactionType
    {
      Purchase,
      ReturnOfGoods
    }

    public WrapperWorldline()
    {
      // Resources.Culture is static, so this sets the language of every later Properties.Resources
      // lookup, not only this instance's.
      Properties.Resources.Culture = System.Globalization.CultureInfo.CurrentUICulture;
    }

    /// <summary>
    /// Each transaction gets a new window, 30 pixels wider, with cancel enabled; clearing the
    /// result values keeps data from an earlier call out of this one.
    /// </summary>
    private void Initialize()
    {
      _progressWindow = new OPUS.PayTerminals.frmPayTerminal(true);
      _progressWindow.Width += 30;
      _progressWindow.EnableCancel(true);
      ClearPropertyValues();
    }

    /// <summary>
    /// Returns Failure only if building the config or the window throws; no network contact happens
    /// here.
    /// </summary>
    private opusPayTerminalResult OpenTerminal()
    {
      try
      {
        _config = new TerminalConfig { Ip = TerminalIP, SalesLocationId = MerchantNo };
        Initialize();
      }
      catch (Exception)
      {
        return opusPayTerminalResult.Failure;
      }
      return opusPayTerminalResult.Success;
    }

    public opusPayTerminalResult CheckPayTerminal()
    {
      return Open();
    }

    /// <summary>
    /// Marks the terminal Opened and succeeds without contacting the device, so CheckPayTerminal
    /// reports Success whether or not the terminal is reachable.
    /// </summary>
    public opusPayTerminalResult Open()
    {
      State = OPUS.BusinessLogic.Entities.PayTerminalBase.PayTerminalState.Opened;
      return opusPayTerminalResult.Success;
    }

    /// <summary>
    /// The request fields must be stored before ShowDialog, because the Shown handler reads them
    /// from fields rather than parameters.
    /// </summary>
    public opusPayTerminalResult Purchase(OPUS.BusinessLogic.Entities.PayTerminalPurchaseRequest request)
    {
      if (OpenTerminal() == opusPayTerminalResult.Failure)
      {
        return opusPayTerminalResult.Failure;
      }

      _actorId = request.ActorId;
      _amount = request.Amount;
      _journalId = request.JournalId;

      // The handler runs once the modal window appears; ShowDialog blocks until the user closes
      // it, so all HTTP work happens during the dialog's lifetime.
      _progressWindow.Shown += new EventHandler(ProgressWindow_Payment);
      _progressWindow.Information(GetPaymentResourceText(TransactionType.Purchase));
      _progressWindow.HideControls(true);
      _progressWindow.ShowDialog();

      // A new delegate removes the earlier subscription because delegates with the same target and
      // method compare equal.
      _progressWindow.Shown -= new EventHandler(ProgressWindow_Payment);

      // The handler stored a recovered payment in LatestTransaction and sent no new payment.
      if (_warningHandleLatestTrancastion)
      {
        return opusPayTerminalResult.Failure;
      }

      if (_terminalResponse == null)
      {
        return opusPayTerminalResult.Failure;
      }

      // Reading the content again works because SendAsync buffers the response by default before
      // DisplayResponse first read it.
      var response = JsonConvert.DeserializeObject<WorldlineResponse>(_terminalResponse.Content.ReadAsStringAsync().Result);

      // Statuses other than Approved and Declined, such as Cancelled, keep resultCode at -1 and
      // return Failure, yet receipts are still saved whenever the status is non-null.
      var resultCode = -1;
      var returnValue = opusPayTerminalResult.Failure;
      if (response.TransactionStatus == WorldlineTransactionStatus.Approved)
      {
        resultCode = (int)opusPayTerminalResult.Success;
        returnValue = opusPayTerminalResult.Success;
        _transactionApproved = true;
      }
      else if (response.TransactionStatus == WorldlineTransactionStatus.Declined)
      {
        resultCode = (int)opusPayTerminalResult.Failure;
        returnValue = opusPayTerminalResult.Failure;
      }

      if (response.TransactionStatus != null)
      {
        SavePropertyValues(response, resultCode);
      }

      return returnValue;
    }

    /// <summary>
    /// Runs on the UI thread when the dialog is shown; it checks the terminal's latest payment
    /// first and only then sends a new one.
    /// </summary>
    private void ProgressWindow_Payment(object sender, EventArgs e)
    {
      try
      {
        _warningHandleLatestTrancastion = false;
        DisplayText(Properties.Resources.WrapperWorldline_WaitingForTerminal);
        // Task.Run puts the async call on the thread pool, so its continuations do not need the UI
        // thread that .Result blocks here.
        var response = Task.Run(async () => await GetLatestPaymentTransactionAsync()).Result;

        // When the journal lookup found no single row, PaymentActorId is 0, so this branch is
        // taken only if the request's ActorId is also 0; otherwise LatestTransaction stays set and
        // a new payment is sent.
        if (HandleLatestTransaction(response) && _actorId == LatestTransaction.PaymentActorId)
        {
          _terminalResponse = null; // recovered payment

          _warningHandleLatestTrancastion = true;
          DisplayText(Environment.NewLine + OpusPayTerminalBridge.Properties.Resource.frmPayterminal_WarningRecoveredTransaction);
          ShowWarning(OpusPayTerminalBridge.Properties.Resource.frmPayterminal_WarningRecoveredTransaction);
          ShowCloseButton();
          return;
        }

        var result = Task.Run(async () => await PurchaseAsync()).Result;
        _terminalResponse = result;
        DisplayResponse(result);
      }
      catch
      {
        // Any exception, including an AggregateException from .Result or a parse failure in
        // DisplayResponse, leaves no response, so Purchase returns Failure.
        _terminalResponse = null;
        LogUnkownError();
      }
    }

    /// <summary>
    /// Unlike the payment handler, this sends the refund directly without checking the latest
    /// terminal transaction.
    /// </summary>
    private void ProgressWindow_Refund(object sender, EventArgs e)
    {
      try
      {
        DisplayText(Properties.Resources.WrapperWorldline_WaitingForTerminal);
        var result = Task.Run(async () => await ReturnOfGoodsAsync()).Result;
        _terminalResponse = result;
        DisplayResponse(result);
      }
      catch
      {
        _terminalResponse = null;
        LogUnkownError();
      }
    }

    private void LogUnkownError()
    {
      // Writes the same unknown-error text to the log file and the window, then lets the user
      // close the dialog.
      OPUS.BusinessLogic.Helpers.WorldlineLogger.LogToFileResponse(Properties.Resources.WrapperWorldline_UnknownError);
      DisplayText(Properties.Resources.WrapperWorldline_UnknownError);
      ShowCloseButton();
    }

    /// <summary>
    /// Approved and Declined both show the merchant receipt; Cancelled and any other status show
    /// fixed resource texts. The close button is enabled in every case that does not throw.
    /// </summary>
    private void DisplayResponse(HttpResponseMessage response)
    {
      var content = response.Content.ReadAsStringAsync();
      // Deserializing without a type and calling ToString logs the body as re-indented JSON.
      OPUS.BusinessLogic.Helpers.WorldlineLogger.LogToFileResponse(JsonConvert.DeserializeObject(content.Result).ToString());
      var result = JsonConvert.DeserializeObject<WorldlineResponse>(content.Result);

      if (result.TransactionStatus == WorldlineTransactionStatus.Approved || result.TransactionStatus == WorldlineTransactionStatus.Declined)
      {
        DisplayText(RemoveTabsInReceipt(result.Receipt.Merchant.Text));
      }
      else if (result.TransactionStatus == WorldlineTransactionStatus.Cancelled)
      {
        DisplayText(Properties.Resources.WrapperWorldline_TransactionCanceled);
      }
      else
      {
        DisplayText(Properties.Resources.WrapperWorldline_UnknownError);
      }
      ShowCloseButton();
    }

    /// <summary>
    /// Invoke runs the update on the window's UI thread and appends a newline so successive
    /// messages appear on separate lines.
    /// </summary>
    private void DisplayText(string text)
    {
      if (!_progressWindow.IsHandleCreated && !_progressWindow.IsDisposed) { return; }
      _progressWindow.Invoke(new MethodInvoker(delegate()
      {
        _progressWindow.DisplayText(text + "\n");
      }));
    }

    private void ShowCloseButton()
    {
      if (!_progressWindow.IsHandleCreated && !_progressWindow.IsDisposed) { return; }
      _progressWindow.Invoke(new MethodInvoker(delegate()
      {
        _progressWindow.EnableClose();
      }));
    }

    private void ShowWarning(string text)
    {
      if (!_progressWindow.IsHandleCreated && !_progressWindow.IsDisposed) { return; }
      _progressWindow.Invoke(new MethodInvoker(delegate()
      {
        _progressWindow.ShowWarning(text);
      }));
    }

    /// <summary>
    /// Posts the payment to the terminal's Payments endpoint with the integration key header and
    /// the certificate callback swapped in for the duration of the send.
    /// </summary>
    async private Task<HttpResponseMessage> PurchaseAsync()
    {
      var url = "https://" + _config.Ip + "/api/v1/Payments";
      // With _amount 12.5, value becomes -12.5 and customData.amount becomes "1250"; that text is
      // formatted with the current culture.
      var requestData = new
      {
        amount = new
        {
          currency = CurrencySymbol,
          value = -_amount,
          decimals = 0
        },
        customData = new
        {
          journalId = _journalId.ToString(),
          amount = (_amount * 100).ToString()
        },
        forceOnline = false,
        ignoreConfiguredCurrency = false,
        salesLocationId = _config.SalesLocationId,
      };

      // ToString on an anonymous type yields its property names and values in braces, not the JSON
      // body that is sent.
      OPUS.BusinessLogic.Helpers.WorldlineLogger.LogToFileRequest(url, requestData.ToString());

      var postMessage = new HttpRequestMessage(HttpMethod.Post, url)
      {
        Content = new StringContent(JsonConvert.SerializeObject(requestData,
        Formatting.Indented, new JsonSerializerSettings { NullValueHandling = NullValueHandling.Ignore }), Encoding.UTF8, "application/json")
      }; //Creating Request

      var client = new HttpClient(); // Creating client
      client.DefaultRequestHeaders.Add("Integration-Key", OPUS.BusinessLogic.Const.Worldline.IntegrationKey);

      // The callback swap must come right before the send, and the finally block restores it even
      // when SendAsync throws.
      SetCertificatePolicy();

      try
      {
        var message = await client.SendAsync(postMessage);
        return message;
      }
      finally
      {
        ResetCertificatePolicy();
      }
    }

    /// <summary>
    /// Reversals are not supported by this terminal type and always report Failure.
    /// </summary>
    public opusPayTerminalResult Reversal(double dAmount)
    {
      return opusPayTerminalResult.Failure;
    }

    /// <summary>
    /// Follows the same steps as Purchase but records no actor id and performs no recovery check.
    /// </summary>
    public opusPayTerminalResult ReturnOfGoods(OPUS.BusinessLogic.Entities.PayTerminalRefundRequest request)
    {
      if (OpenTerminal() == opusPayTerminalResult.Failure)
      {
        return opusPayTerminalResult.Failure;
      }

      _amount = request.Amount;
      _journalId = request.JournalId;

      _progressWindow.Shown += new EventHandler(ProgressWindow_Refund);
      _progressWindow.Information(GetPaymentResourceText(TransactionType.ReturnOfGoods));
      _progressWindow.HideControls(true);
      _progressWindow.ShowDialog();

      _progressWindow.Shown -= new EventHandler(ProgressWindow_Refund);

      if (_terminalResponse == null)
      {
        return opusPayTerminalResult.Failure;
      }

      var response = JsonConvert.DeserializeObject<WorldlineResponse>(_terminalResponse.Content.ReadAsStringAsync().Result);

      var resultCode = -1;
      var returnValue = opusPayTerminalResult.Failure;
      if (response.TransactionStatus == WorldlineTransactionStatus.Approved)
      {
        resultCode = (int)opusPayTerminalResult.Success;
        returnValue = opusPayTerminalResult.Success;
        _transactionApproved = true;
      }
      else if (response.TransactionStatus == WorldlineTransactionStatus.Declined)
      {
        resultCode = (int)opusPayTerminalResult.Failure;
        returnValue = opusPayTerminalResult.Success;
      }

      if (response.TransactionStatus != null)
      {
        SavePropertyValues(response, resultCode);
      }

      return returnValue;
    }

    /// <summary>
    /// Matches PurchaseAsync except that it posts to Refunds and sends the amount unnegated, e.g.
    /// 12.5 stays 12.5.
    /// </summary>
    async private Task<HttpResponseMessage> ReturnOfGoodsAsync()
    {
      var url = "https://" + _config.Ip + "/api/v1/Refunds";
      var requestData = new
      {
        amount = new
        {
          currency = CurrencySymbol,
          value = _amount,
          decimals = 0
        },
        customData = new
        {
          journalId = _journalId.ToString(),
          amount = (_amount * 100).ToString()
        },
        forceOnline = false,
        ignoreConfiguredCurrency = false,
        salesLocationId = _config.SalesLocationId

      };

      OPUS.BusinessLogic.Helpers.WorldlineLogger.LogToFileRequest(url, requestData.ToString());

      var postMessage = new HttpRequestMessage(HttpMethod.Post, url)
      {
        Content = new StringContent(JsonConvert.SerializeObject(requestData,
        Formatting.Indented, new JsonSerializerSettings { NullValueHandling = NullValueHandling.Ignore }), Encoding.UTF8, "application/json")
      }; //Creating Request

      var client = new HttpClient(); // Creating client
      client.DefaultRequestHeaders.Add("Integration-Key", OPUS.BusinessLogic.Const.Worldline.IntegrationKey);

      SetCertificatePolicy();

      try
      {
        var message = await client.SendAsync(postMessage);
        return message;
      }
      finally
      {
        ResetCertificatePolicy();
      }
    }

    /// <summary>
    /// GETs the terminal's most recent payment so HandleLatestTransaction can tell whether it was
    /// booked in the journal.
    /// </summary>
    async private Task<HttpResponseMessage> GetLatestPaymentTransactionAsync()
    {
      var url = "https://" + _config.Ip + "/api/v1/Payments/latest";

      OPUS.BusinessLogic.Helpers.WorldlineLogger.LogToFileRequest(url, "");

      var postMessage = new HttpRequestMessage(HttpMethod.Get, url); //Creating Request

      var client = new HttpClient(); // Creating client
      client.DefaultRequestHeaders.Add("Integration-Key", OPUS.BusinessLogic.Const.Worldline.IntegrationKey);

      SetCertificatePolicy();

      try
      {
        var message = await client.SendAsync(postMessage);
        return message;
      }
      finally
      {
        ResetCertificatePolicy();
      }
    }

    /// <summary>
    /// ServicePointManager.ServerCertificateValidationCallback is process-wide, so the replacement
    /// applies to every HTTPS connection made while it is set.
    /// </summary>
    private void SetCertificatePolicy()
    {
      // handles new issue with invalid certificates
      _originalRemoteCertificateValidationCallback = ServicePointManager.ServerCertificateValidationCallback;
      ServicePointManager.ServerCertificateValidationCallback = AcceptWorldlineCertificate;
    }

    private void ResetCertificatePolicy()
    {
      ServicePointManager.ServerCertificateValidationCallback = _originalRemoteCertificateValidationCallback;
    }

    /// <summary>
    /// Returns true only when the latest terminal payment is Approved, carries custom data, and its
    /// journal entry is not a completed payment; in that case it also fills LatestTransaction.
    /// </summary>
    private bool HandleLatestTransaction(HttpResponseMessage response)
    {
      var result = response.Content.ReadAsStringAsync().Result;
      OPUS.BusinessLogic.Helpers.WorldlineLogger.LogToFileResponse(JsonConvert.DeserializeObject(result).ToString());
      var content = JsonConvert.DeserializeObject<WorldlineResponse>(result);

      // latest transaction was not approved => business as usual!  
      if (content.TransactionStatus != WorldlineTransactionStatus.Approved) { return false; }

      // Stays 0 unless the journal lookup returns exactly one row; when CustomData is null the
      // lookup is skipped.
      var paymentActorId = 0;

      // latest transaction is already handled => business as usual!
      if (content.CustomData == null || IsLatestTransactionCompleted(content.CustomData.JournalId, ref paymentActorId)) { return false; }

      // latest transaction is NOT handled and terminal is approved => needs action!
      SaveLastestTransaction(content, paymentActorId);
      return true;
    }

    private bool IsLatestTransactionCompleted(int journalId, ref int paymentActorId)
    {
      // The journal id is passed as a SQL parameter rather than concatenated into the command
      // text.
      var sqlCommand = "SELECT PID, Kode FROM Journal WHERE ID = @ID";

      var sqlParameters = new List<System.Data.SqlClient.SqlParameter>
      {
        new System.Data.SqlClient.SqlParameter("@ID", journalId)
      };

      var ds = OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteDataSet(sqlCommand, null, sqlParameters);

      if (ds.Tables[0].Rows.Count == 1)
      {
        paymentActorId = OPUS.General.OpusConvertDBNull.NullToInt(ds.Tables[0].Rows[0]["PID"]);
      }
      
      // Completed means exactly one journal row whose Kode equals the Payment journal code; no
      // row, several rows or another code all count as not completed.
      return (ds.Tables[0].Rows.Count == 1 && OPUS.General.OpusConvertDBNull.NullToInt(ds.Tables[0].Rows[0]["Kode"]) == (int)OPUS.PayTerminals.JournalCodes.Payment);
    }
    
    /// <summary>
    /// The result depends only on both objects being present and the subject containing the
    /// configured text; sslPolicyErrors plays no part.
    /// </summary>
    private bool AcceptWorldlineCertificate(Object sender, System.Security.Cryptography.X509Certificates.X509Certificate certificate, System.Security.Cryptography.X509Certificates.X509Chain chain, System.Net.Security.SslPolicyErrors sslPolicyErrors)
    {
      return (certificate != null && chain != null && certificate.Subject.Contains(OPUS.BusinessLogic.Const.Worldline.CertificateSubject));
    }

    public opusPayTerminalResult Close()
    {
      return opusPayTerminalResult.Success;
    }

    /// <summary>
    /// Always reports Failure; this class keeps no terminal state to reset.
    /// </summary>
    public opusPayTerminalResult ResetState()
    {
      return opusPayTerminalResult.Failure;
    }

    public bool TransactionApproved()
    {
      return _transactionApproved;
    }

    /// <summary>
    /// Sweden maps to SEK and Norway to NOK; every other country falls through to ISK.
    /// </summary>
    private static string GetCurrencySymbol()
    {
      switch (OPUS.Global.OpusGlobal.Instance().App.Country)
      {
        case OPUS.Main.OpusCountry.Sweden:
          return "SEK";
        case OPUS.Main.OpusCountry.Norway:
          return "NOK";
        default:
          return "ISK";
      }
    }

    #region Expopos Poperties

    /// <summary>
    /// Also sets LatestTransaction to null, so a recovered payment from an earlier call is not
    /// reported again.
    /// </summary>
    private void ClearPropertyValues()
    {
      Result.LastDisplayMessage = "";
      Result.LastPrintedMessage = "";
      Result.CardExpiryDate = "";
      Result.CardIssuerID = 0;
      Result.TransactionID = "0";
      Result.RejectedTransaction = 0;
      Result.ReversedTransaction = 0;
      Result.ShopReceipt = "";
      Result.CustomerReceipt = "";
      Result.AuthorizationNeeded = 0;
      Result.AuthorizationCode = "";
      Result.MaskedCardNumber = "";
      Result.TerminalID = "";
      Result.ControlNo = 0;
      Result.CardIssuerName = "";
      Result.VerificationMethod = 0;

      LastPrinterLines = "";
      LastDisplayLines = "";

      TransactionResultCode = 0;
      TransactionResultText = "";
      LastErrorCode = 0;
      LastErrorDescription = "";
      LastErrorText = "";
      LatestTransaction = null;
    }

    /// <summary>
    /// Drops one leading tab, then removes tabs after newlines and collapses tab pairs:
    /// "\tA\n\tB\t\tC" becomes "A\nB\tC". Each Replace is a single pass, so four tabs become two;
    /// an empty string is returned unchanged.
    /// </summary>
    private string RemoveTabsInReceipt(string text)
    {
      if (text.Length > 0 && text.Substring(0, 1) == "\t") { text = text.Substring(1); }
      text = text.Replace("\n\t", "\n");
      text = text.Replace("\t\t", "\t");
      
      return text;
    }

    private void SaveLastestTransaction(WorldlineResponse content, int paymentActorId)
    {
      // The amount comes back from the terminal's custom data in hundredths, so 1250 is stored as
      // 12.5.
      LatestTransaction = new OPUS.BusinessLogic.Entities.LatestTransaction
      {
        TerminalType = (int)PayTerminalTypes.ptWorldline,
        JournalID = content.CustomData.JournalId,
        Amount = content.CustomData.Amount / 100d,
        PaymentActorId = paymentActorId,
        Result = new OPUS.BusinessLogic.Entities.Result
        {
          CustomerReceipt = RemoveTabsInReceipt(content.Receipt.Customer.Text),
          ShopReceipt = RemoveTabsInReceipt(content.Receipt.Merchant.Text),
          TransactionID = content.TransactionId
        }
      };
    }

    /// <summary>
    /// The customer receipt also becomes the last display message; TransactionResultCode gets -1,
    /// Success or Failure as chosen by the caller.
    /// </summary>
    private void SavePropertyValues(WorldlineResponse content, int resultCode)
    {
      var customerReceipt = RemoveTabsInReceipt(content.Receipt.Customer.Text);
      var shopReceipt = RemoveTabsInReceipt(content.Receipt.Merchant.Text);

      TransactionResultCode = resultCode;
      Result.TransactionID = content.TransactionId;
      Result.LastDisplayMessage = customerReceipt;
      Result.CustomerReceipt = customerReceipt;
      Result.ShopReceipt = shopReceipt;
    }

    #endregion

    /// <summary>
    /// The purchase text shows the negated amount, matching the value sent in PurchaseAsync, while
    /// the refund text shows the amount unchanged.
    /// </summary>
    private string GetPaymentResourceText(TransactionType transactionType)
    {
      if (transactionType == TransactionType.ReturnOfGoods)
      {
        return string.Format(Properties.Resources.WrapperWorldline_Refund, _amount, CurrencySymbol);
      }
      else
      {
        return string.Format(Properties.Resources.WrapperWorldline_Payment, -_amount, CurrencySymbol);
      }
    }

    #region IPayTerminal

    /// <summary>
    /// Explicit interface members that forward every get and set to the inherited base members of
    /// the same name.
    /// </summary>
    string OPUS.BusinessLogic.Interfaces.IPayTerminal.AssemblyFile
    {
      get
      {
        return AssemblyFile;
      }
      set
      {
        AssemblyFile = value;
      }
    }
    string OPUS.BusinessLogic.Interfaces.IPayTerminal.AssemblyTypeName
    {
      get
      {
        return AssemblyTypeName;
      }
      set
      {
        AssemblyTypeName = value;
      }
    }
    string OPUS.BusinessLogic.Interfaces.IPayTerminal.TerminalName
    {
      get
      {
        return TerminalName;
      }
      set
      {
        TerminalName = value;
      }
    }
    OPUS.BusinessLogic.Entities.PayTerminalBase.PayTerminalTypes OPUS.BusinessLogic.Interfaces.IPayTerminal.TerminalType
    {
      get
      {
        return TerminalType;
      }
      set
      {
        TerminalType = value;
      }
    }
    string OPUS.BusinessLogic.Interfaces.IPayTerminal.MerchantNo
    {
      get
      {
        return MerchantNo;
      }
      set
      {
        MerchantNo = value;
      }
    }
    string OPUS.BusinessLogic.Interfaces.IPayTerminal.TerminalIP
    {
      get
      {
        return TerminalIP;
      }
      set
      {
        TerminalIP = value;
      }
    }
    string OPUS.BusinessLogic.Interfaces.IPayTerminal.ExtraID
    {
      get
      {
        return ExtraID;
      }
      set
      {
        ExtraID = value;
      }
    }
    string OPUS.BusinessLogic.Interfaces.IPayTerminal.Brand
    {
      get
      {
        return Brand;
      }
      set
      {
        Brand = value;
      }
    }
    string OPUS.BusinessLogic.Interfaces.IPayTerminal.Model
    {
      get
      {
        return Model;
      }
      set
      {
        Model = value;
      }
    }
    int OPUS.BusinessLogic.Interfaces.IPayTerminal.ComputerID
    {
      get
      {
        return ComputerID;
      }
      set
      {
        ComputerID = value;
      }
    }
    bool OPUS.BusinessLogic.Interfaces.IPayTerminal.ManualPayment
    {
      get
      {
        return ManualPayment;
      }
      set
      {
        ManualPayment = value;
      }
    }
    OPUS.BusinessLogic.Entities.PayTerminalBase.opusPayTerminalResult OPUS.BusinessLogic.Interfaces.IPayTerminal.Status
    {
      get
      {
        return Status;
      }
      set
      {
        Status = value;
      }
    }
    OPUS.BusinessLogic.Entities.PayTerminalBase.PayTerminalState OPUS.BusinessLogic.Interfaces.IPayTerminal.State
    {
      get
      {
        return State;
      }
      set
      {
        State = value;
      }
    }
    OPUS.BusinessLogic.Entities.PayTerminalBase.TIDMode OPUS.BusinessLogic.Interfaces.IPayTerminal.Mode
    {
      get
      {
        return Mode;
      }
      set
      {
        Mode = value;
      }
    }
    int OPUS.BusinessLogic.Interfaces.IPayTerminal.LastErrorCode
    {
      get
      {
        return LastErrorCode;
      }
      set
      {
        LastErrorCode = value;
      }
    }
    string OPUS.BusinessLogic.Interfaces.IPayTerminal.LastErrorText
    {
      get
      {
        return LastErrorText;
      }
      set
      {
        LastErrorText = value;
      }
    }
    string OPUS.BusinessLogic.Interfaces.IPayTerminal.LastErrorDescription
    {
      get
      {
        return LastErrorDescription;
      }
      set
      {
        LastErrorDescription = value;
      }
    }
    int OPUS.BusinessLogic.Interfaces.IPayTerminal.TransactionResultCode
    {
      get
      {
        return TransactionResultCode;
      }
      set
      {
        TransactionResultCode = value;
      }
    }
    string OPUS.BusinessLogic.Interfaces.IPayTerminal.TransactionResultText
    {
      get
      {
        return TransactionResultText;
      }
      set
      {
        TransactionResultText = value;
      }
    }
    string OPUS.BusinessLogic.Interfaces.IPayTerminal.LastPrinterLines
    {
      get
      {
        return LastPrinterLines;
      }
      set
      {
        LastPrinterLines = value;
      }
    }
    string OPUS.BusinessLogic.Interfaces.IPayTerminal.LastDisplayLines
    {
      get
      {
        return LastDisplayLines;
      }
      set
      {
        LastDisplayLines = value;
      }
    }
    int OPUS.BusinessLogic.Interfaces.IPayTerminal.LogicalID
    {
      get
      {
        return LogicalID;
      }
      set
      {
        LogicalID = value;
      }
    }
    OPUS.BusinessLogic.Entities.Result OPUS.BusinessLogic.Interfaces.IPayTerminal.Result
    {
      get
      {
        return Result;
      }
      set
      {
        Result = value;
      }
    }
    OPUS.BusinessLogic.Entities.LatestTransaction OPUS.BusinessLogic.Interfaces.IPayTerminal.LatestTransaction
    {
      get
      {
        return LatestTransaction;
      }
      set
      {
        LatestTransaction = value;
      }
    }

    #endregion
  }
}
