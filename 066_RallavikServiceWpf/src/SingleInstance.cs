using System;
using System.Runtime.InteropServices;
using Rallavik.Windows.Utilities;

namespace Rallavik.Service.Wpf;

/// <summary>
/// A simple class that can be used to detect whether a second instance of your WPF
/// application is being executed
/// 
/// WinformsApp open https://stackoverflow.com/a/2752521
/// </summary>
internal static class SingleInstance
{
    #region Public Static Methods

    [DllImport("user32", EntryPoint = "PostMessage")]
    public static extern bool PostMessage(IntPtr hwnd, int msg, IntPtr wparam, IntPtr lparam);

    [DllImport("user32", EntryPoint = "RegisterWindowMessage")]
    public static extern int RegisterWindowMessage(string message);

    #endregion
    #region Public Static Fields

    /// <summary>
    /// Registering the same string returns the same id in every process of the session, so the
    /// sender and receiver agree on the message number.
    /// </summary>
    public static readonly int WM_SHOWME = RegisterWindowMessage(CloudConnectApplication.Prefix + "WM_SHOWME");
    /// <summary>
    /// Posting to this handle delivers the message to all top-level windows.
    /// </summary>
    public const int HWND_BROADCAST = 0xffff;

    #endregion
}
