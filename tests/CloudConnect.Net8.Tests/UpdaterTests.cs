/*
 * Runs the updater's Worker once against an HttpListener on a free loopback port that serves the
 * version file and a small setup payload. Each test judges the result from three things: the log
 * lines collected by a Serilog sink, the paths the server was asked for, and the installer file in
 * the temp folder. Each test writes the version and hash the server will hand out, starts the
 * worker, waits until the worker logs that it is waiting, and then stops it. Parallel runs are
 * turned off for the assembly because the tests share the global logger, the entry assembly and
 * one installer path.
 */
using System;
using System.Collections.Concurrent;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Http;
using System.Net.Sockets;
using System.Reflection;
using System.Security.Cryptography;
using System.Text;
using System.Threading;
using System.Threading.Tasks;
using Microsoft.Extensions.Configuration;
using Rallavik.Service.Updater;
using Rallavik.Service.Updater.Utils;
using Serilog;
using Serilog.Core;
using Serilog.Events;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace CloudConnect.Tests;

/// <summary>
/// The updater worker against a local stand-in of the update server (an HttpListener on 127.0.0.1
/// serving the version/hash file and the setup), as UrlCloudConnect points it there.
/// </summary>
public class UpdaterTests : IDisposable
{
    /// <summary>
    /// The setup payload is a shell script that exits with 0. The hash of these bytes is what the
    /// matching test serves.
    /// </summary>
    private static readonly byte[] Setup = Encoding.ASCII.GetBytes("#!/bin/sh\nexit 0\n");
    private readonly HttpListener _server = new();
    private readonly string _url;
    /// <summary>
    /// Holds the path of every request the server received, trimmed of slashes, so a test can tell
    /// whether Setup.exe was fetched.
    /// </summary>
    private readonly ConcurrentQueue<string> _requests = new();
    private readonly LogSink _log = new();
    private readonly string _installerPath = Path.Combine(Path.GetTempPath(), "Setup.exe");
    /// <summary>
    /// The body of the version file. RunWorkerOnceAsync sets it before the worker starts, and
    /// ServeAsync reads it on each request.
    /// </summary>
    private string _infoFile = "";

    public UpdaterTests()
    {
        // The updater runs as its own program: the prefix is read from the entry assembly.
        typeof(Assembly).GetMethod("SetEntryAssembly", BindingFlags.Public | BindingFlags.Static)!
            .Invoke(null, new object[] { typeof(Worker).Assembly });
        // The sink replaces the global logger, so every message the worker writes through Log
        // lands in _log.
        Log.Logger = new LoggerConfiguration().WriteTo.Sink(_log).CreateLogger();
        // Deleted up front so that an installer left behind by an earlier test cannot make a later
        // assertion pass.
        File.Delete(_installerPath);

        var port = FreePort();
        _url = $"http://127.0.0.1:{port}/";
        _server.Prefixes.Add(_url);
        _server.Start();
        // The serve loop is not awaited. It keeps running until Dispose stops the listener.
        _ = ServeAsync();
    }

    private static int FreePort()
    {
        // Binding to port 0 makes the system hand out a free port. The listener is stopped right
        // away so that HttpListener can take the port.
        var listener = new TcpListener(IPAddress.Loopback, 0);
        listener.Start();
        var port = ((IPEndPoint)listener.LocalEndpoint).Port;
        listener.Stop();
        return port;
    }

    private async Task ServeAsync()
    {
        while (_server.IsListening)
        {
            HttpListenerContext context;
            // GetContextAsync throws once the listener is stopped or closed, and that ends the
            // loop.
            try { context = await _server.GetContextAsync(); } catch { return; }
            var name = context.Request.Url!.AbsolutePath.Trim('/');
            _requests.Enqueue(name);
            var body = name switch
            {
                "CloudConnectVersion.txt" => Encoding.ASCII.GetBytes(_infoFile),
                "Setup.exe" => Setup,
                _ => null
            };
            // Paths other than the two files get a 404 with no body.
            context.Response.StatusCode = body == null ? 404 : 200;
            if (body != null) await context.Response.OutputStream.WriteAsync(body);
            context.Response.Close();
        }
    }

    private async Task RunWorkerOnceAsync(string version, string hash)
    {
        // Two lines, each ending in CRLF, for example "Version:99.0.0" and "Hash:" followed by the
        // hex hash.
        _infoFile = $"Version:{version}\r\nHash:{hash}\r\n";
        var configuration = new ConfigurationBuilder().AddInMemoryCollection(new[]
        {
            new System.Collections.Generic.KeyValuePair<string, string?>("UrlCloudConnect", _url),
            new System.Collections.Generic.KeyValuePair<string, string?>("InfoFileName", "CloudConnectVersion.txt"),
            new System.Collections.Generic.KeyValuePair<string, string?>("SetupFileName", "Setup.exe"),
        }).Build();
        var client = new UpdaterClient(new HttpClient { BaseAddress = new Uri(configuration["UrlCloudConnect"]!) }, configuration);

        using var worker = new Worker(client);
        await worker.StartAsync(CancellationToken.None);
        // Polls every 50 ms for at most 200 rounds, which is about 10 seconds, until a log line
        // starts with "Waiting for". If no such line appears, the worker is stopped anyway and the
        // assertions judge whatever was logged.
        for (var i = 0; i < 200 && !_log.Messages.Any(m => m.StartsWith("Waiting for")); i++)
        {
            await Task.Delay(50);
        }
        await worker.StopAsync(CancellationToken.None);
    }

    /// <summary>
    /// Returns the SHA-256 of the bytes as 64 upper-case hex characters.
    /// </summary>
    private static string Sha256(byte[] data) => Convert.ToHexString(SHA256.HashData(data));

    [Fact]
    public async Task NewerServedVersion_DownloadsVerifiesAndStartsInstaller()
    {
        // Version 99.0.0 counts as newer and the hash matches the payload, so the whole path runs:
        // download, check and start.
        await RunWorkerOnceAsync("99.0.0", Sha256(Setup));

        Assert.Contains("Updating application...", _log.Messages);
        Assert.Equal(Setup, File.ReadAllBytes(_installerPath));
        Assert.Contains(_log.Messages, m => m.StartsWith("Running installer: " + _installerPath + " /verysilent"));
    }

    [Fact]
    public async Task ServedVersionNotNewer_NothingIsDownloaded()
    {
        // Version 1.0.0 is not newer, so the worker stops after reading the version file and never
        // asks for Setup.exe.
        await RunWorkerOnceAsync("1.0.0", Sha256(Setup));

        Assert.Contains("Application is already up to date.", _log.Messages);
        Assert.DoesNotContain("Setup.exe", _requests);
        Assert.False(File.Exists(_installerPath));
    }

    [Fact]
    public async Task WrongHash_InstallerIsNotStarted()
    {
        // The served hash belongs to other bytes, so the downloaded setup fails the check.
        await RunWorkerOnceAsync("99.0.0", Sha256(Encoding.ASCII.GetBytes("other")));

        Assert.Contains("Update failed.", _log.Messages);
        Assert.DoesNotContain(_log.Messages, m => m.StartsWith("Running installer"));
    }

    public void Dispose()
    {
        // Stopping the listener also ends ServeAsync, through the exception thrown in
        // GetContextAsync.
        _server.Stop();
        _server.Close();
        File.Delete(_installerPath);
    }

    private sealed class LogSink : ILogEventSink
    {
        private readonly ConcurrentQueue<string> _messages = new();
        /// <summary>
        /// Returns a snapshot copy, so callers can search it while the worker is still logging.
        /// </summary>
        public string[] Messages => _messages.ToArray();
        public void Emit(LogEvent logEvent) => _messages.Enqueue(logEvent.RenderMessage());
    }
}
