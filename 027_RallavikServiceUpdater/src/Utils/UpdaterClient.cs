/*
 * Implements IUpdaterClient over an HttpClient whose base address Program sets. The info and setup
 * file names come from the InfoFileName and SetupFileName configuration keys. The installer is
 * streamed to disk chunk by chunk through a PipeReader and PipeWriter pair, so the whole file is
 * never held in memory.
 */
using System;
using System.IO;
using System.IO.Pipelines;
using System.Net.Http;
using System.Threading;
using System.Threading.Tasks;
using Microsoft.Extensions.Configuration;
using Rallavik.Service.Updater.Interfaces;

namespace Rallavik.Service.Updater.Utils;

public class UpdaterClient : IUpdaterClient
{
    private readonly HttpClient _httpClient;
    private IConfiguration configuration;

    public UpdaterClient(HttpClient httpClient, IConfiguration configuration)
    {
        this.configuration = configuration;
        _httpClient = httpClient ?? throw new ArgumentNullException(nameof(httpClient));
    }

    public async Task<UpdateInfo> GetUpdateInfo()
    {
        var relativeUrl = configuration["InfoFileName"];
        await using var stream = await _httpClient.GetStreamAsync(relativeUrl);
        using var st = new StreamReader(stream);
        return UpdateInfo.CreateFromStream(st);
    }

    /// <summary>
    ///     Download update from repository
    /// </summary>
    /// <param name="destinationPath">path of the downloaded file</param>
    /// <param name="workEvent">Thread for synchronization on main thread</param>
    /// <param name="token"></param>
    public async Task DownloadNewVersion(string destinationPath, ManualResetEvent? workEvent, CancellationToken token)
    {
        var relativeUrl = configuration["SetupFileName"];
        // With ResponseHeadersRead the call returns once the headers arrive, so the body can be
        // streamed. A non-success status throws before the destination file is created or
        // overwritten.
        using var response = await _httpClient.GetAsync(relativeUrl, HttpCompletionOption.ResponseHeadersRead, token);
        response.EnsureSuccessStatusCode();

        await using var contentStream = await response.Content.ReadAsStreamAsync(token);

        var pipeReader = PipeReader.Create(contentStream);

        // FileMode.Create overwrites any earlier installer at this path. FileShare.None keeps
        // other openers out until the stream is disposed.
        await using var fileStream = new FileStream(destinationPath, FileMode.Create, FileAccess.Write, FileShare.None, 4096, true);
        var pipeWriter = PipeWriter.Create(fileStream);

        while (true)
        {
            var result = await pipeReader.ReadAsync(token);
            var buffer = result.Buffer;

            // The loop ends only once the reader reports completion with nothing left, that is,
            // when the response body has been fully read.
            if (buffer.IsEmpty && result.IsCompleted)
            {
                break;
            }

            // A non-null event blocks before each chunk is written until it is set, which pauses
            // the download.
            workEvent?.WaitOne();

            foreach (var segment in buffer)
            {
                await pipeWriter.WriteAsync(segment, token);
            }

            // Marking the whole buffer consumed lets the reader release it and fetch the next
            // chunk. Each flush pushes the written chunk into the file stream.
            pipeReader.AdvanceTo(buffer.End);
            await pipeWriter.FlushAsync(token);
        }

        // Completing the writer flushes anything still buffered before the file stream is
        // disposed.
        await pipeWriter.CompleteAsync();
    }
}
