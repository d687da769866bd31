/*
 * An HTTP handler for terminal traffic. It pins TLS trust to a single certificate loaded from
 * disk, and it checks that the terminal answers an ICMP ping before each request is sent.
 * Configure must run before the first request so the validation callback is in place. SendAsync
 * then gates every outgoing call on that ping.
 */
using Microsoft.Extensions.Configuration;
using Microsoft.Extensions.Hosting;
using Rallavik.Service.Domain.Exceptions;
using Rallavik.Service.i18n;
using Rallavik.Windows.Utilities;
using System.Net.NetworkInformation;
using System.Security.Cryptography.X509Certificates;

namespace Rallavik.Service.Infrastructure.PayTerminals;

/// <summary>
/// Configures http connection for the payment terminal.
/// </summary>
public class PayTerminalsHttpHandler : HttpClientHandler
{
    private readonly TimeSpan _pingTimeout;
    private readonly IConfiguration _configuration;
    private readonly IHostEnvironment _environment;

    public PayTerminalsHttpHandler(IConfiguration configuration, IHostEnvironment environment)
    {
        _configuration = configuration;
        _environment = environment;

        // A missing or non-positive setting falls back to 4000 ms. For example, 0 or -5 both give
        // a four-second ping timeout.
        var pingTimeout = configuration.GetValue<int>("PaymentTerminals:IcmpTimeout");
        _pingTimeout = TimeSpan.FromMilliseconds(pingTimeout > 0 ? pingTimeout : 4000);
    }

    /// <summary>
    /// Reads Path and CommonName from the given configuration section. Call this before the handler
    /// sends anything, because the callback cannot be changed once requests have started.
    /// </summary>
    public void Configure(string sectionName)
    {
        var configSection = _configuration.GetSection(sectionName);
        var certificatePath = configSection.GetValue<string>("Path");
        // In development the certificate path is resolved against the parent of the content root.
        // For example, a content root of C:\src\App with Path certs\t.cer gives
        // C:\src\certs\t.cer. Otherwise it is resolved against the installation directory.
        var path = _environment.IsDevelopment()
            ? Path.Combine(Path.GetDirectoryName(_environment.ContentRootPath), certificatePath)
            : Path.Combine(InstallationPath.Value, certificatePath);
        var publicCertificate = X509CertificateLoader.LoadCertificateFromFile(path);

        // Replaces default validation, so the system trust store plays no part.
        ServerCertificateCustomValidationCallback = (requestMessage, certificate, chain, sslErrors) =>
        {
            if (certificate is not null && chain is not null)
            {
                chain.ChainPolicy.TrustMode = X509ChainTrustMode.CustomRootTrust;
                chain.ChainPolicy.CustomTrustStore.Add(publicCertificate);
                // Both conditions must hold. The chain must build up to the loaded certificate,
                // and the server certificate's subject must contain the configured CommonName.
                // CommonName is read from configuration on every handshake.
                return chain.Build(certificate) && certificate.Subject.Contains(configSection.GetValue<string>("CommonName"));
            }

            return false;
        };
    }

    protected override async Task<HttpResponseMessage> SendAsync(HttpRequestMessage request, CancellationToken cancellationToken)
    {
        // A request without a URI has no host to ping, so it goes straight to the base handler.
        if (request.RequestUri is null)
        {
            return await base.SendAsync(request, cancellationToken);
        }

        using var ping = new Ping();
        // A failed or timed-out ping stops the request before any HTTP connection is attempted.
        // The caller then receives a CoreException naming the host.
        var reply = await ping.SendPingAsync(request.RequestUri.Host, _pingTimeout, null, null, cancellationToken);
        if (reply.Status != IPStatus.Success)
        {
            throw new CoreException(string.Format(Terminals.ConnectionFailed, request.RequestUri.Host));
        }

        return await base.SendAsync(request, cancellationToken);
    }
}
