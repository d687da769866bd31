/*
 * Runs the tray-resident host for a local web service. On startup a named mutex lets only one
 * instance run. A second instance broadcasts a registered window message so the first instance's
 * window comes forward, then exits. The first instance loads configuration and logging, registers
 * a per-user logon task, starts the ASP.NET Core host, builds the tray icon and creates a hidden
 * main window. Later, session lock or logoff stops the host and unlock or logon restarts it. The
 * static WebHost is the state that MainWindow reads when it shows the service status.
 */
using System;
using System.Diagnostics;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Security.Principal;
using System.Text.Json;
using System.Threading;
using System.Windows;
using System.Windows.Input;
using Microsoft.AspNetCore.Hosting;
using Microsoft.Extensions.Configuration;
using Microsoft.Extensions.Hosting;
using Microsoft.Win32;
using Microsoft.Win32.TaskScheduler;
using Rallavik.Service.Domain.Exceptions;
using Rallavik.Windows.Utilities;
using Rallavik.Windows.Utilities.Logger;
using Serilog;
using static Microsoft.Extensions.Hosting.Host;
using Application=System.Windows.Application;
using ContextMenu=System.Windows.Controls.ContextMenu;
using MenuItem=System.Windows.Controls.MenuItem;
using MessageBox=System.Windows.MessageBox;

namespace Rallavik.Service.Wpf;

/// <summary>
/// Interaction logic for App.xaml
/// </summary>
public partial class App : Application
{
    #region Public Static Fields

    /// <summary>
    /// Null means the host is not running. TryStartWebHost sets it only after a successful start,
    /// and StopWebHost clears it after disposal.
    /// </summary>
    public static IHost? WebHost;

    /// <summary>
    /// Stays null until ConfigureLogin runs, so IsPortInUse must not be reached before then.
    /// </summary>
    public static IConfiguration Configuration = null!;

    #endregion
    #region Private Static Methods

    /// <summary>
    /// Gives the tray icon's left-click and double-click the same behaviour as the "Open" menu
    /// item: it creates the main window if none exists, then shows and activates it.
    /// </summary>
    private class ShowWindowCommand : ICommand
    {
        public event EventHandler? CanExecuteChanged;

        public bool CanExecute(object? parameter)
        {
            // True once SetupSysTrayIcon has called ForceCreate.
            return _taskbarIcon.IsCreated;
        }

        public void Execute(object? parameter)
        {
            //If the window has not been created yet...
            if (Current.MainWindow == null)
            {
                Current.MainWindow = new MainWindow();
            }
            Current.MainWindow.Show();
            Current.MainWindow.Activate();
        }
    }

    /// <summary>
    /// Created in Application_Startup and disposed in OnExit. Owning it marks this process as the
    /// single running instance.
    /// </summary>
    private static Mutex? _single;

    private static H.NotifyIcon.TaskbarIcon? _taskbarIcon;

    /// <summary>
    /// The prefix is part of the mutex name, so builds with different prefixes do not block each
    /// other.
    /// </summary>
    private static readonly string ApplicationSingleInstanceGuid = "{" + CloudConnectApplication.Prefix + @"CloudConnect-64626a00-e711-417f-95a3-db75026ff2f1}";

    #endregion
    #region Public Static Methods

    private static void TryDeleteOldShortcuts()
    {
        try
        {
            Utilities.DeleteOldShortcuts();
        }
        catch (Exception e)
        {
            Log.Error(e, "Failed deleting old shortcuts...");
        }
    }

    /// <summary>
    /// The task is not run here. If it fails, the error is logged and startup goes on, but a
    /// failure while creating the TaskService itself reaches the caller.
    /// </summary>
    private static void CreateScheduledTask()
    {
        string userId = WindowsIdentity.GetCurrent().Name;

        using (TaskService ts = new TaskService())
        {
            // Create a new task definition and assign properties
            var taskDefinition = ts.NewTask();
            taskDefinition.RegistrationInfo.Author = @"ElsaNia";
            taskDefinition.RegistrationInfo.Description = @"Manual startup for ElsaNia CloudConnect";

            // IgnoreNew keeps a second logon trigger from starting a parallel copy while one is
            // already running.
            taskDefinition.Settings.MultipleInstances = TaskInstancesPolicy.IgnoreNew;
            taskDefinition.Settings.RunOnlyIfIdle = false;
            taskDefinition.Settings.StopIfGoingOnBatteries = false;
            taskDefinition.Settings.DisallowStartIfOnBatteries = false;
            taskDefinition.Settings.Hidden = true;
            taskDefinition.Settings.Enabled = true;
            taskDefinition.Settings.StartWhenAvailable = true;

            taskDefinition.Principal.Id = userId;
            taskDefinition.Principal.UserId = userId;
            // InteractiveToken with LUA runs the UI executable in the user's own desktop session
            // without elevation.
            taskDefinition.Principal.LogonType = TaskLogonType.InteractiveToken;
            taskDefinition.Principal.RunLevel = TaskRunLevel.LUA;

            try
            {
                var path = Path.Combine(Path.Combine(InstallationPath.Value,
                        CloudConnectApplication.UIDirName),
                    $"{CloudConnectApplication.UIName}.exe");
                taskDefinition.Actions.Add(new ExecAction(path));

                Log.Information(@"USERID NAME: " + userId);

                // The folder name contains the user id, so each Windows user gets a separate
                // folder. The folder is created only on first registration.
                var folder = ts.GetFolder($@"ElsaNiaCloudConnect_{userId}")
                             ?? ts.RootFolder.CreateFolder($@"ElsaNiaCloudConnect_{userId}", null, true);

                // Register the task in the user's folder
                folder.RegisterTaskDefinition(CloudConnectApplication.ApplicationStartupTask, taskDefinition);
            }
            catch (Exception e)
            {
                Log.Error(@"Exception: " + e.Message + @"," + e.StackTrace);
            }
        }
    }

    #endregion
    #region Public Methods

    public void Application_Startup(object sender, StartupEventArgs e)
    {
        // With initiallyOwned true, only the first process gets ownership. In any later process,
        // the zero-timeout WaitOne in AlreadyRunning then fails.
        _single = new Mutex(true, ApplicationSingleInstanceGuid);

        if (AlreadyRunning())
        {
            //Brings the other instance to the forefront...
            SingleInstance.PostMessage(SingleInstance.HWND_BROADCAST, SingleInstance.WM_SHOWME, IntPtr.Zero, IntPtr.Zero);

            Shutdown();
            return;
        }

        try
        {
            // Must run first, because it sets Configuration, which TryStartWebHost reads through
            // IsPortInUse. A missing config file throws here and leads to Shutdown.
            ConfigureLogin();

            //Create a scheduled task (task scheduler) for starting the CloudConnect at user login. Note: this does not start immediately when created..
            CreateScheduledTask();

            TryStartWebHost("First start");

            SetupSysTrayIcon();

            // get rid of obsolete start-menu shortcuts from previous installations
            TryDeleteOldShortcuts();

            // The window is created but stays hidden unless the first argument is "showUI" (any
            // case). Its creation also installs the message hook that answers other instances.
            MainWindow = new MainWindow();

            // check for argument, option: "showUI"
            if (e.Args.Length > 0 && e.Args[0].Equals("showUI", StringComparison.OrdinalIgnoreCase))
            {
                MainWindow.Show();
                MainWindow.Activate();
            }
        }
        catch (Exception ex)
        {
            Log.Error(@"Exception:" + ex.Message + @", " + ex.StackTrace);
            Shutdown();
        }
    }

    public void SetupSysTrayIcon()
    {
        var iconPath = Path.Combine(InstallationPath.Value, CloudConnectApplication.ApplicationIcon);

        // In Development no icon file is loaded, so the icon is created with a null Icon.
        if (Environment.GetEnvironmentVariable("ASPNETCORE_ENVIRONMENT") == "Development")
        {
            iconPath = string.Empty;
        }

        // notify icon context menu
        ContextMenu contextMenu = new ContextMenu();

        // main CloudConnect UI
        MenuItem openUi = new MenuItem { Header = "Open" };
        openUi.Click += OpenApplication;
        contextMenu.Items.Add(openUi);

        // exit CloudConnect
        MenuItem quit = new MenuItem { Header = "Exit" };
        quit.Click += QuitApplication;
        contextMenu.Items.Add(quit);

        // version
        contextMenu.Items.Add(new MenuItem { Header = VersionService.Version, IsEnabled = false });

        _taskbarIcon = new H.NotifyIcon.TaskbarIcon
        {
            Icon = string.IsNullOrEmpty(iconPath) ? null : new System.Drawing.Icon(iconPath),
            ToolTipText = $@"{CloudConnectApplication.Prefix}ElsaNia CloudConnect Service",
            Visibility = Visibility.Visible,
            LeftClickCommand = new ShowWindowCommand(),
            DoubleClickCommand = new ShowWindowCommand(),
            NoLeftClickDelay = false,
            ContextMenu = contextMenu,
        };
        //Forces it to create.
        _taskbarIcon.ForceCreate(true);
    }

    public static void ConfigureLogin()
    {
        bool isDevelop = Environment.GetEnvironmentVariable("ASPNETCORE_ENVIRONMENT") == "Development";
        Configuration = new ConfigurationBuilder()
            .AddJsonFile(CloudConnectApplication.GetConfigFilePath(isDevelop), optional: false, reloadOnChange: true)
            .Build();
        Log.Logger = CloudConnectLogger.CreateInstance("Wpf", Configuration);
        Log.Information($@"Starting {CloudConnectApplication.UIName}");
    }

    public static void TryStartWebHost(string message)
    {
        // Called from first start, session unlock or logon, and the Start button. If a host
        // already exists, the call only logs.
        Log.Information("Starting the webhost: " + message);

        if (WebHost != null)
        {
            return;
        }

        // If another process holds the port, the method returns silently and WebHost stays null,
        // so the status shows not running.
        if (IsPortInUse())
        {
            return;
        }

        bool isDevelop = Environment.GetEnvironmentVariable("ASPNETCORE_ENVIRONMENT") == "Development";

        WebHost = CreateDefaultBuilder()
            .ConfigureAppConfiguration(cfgBuilder =>
            {
                cfgBuilder.AddJsonFile(CloudConnectApplication.GetConfigFilePath(isDevelop), optional: true, reloadOnChange: true);
            })
            .ConfigureWebHostDefaults(webBuilder =>
            {
                webBuilder.UseStartup<Startup>();
            })
            .UseSerilog()
            .Build();

        try
        {
            WebHost.Start();
            UpdateStatus();
        }
        catch (Exception e)
        {
            Log.Error(@"Exception:" + e.Message + @", " + e.StackTrace);
            // A host that failed to start is dropped, so a later call builds a new one.
            WebHost = null;
        }
    }

    private static void UpdateStatus()
    {
        // Status is pushed only when a window exists. A window created later reads it itself in
        // Window_ContentRendered.
        if (Current.MainWindow != null)
        {
            ((MainWindow)Current.MainWindow).UpdateServiceStatus();
        }
    }

    public static void StopWebHost()
    {
        Log.Information("Stopping webhost...");
        if (WebHost != null)
        {
            try
            {
                WebHost.Dispose();
                // Runs only if Dispose succeeds. After a throw, WebHost stays set, so
                // TryStartWebHost keeps returning early.
                WebHost = null;
            }
            catch (Exception e)
            {
                Log.Error(@"Exception:" + e.Message + @", " + e.StackTrace);
            }
            UpdateStatus();
        }
    }

    #endregion
    #region Private Methods

    private static bool IsPortInUse()
    {
        var url = Configuration["Kestrel:Endpoints:Http:Url"];
        if (string.IsNullOrEmpty(url) || !Uri.TryCreate(url, UriKind.Absolute, out var uri))
        {
            throw new CoreException("Invalid service port!");
        }

        try
        {
            // Binding only to the loopback address checks that address alone. A SocketException
            // from Start is taken to mean the port is occupied.
            var listener = new TcpListener(IPAddress.Loopback, uri.Port);
            listener.Start();
            listener.Stop();
            return false;
        }
        catch (SocketException)
        {
            return true;
        }
    }

    public static bool AlreadyRunning()
    {
        // WaitOne with a zero timeout does not block. It returns false when another process holds
        // the mutex.
        return !_single!.WaitOne(TimeSpan.Zero, true);
    }

    protected override void OnStartup(StartupEventArgs e)
    {
        // base.OnStartup raises the Startup event. The session handler is attached after that.
        base.OnStartup(e);
        Log.Information(@"On startup");

        SystemEvents.SessionSwitch += OnSessionSwitch;
    }

    protected override void OnExit(ExitEventArgs e)
    {
        Log.Information(@"On Exit");

        // SystemEvents holds a static reference to the handler, so it is detached before the
        // process ends.
        SystemEvents.SessionSwitch -= OnSessionSwitch;

        _single?.Dispose();
        _taskbarIcon?.Dispose();
        WebHost?.Dispose();
        base.OnExit(e);
    }

    private static void OnSessionSwitch(object sender, SessionSwitchEventArgs e)
    {
        // Other switch reasons, such as remote connect or disconnect, leave the host as it is.
        switch (e.Reason)
        {
            case SessionSwitchReason.SessionLogoff:
            case SessionSwitchReason.SessionLock:
                StopWebHost();
                break;
            case SessionSwitchReason.SessionLogon:
            case SessionSwitchReason.SessionUnlock:
                TryStartWebHost("Session unlock or logon");
                break;
        }
    }

    private void QuitApplication(object sender, RoutedEventArgs args)
    {
        Shutdown();
    }

    private void OpenApplication(object sender, RoutedEventArgs args)
    {
        if (Current.MainWindow == null)
        {
            Current.MainWindow = new MainWindow();
        }
        Current.MainWindow.Show();
        Current.MainWindow.Activate();
    }
    #endregion
}
