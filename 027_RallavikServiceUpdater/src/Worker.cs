/*
 * Runs the update check in a loop inside the hosted service. It fetches the remote info, compares
 * versions, downloads and installs when the remote version is newer, then sleeps until the next
 * local midnight. An exception during a check is logged, and the loop still waits and tries again.
 * Only cancelling the stopping token ends it.
 */
using System;
using System.Threading;
using System.Threading.Tasks;
using Microsoft.Extensions.Hosting;
using Rallavik.Windows.Utilities;
using Rallavik.Service.Updater.Interfaces;
using Serilog;

namespace Rallavik.Service.Updater;
public class Worker : BackgroundService
{
    private readonly IUpdaterClient _client;

    public Worker(IUpdaterClient client)
    {
        _client = client;
    }

    protected override async Task ExecuteAsync(CancellationToken stoppingToken)
    {
        while (!stoppingToken.IsCancellationRequested)
        {
            try
            {
                var updateInfo = await _client.GetUpdateInfo();

                
                // A new updater is built each round so that it carries the freshly fetched info.
                var updater = new CloudConnectUpdater(_client, updateInfo);


                if (updater.CheckNewVersion())
                {
                    Log.Information("Updating application...");
                    await updater.UpdateVersionAsync(false);
                    Log.Information("Update done!");
                }
                else
                {
                    Log.Information("Application is already up to date.");
                }
            }
            catch (Exception ex)
            {
                Log.Fatal(ex, "An error occurred during update check.");
            }

            // Calcola il tempo fino alla prossima mezzanotte esatta
            var now = DateTime.Now;
            // Waiting until the next midnight, rather than a fixed 24 hours, keeps checks tied to
            // the date. For example, a check finishing at 22:30 gives a wait of 1:30.
            var midnight = now.Date.AddDays(1);
            var waitTime = midnight - now;

            Log.Information($"Waiting for {waitTime} until midnight before next check...");

           
            await Task.Delay(waitTime, stoppingToken);
        }
    }
}
