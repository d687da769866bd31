/*
 * Shows whether the web host is running and lets the user start or stop it through App. The window
 * hides instead of closing, so it survives for the lifetime of the process. It listens for the
 * WM_SHOWME message that a second instance broadcasts and comes to the front when it arrives.
 */
using System;
using System.Diagnostics;
using System.Windows;
using System.Windows.Interop;
using Rallavik.Service.i18n;
using Rallavik.Service.Domain.Exceptions;
using Rallavik.Windows.Utilities;
using static System.Windows.Controls.DockPanel;

namespace Rallavik.Service.Wpf;

/// <summary>
/// Interaction logic for MainWindow.xaml
/// </summary>
public partial class MainWindow
{
    #region Private Fields

    /// <summary>
    /// Kept so the message hook stays attached for the life of the window.
    /// </summary>
    private HwndSource? _hwndSoure;

    #endregion
    #region Constructors

    public MainWindow()
    {
        InitializeComponent();
        SetupPage();
        InitHwnd();
    }

    #endregion
    #region Private Methods

    private void InitHwnd()
    {
        var hWnd = new WindowInteropHelper(this);
        // Creates the native handle before the window is ever shown, so a hidden window can still
        // receive the broadcast.
        hWnd.EnsureHandle();

        _hwndSoure = HwndSource.FromHwnd(hWnd.Handle);
        _hwndSoure?.AddHook(HwndHook);
    }

    [DebuggerStepThrough]
    private IntPtr HwndHook(IntPtr hwnd, int msg, IntPtr wParam, IntPtr lParam, ref bool handled)
    {
        // WM_SHOWME is a registered message id decided at run time, so it is compared here rather
        // than used as a switch constant.
        if (msg == SingleInstance.WM_SHOWME)
        {
            Debug.WriteLine("Bring to front from other instance");
            BringWindowToFront();
            handled = true;
        }

        return IntPtr.Zero;
    }

    private void BringWindowToFront()
    {
        Show();
        Activate();
    }

    protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
    {
        // Cancelling the close keeps the window object, its hook and the existing
        // Current.MainWindow reference alive.
        Hide();
        e.Cancel = true;
    }

    private void SetupPage()
    {
        // Underscores are removed from the prefix only in the title. The service name text below
        // keeps them.
        Title = CloudConnectApplication.Prefix.Replace("_", "") + " ElsaNia CloudConnect";
        txtServiceVersion.Text = $"{CloudConnectUI.Label_Version} {VersionService.Version}";
        txtServiceName.Text = CloudConnectApplication.Prefix + "CloudConnect";
    }

    private void Window_ContentRendered(object sender, EventArgs e)
    {
        UpdateServiceStatus();
    }

    /// <summary>
    /// Reads App.WebHost each time it runs: red with "not running" when it is null, green
    /// otherwise. App calls it after every start or stop attempt.
    /// </summary>
    public async void UpdateServiceStatus()
    {
        if (App.WebHost == null)
        {
            serviceStatus.Fill = new System.Windows.Media.SolidColorBrush(System.Windows.Media.Colors.Red);
            txtServiceStatus.Text = @"Service is not running";
        }
        else
        {
            serviceStatus.Fill = new System.Windows.Media.SolidColorBrush(System.Windows.Media.Colors.Green);
            txtServiceStatus.Text = @"Service is running";
        }
    }

    private void btnStart_Click(object sender, RoutedEventArgs e)
    {
        App.TryStartWebHost("Start click");
    }

    private void btnStop_Click(object sender, RoutedEventArgs e)
    {
        App.StopWebHost();
    }

    #endregion
}
