/*
 * Sets up the Windows service that hosts the update Worker. Settings are loaded from the JSON file
 * given by CloudConnectApplication.GetConfigFilePath into the static Configuration before the host
 * is built, because the Serilog logger and the typed HttpClient factory both read it. Before the
 * host runs, the startup task in each subfolder of the first matching Task Scheduler folder is
 * triggered once. Exceptions thrown while building or running the host are logged as fatal, and
 * Main then returns.
 */
using System;
using System.Linq;
using System.Threading.Tasks;
using Microsoft.Extensions.Configuration;
using Microsoft.Extensions.DependencyInjection;
using Microsoft.Extensions.Hosting;
using Rallavik.Windows.Utilities;
using Rallavik.Windows.Utilities.Logger;
using Rallavik.Service.Updater.Interfaces;
using Rallavik.Service.Updater.Utils;
using Serilog;
using Microsoft.Win32.TaskScheduler;

namespace Rallavik.Service.Updater;

public class Program
{
    public static IConfiguration? Configuration;

    public static async System.Threading.Tasks.Task Main(string[] args)
    {
        // This runs outside the try. Development settings are chosen only when
        // ASPNETCORE_ENVIRONMENT is exactly Development.
        LoadConfiguration(Environment.GetEnvironmentVariable("ASPNETCORE_ENVIRONMENT") == "Development");
        try
        {
            using var host = Host.CreateDefaultBuilder(args)
                .UseWindowsService()
                .UseSerilog()
                .ConfigureServices((context, services) =>
                {

                    // The factory runs when an IUpdaterClient is resolved, so a missing
                    // UrlCloudConnect key throws when the Worker is created during host start. The
                    // relative file names read from configuration are resolved against this base
                    // address.
                    services.AddHttpClient<IUpdaterClient, UpdaterClient>((client,sp) =>
                    {
                        var urlGoc = Configuration!["UrlCloudConnect"] ??
                            throw new ArgumentException("Missing URL for CloudConnect.");
                        client.BaseAddress = new Uri(urlGoc);
                        return new UpdaterClient(client,Configuration);
                    });

                    // Service
                    services.AddHostedService<Worker>();
                })
                .Build();

            Log.Information("Starting updater service");

            //tasks
            ExecuteScheduledTasks();

            await host.RunAsync();
        }
        catch (Exception ex)
        {
            Log.Fatal(ex, "Application exit completely");
        }
    }

    private static void ExecuteScheduledTasks()
    {
        Log.Information("Try execute scheduled tasks...");

        using var taskService = new TaskService();
        
        var rootFolder = taskService.RootFolder;
        TaskFolder targetFolder = null!;

        foreach (var folder in rootFolder.SubFolders)
        {
            // Only the first root subfolder whose name starts with this prefix, compared
            // case-insensitively, is used.
            if (folder.Name.StartsWith("ElsaNiaCloudConnect_", StringComparison.OrdinalIgnoreCase))
            {
                targetFolder = folder;
                Log.Information("Selected folder: " + folder.Name);
                break;
            }
        }

        if (targetFolder == null)
        {
            return;
        }

        // Loop thru all subfolders
        foreach (var subFolder in targetFolder.SubFolders)
        {
            try
            {
 
                // Each subfolder is handled on its own. A subfolder without the startup task is
                // skipped, and a failure is logged so the remaining subfolders are still tried.
                var task = subFolder.Tasks.FirstOrDefault(t => t.Name == CloudConnectApplication.ApplicationStartupTask);

                task?.Run();

            }
            catch (Exception ex)
            {
                Log.Fatal(ex, "Error running task in " + subFolder.Name + ": " + ex.Message);
            }
        }
    }

    private static void LoadConfiguration(bool isDevelop)
    {
        var builder = new ConfigurationBuilder();

        var settingsPath = CloudConnectApplication.GetConfigFilePath(isDevelop);

        // optional set to false makes a missing file throw when Build runs. reloadOnChange set to
        // true lets later reads of Configuration see edits to the file.
        builder.AddJsonFile(settingsPath, false, true);

        var config = builder.Build();
        Configuration = config;
        Log.Logger = CloudConnectLogger.CreateInstance("Updater", config);
    }
}
