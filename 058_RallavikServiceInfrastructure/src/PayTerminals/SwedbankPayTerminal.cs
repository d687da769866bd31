/*
 * Drives a card terminal by posting XML messages over HTTP and parsing the XML replies. Every
 * message goes through SendRequestAsync, which runs SendAsync inside the "nexo-request" resilience
 * pipeline. SendAsync serializes the request, posts it to the configured URL for the terminal's IP
 * address and parses the reply. GetDetailedInformationAsync and PayAsync open a session with
 * LoginAsync and close it with LogOutAsync. PayAsync also reads the last stored transaction, sends
 * the payment, reverses it when a signature is refused, and sends an abort on failure. Settings
 * must be assigned before these calls, because message headers and the URL read its ExtraId and
 * IpAddress.
 */
using Microsoft.Extensions.Configuration;
using Rallavik.Service.ApplicationServices.Features.PayTerminals;
using Rallavik.Service.Domain.Exceptions;
using Rallavik.Service.Infrastructure.PayTerminals.Nexo;
using Rallavik.Service.i18n;
using Polly;
using Polly.Registry;
using Polly.Timeout;
using Serilog;
using System.Collections.Generic;
using System.Net;
using System.Net.Http;
using System.Text;
using System.Text.Json;
using System.Text.Json.Serialization;
using System.Xml.Serialization;
using TransactionType = Rallavik.Service.ApplicationServices.Features.PayTerminals.TransactionTypeEnum;

namespace Rallavik.Service.Infrastructure.PayTerminals;

/// <summary>
/// Swedbank Bankt B Terminal
/// </summary>
public class SwedbankPayTerminal : IPayTerminalSettings, IPayTerminalConnection, IPayTerminalDevice
{
    private readonly PayTerminalConnectionAdapter _adapter;
    private readonly IConfigurationSection _section;
    private readonly HttpClient _client;
    private readonly JsonSerializerOptions _options;
    private readonly ResiliencePipeline<SaleToPOIResponse> _pipeline;

    public SwedbankPayTerminal(PayTerminalConnectionAdapter adapter, IConfiguration configuration, HttpClient client, ResiliencePipelineRegistry<string> registry)
    {
        // Any failure while wiring up, including a null client or a missing pipeline, is logged
        // and turned into the generic terminal CoreException.
        try
        {
            _adapter = adapter;
            _client = client ?? throw new ArgumentNullException(nameof(client));
            _section = configuration.GetSection("Swedbank");
            _pipeline = registry.GetPipeline<SaleToPOIResponse>("nexo-request");
            // Web defaults give camelCase property names. Null properties are left out of every
            // JSON string this class produces.
            _options = new JsonSerializerOptions(JsonSerializerDefaults.Web)
            {
                DefaultIgnoreCondition = JsonIgnoreCondition.WhenWritingNull
            };
        }
        catch (Exception ex)
        {
            Log.Error(ex, "Invalid Swedbank configuration.");
            throw new CoreException(Terminals.PayTerminal_SomethingWentWrong);
        }
    }

    /// <summary>
    /// Supplies ExtraId for every message header and IpAddress for the request URL. It must be set
    /// before any terminal call.
    /// </summary>
    public PayTerminalSettings Settings { get; set; }

    /// <summary>
    /// Returns a JSON summary of the terminal: serial number, software version, capability list and
    /// status flags. It logs in only to obtain POISystemData and logs out straight away.
    /// </summary>
    public async Task<string> GetDetailedInformationAsync(CancellationToken token)
    {
        var loginResponse = await LoginAsync(token);
        // Immediately Logout to free up the terminal.
        await LogOutAsync(token);

        // The fallback holds a single empty capability string, so indexing element 0 works and
        // splitting it yields an empty array.
        var data = loginResponse?.POISystemData ?? new POISystemData
        {
            POITerminalData = new POITerminalData { POICapabilities = [""] },
            POISoftware = new POISoftware(),
            POIStatus = new POIStatus()
        };

        return JsonSerializer.Serialize(new
        {
            SerialNumber = data.POITerminalData.POISerialNumber,
            SoftwareVersion = data.POISoftware.SoftwareVersion,
            Capabilities = data.POITerminalData.POICapabilities[0].Split(' ', StringSplitOptions.RemoveEmptyEntries),
            Status = new[]
            {
                new { Name = nameof(data.POIStatus.GlobalStatus), Value = data.POIStatus.GlobalStatus },
                new { Name = nameof(data.POIStatus.SecurityOKFlag), Value = data.POIStatus.SecurityOKFlag.ToString() },
                new { Name = nameof(data.POIStatus.PEDOKFlag), Value = data.POIStatus.PEDOKFlag.ToString() },
                new { Name = nameof(data.POIStatus.CardReaderOKFlag), Value = data.POIStatus.CardReaderOKFlag.ToString() },
                new { Name = nameof(data.POIStatus.CommunicationOKFlag), Value = data.POIStatus.CommunicationOKFlag.ToString() },
            }
        }, _options);
    }

    /// <summary>
    /// Throws a CoreException if the reply is not a LoginResponse or its result is not Success.
    /// When present, the terminal's AdditionalResponse text becomes the message.
    /// </summary>
    private async Task<LoginResponse> LoginAsync(CancellationToken token)
    {
        var request = new SaleToPOIRequest
        {
            MessageHeader = MessageHeader.Create(MessageCategory.Login, Settings.ExtraId),
            Request = LoginRequest.Create(_section.GetValue<string>("ApplicationName"))
        };

        var response = await SendRequestAsync(request, token);
        if (response.MessageBody is not LoginResponse loginResponse)
        {
            throw new CoreException(Terminals.PayTerminal_SomethingWentWrong);
        }

        if (loginResponse.Response.Result != ResultCode.Success)
        {
            throw new CoreException(loginResponse.Response.AdditionalResponse ?? Terminals.PayTerminal_SomethingWentWrong);
        }

        return loginResponse;
    }

    /// <summary>
    /// Rents a resilience context tied to the caller's token and returns it to the shared pool even
    /// when the call throws.
    /// </summary>
    private async Task<SaleToPOIResponse> SendRequestAsync(SaleToPOIRequest request, CancellationToken token)
    {
        var context = ResilienceContextPool.Shared.Get(token);
        // Stores the request under NexoRetryPolicy.Key so that pipeline strategies can read the
        // message being sent.
        context.Properties.Set(NexoRetryPolicy.Key, request);
        try
        {
            // The delegate uses the context's token, so pipeline timeouts and cancellation reach
            // the HTTP call.
            return await _pipeline.ExecuteAsync(async (ctx, req) => await SendAsync(req, ctx.CancellationToken), context, request);
        }
        finally
        {
            ResilienceContextPool.Shared.Return(context);
        }
    }

    /// <summary>
    /// Sends a logout for the current session.
    /// </summary>
    private async Task LogOutAsync(CancellationToken token)
    {
        var request = new SaleToPOIRequest
        {
            MessageHeader = MessageHeader.Create(MessageCategory.Logout, Settings.ExtraId),
            Request = new LogoutRequest()
        };

        // If the caller's token is already cancelled, logout uses a fresh token limited to the
        // LogoutTimeout milliseconds from configuration. This lets the session still be closed
        // after a cancelled payment.
        if (token.IsCancellationRequested)
        {
            using var cts = new CancellationTokenSource(TimeSpan.FromMilliseconds(_section.GetValue<int>("LogoutTimeout")));
            await SendRequestAsync(request, cts.Token);
            return;
        }

        await SendRequestAsync(request, token);
    }

    public Task<IEnumerable<string>> GetTerminals() => throw new NotSupportedException();

    /// <summary>
    /// Login runs before the try block, so a failed login is thrown as it is, with no abort and no
    /// logout. Once logged in, every path ends in LogOutAsync. The result embeds both JSON strings
    /// raw: the current transaction, or its reversal, and the last stored transaction ("{}" when
    /// none).
    /// </summary>
    public async Task<string> PayAsync(decimal amount, TransactionType transactionType, int initialTransactionId, CancellationToken token)
    {
        string currentTransaction = null;
        string latestResponse = null;
        await LoginAsync(token);
        var request = new SaleToPOIRequest();
        try
        {
            // The stored last transaction is fetched before the new payment is sent.
            latestResponse = await GetLatestPaymentAsync(token);
            request.MessageHeader = MessageHeader.Create(MessageCategory.Payment, Settings.ExtraId);
            // Only payments and refunds are supported. The CoreException for any other type is
            // caught by the general handler below, which replaces its text with the generic
            // message.
            request.Request = transactionType switch
            {
                TransactionType.Payment => PaymentRequest.Create(initialTransactionId, amount, PaymentType.Normal),
                TransactionType.Refund => PaymentRequest.Create(initialTransactionId, amount, PaymentType.Refund),
                _ => throw new CoreException("Unsupported transaction type"),
            };
            var response = await SendRequestAsync(request, token);
            if (response.MessageBody is not PaymentResponse paymentResponse)
            {
                throw new CoreException(Terminals.PayTerminal_SomethingWentWrong);
            }
            currentTransaction = paymentResponse.ToJson(_options, amount, initialTransactionId);
            // When the terminal asks for a signature and the adapter reports it was not accepted,
            // the payment is reversed. The reversal's JSON then replaces the payment's JSON as the
            // current transaction.
            if (paymentResponse.IsSignaturePurchase() && !_adapter.AskSignature())
            {
                currentTransaction = await ReversePaymentAsync(paymentResponse, token);
            }
        }
        catch (TimeoutRejectedException ex)
        {
            Log.Information(ex, "Timeout Swedbank payment.");
            // Each failure branch sends an abort that refers to the payment request's header
            // before throwing a CoreException. Timeouts and cancellations keep the exception
            // message, while other errors use the generic message.
            await AbortPaymentAsync(request.MessageHeader);
            throw new CoreException(ex.Message);
        }
        catch (OperationCanceledException ex)
        {
            Log.Information(ex, "Cancelled Swedbank payment.");
            await AbortPaymentAsync(request.MessageHeader);
            throw new CoreException(ex.Message);
        }
        catch (Exception ex)
        {
            Log.Error(ex, "Invalid Swedbank API.");
            await AbortPaymentAsync(request.MessageHeader);
            throw new CoreException(Terminals.PayTerminal_SomethingWentWrong);
        }
        finally
        {
            // Logout always runs, also after an abort, to free the terminal for the next session;
            // its own failure is only logged so it cannot replace the result or the original error.
            try
            {
                await LogOutAsync(token);
            }
            catch (Exception ex)
            {
                Log.Information(ex, "Swedbank logout failed.");
            }
        }

        return $"{{\"currentTransaction\":{currentTransaction},\"lastTransaction\":{latestResponse}}}";
    }

    /// <summary>
    /// Asks the terminal for the status of its last transaction. The result is JSON only for a
    /// repeated payment that succeeded and carries a transaction ID; in every other case it is
    /// "{}".
    /// </summary>
    private async Task<string> GetLatestPaymentAsync(CancellationToken token)
    {
        var request = new SaleToPOIRequest
        {
            MessageHeader = MessageHeader.Create(MessageCategory.TransactionStatus, Settings.ExtraId),
            Request = new TransactionStatusRequest()
        };
        var response = await SendRequestAsync(request, token);

        var latestResponse = "{}";
        if (response.MessageBody is not TransactionStatusResponse transactionStatusResponse)
        {
            return latestResponse;
        }

        var paymentResponse = transactionStatusResponse.RepeatedMessageResponse?.PaymentResponse;
        if (paymentResponse is not null
            && paymentResponse.Response.Result == ResultCode.Success
            && paymentResponse.SaleData.SaleTransactionID.TransactionID != null)
        {
            latestResponse = paymentResponse.ToJson(_options);
        }

        return latestResponse;
    }

    private async Task<string> ReversePaymentAsync(PaymentResponse paymentResponse, CancellationToken token)
    {
        var request = new SaleToPOIRequest
        {
            MessageHeader = MessageHeader.Create(MessageCategory.Reversal, Settings.ExtraId)
        };
        // The header is built first because the reversal request needs that header's SaleID.
        request.Request = ReversalRequest.Create(paymentResponse, request.MessageHeader.SaleID, Settings.ExtraId);
        var response = await SendRequestAsync(request, token);
        if (response.MessageBody is not ReversalResponse reversalResponse)
        {
            throw new CoreException(Terminals.PayTerminal_SomethingWentWrong);
        }

        return reversalResponse.ToJson(_options, paymentResponse);
    }

    /// <summary>
    /// Uses its own token limited by LogoutTimeout rather than the caller's, which may already be
    /// cancelled when an abort is needed.
    /// </summary>
    private async Task AbortPaymentAsync(MessageHeader paymentRequestHeader)
    {
        var request = new SaleToPOIRequest
        {
            MessageHeader = MessageHeader.Create(MessageCategory.Abort, Settings.ExtraId),
            Request = AbortRequest.Create(paymentRequestHeader)
        };
        using var cts = new CancellationTokenSource(TimeSpan.FromMilliseconds(_section.GetValue<int>("LogoutTimeout")));
        await SendRequestAsync(request, cts.Token);
    }

    public Task<string> ReconciliationAsync(CancellationToken token) => throw new NotSupportedException();

    /// <summary>
    /// Makes a single attempt without retries. Resilience is applied by SendRequestAsync around
    /// this method.
    /// </summary>
    private async Task<SaleToPOIResponse> SendAsync(SaleToPOIRequest data, CancellationToken contextCancellationToken)
    {
        var xml = Serialize(data);
        var content = new StringContent(xml, Encoding.UTF8, "application/xml");

        // The configured Url is a format string whose {0} placeholder receives the terminal's IP
        // address.
        using var response = await _client.PostAsync(string.Format(_section.GetValue<string>("Url"), Settings.IpAddress), content, contextCancellationToken);
        if (!response.IsSuccessStatusCode)
        {
            // Any non-success HTTP status becomes the generic terminal CoreException, so the
            // response body is not read.
            throw new CoreException(Terminals.PayTerminal_SomethingWentWrong);
        }

        if (response.StatusCode == HttpStatusCode.NoContent)
        {
            // A 204 reply has no body to parse, so a default-constructed response is returned.
            // Callers that test MessageBody's type then take their failure or fallback path.
            return new SaleToPOIResponse();
        }

        await using var stream = await response.Content.ReadAsStreamAsync(contextCancellationToken);
        var serializer = new XmlSerializer(typeof(SaleToPOIResponse));
        return (SaleToPOIResponse)serializer.Deserialize(stream);
    }

    /// <summary>
    /// Serializes the request to an XML string. SendAsync posts this string, and it is internal so
    /// it can also be called from elsewhere in the assembly.
    /// </summary>
    internal static string Serialize(SaleToPOIRequest data)
    {
        var serializer = new XmlSerializer(typeof(SaleToPOIRequest));
        using var stringWriter = new StringWriter();
        serializer.Serialize(stringWriter, data);
        return stringWriter.ToString();
    }
}
