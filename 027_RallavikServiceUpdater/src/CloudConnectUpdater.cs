/*
 * Checks the remote UpdateInfo against a version, downloads the installer into the system temp
 * folder, verifies its SHA-256, and starts it silently. Download and install run in that order. A
 * failure in either step is logged and swallowed, so callers never see an exception and the
 * installer is not started.
 */
using System;
using System.Diagnostics;
using System.IO;
using System.Threading;
using System.Threading.Tasks;
using Rallavik.Windows.Utilities;
using Rallavik.Service.Updater.Interfaces;
using Serilog;

namespace Rallavik.Service.Updater;

public class CloudConnectUpdater
{
    private static readonly string TempDir = Path.GetTempPath();
    private readonly IUpdaterClient _clientFactory;
    private readonly UpdateInfo? _updateInfo;

    public CloudConnectUpdater(IUpdaterClient clientFactory, UpdateInfo updateInfo)
    {
        _clientFactory = clientFactory;
        _updateInfo = updateInfo;
    }

    /// <summary>
    ///     Check if a new version is available
    /// </summary>
    /// <returns>True if newer version is available, otherwise false</returns>
    public bool CheckNewVersion(string currentVersion = "")
    {
        // An empty or omitted version falls back to VersionService.Version. A non-empty one must
        // be parseable by Version.Parse or it throws. Versions compare component by component, so
        // remote 2.1.0 against 2.0.9 gives true and equal versions give false.
        if (!string.IsNullOrEmpty(currentVersion))
        {
            var version = Version.Parse(currentVersion);
            return _updateInfo!.Version > version;
        }

        return _updateInfo!.Version > VersionService.Version;
    }

    public async Task UpdateVersionAsync(bool startUi)
    {
        var cts = new CancellationTokenSource();
        try
        {
            await DownloadNewVersionAsync(null, cts.Token);

            StartInstallation();
        }
        catch (Exception ex)
        {
            // Cancelling only signals the download token after that step has already failed.
            await cts.CancelAsync();
            Log.Error(ex, "Update failed.");
        }
    }

    private void StartInstallation()
    {
        Log.Information("Start update...");

        var tempInstallerPath = Path.Combine(TempDir, CloudConnectApplication.TmpInstallerFileName);

        // Keep the installer open without write or delete sharing, so that the file that was
        // verified is the one that gets started.
        using var installerLock = new FileStream(tempInstallerPath, FileMode.Open, FileAccess.Read, FileShare.Read);
        // The computed hash is uppercase hex without dashes and is compared ordinally, so
        // UpdateInfo.Hash must be in the same form. A mismatch throws, and the installer is not
        // launched.
        CloudConnectHash.VerifyHash(_updateInfo!, tempInstallerPath);

        var installerPath = Path.Combine(TempDir, CloudConnectApplication.TmpInstallerFileName);
        var arguments = $"/verysilent /nolaunch /norestart";
        Log.Information($"Running installer: {installerPath} {arguments}");

        var startInfo = new ProcessStartInfo
        {
            FileName = installerPath,
            Arguments = arguments,
            UseShellExecute = false, 
            CreateNoWindow = true
        };

        // Process.Start returns once the installer is launched, without waiting for it to exit.
        // The read lock above is released as the method returns.
        using var process = Process.Start(startInfo);
    }

    /// <summary>
    ///     Download update of CloudConnect from repository
    /// </summary>
    private async Task DownloadNewVersionAsync(ManualResetEvent? workEvent, CancellationToken token)
    {
        //download update
        Log.Information("Downloading new version:" + _updateInfo!.Version.ToString());

        var destinationPath = Path.Combine(TempDir, CloudConnectApplication.TmpInstallerFileName);

        await _clientFactory.DownloadNewVersion(destinationPath, workEvent, token);

        Log.Information("Update downloaded in path:" + destinationPath);
    }
}
