/*
 * Hosts a WebView2 browser that a pipe client drives one request at a time. NavigateAsync applies
 * the title and position, posts start requests to the site, and then waits on a shared completion
 * source. Page messages complete that source with a token or push refresh and error events through
 * PipeServer. Closing the window, stop and failures complete it with cancel or logout instead.
 */
using Microsoft.Web.WebView2.Core;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using System;
using System.Configuration;
using System.IO;
using System.Text;
using System.Threading.Tasks;
using System.Windows;

namespace Rallavik.SfmLocalViewer
{
    public partial class MainWindow
    {
        private const string Authentication = "<username>:<password>";
        /// <summary>
        /// Milliseconds NavigateAsync waits before replying loginTimeout; 120_000 is two minutes.
        /// </summary>
        private const int Timeout = 120_000;

        /// <summary>
        /// Keeps the last posted body alive until its navigation completes or the next post
        /// replaces it.
        /// </summary>
        private MemoryStream _postStream;
        /// <summary>
        /// Read from the DevTools app setting, compared case-insensitively. When false, browser
        /// shortcut keys and default context menus are disabled.
        /// </summary>
        private readonly bool _devTools = string.Equals(ConfigurationManager.AppSettings["DevTools"], "true", StringComparison.OrdinalIgnoreCase);
        
        private bool _isLoginRequested;
        /// <summary>
        /// Set by token and refresh messages that carry a non-blank access token, and cleared by
        /// logout and error. Stop posts the end-session call only while this is true.
        /// </summary>
        private bool _isLoggedIn;
        /// <summary>
        /// Completed with TrySetResult throughout, so only the first completion after a request
        /// counts.
        /// </summary>
        private TaskCompletionSource<string> _result;
        private string _logFileName;
        private string _userDataFolder;
        
        private string Url { get; set; }

        public MainWindow()
        {
            InitializeComponent();
            WebView.DefaultBackgroundColor = System.Drawing.Color.Transparent;
            WebView.Visibility = Visibility.Visible;
        }

        private async void MainWindow_OnClosing(object sender, System.ComponentModel.CancelEventArgs e)
        {
            // Cancelling the close keeps the window and browser alive for later requests. The
            // pending request ends with cancel, and the client is told the view closed.
            e.Cancel = true;
            
            Hide();

            _result?.TrySetResult(JsonConvert.SerializeObject(new CancelActionResponse { Command = "cancel" }));

            await PipeServer.TrySendAsync(JsonConvert.SerializeObject(new CloseViewResponse { Command = "close" }));
        }

        /// <summary>
        /// Reading CoreWebView2 may throw once the control is disposed, so any exception counts as
        /// not ready.
        /// </summary>
        private bool IsValid()
        {
            try
            {
                return WebView != null && WebView.CoreWebView2 != null;
            }
            catch (ObjectDisposedException)
            {
                return false;
            }
            catch (InvalidOperationException)
            {
                return false;
            }
            catch (Exception)
            {
                return false;
            }
        }

        public async Task<string> NavigateAsync(string message)
        {
            // Each request gets a fresh source. Event handlers complete whichever source is
            // current when they run.
            _result = new TaskCompletionSource<string>();

            var request = JObject.Parse(message).ToObject<Request>();
            _isLoginRequested = string.IsNullOrWhiteSpace(request.Portal);
            _logFileName = request.LogFileName;
            _userDataFolder = request.UserDataFolder;
            
            // Title, position and logging apply to every command, including hide, front and stop.
            SetWindowTitle(request);
            CenterWindowOnScreen(request);
            
            LogToFile(message, "Request:");
            
            switch (request.Command)
            {
                case "start":
                    Url = request.Url;
                    await Login(message, request);
                    break;

                // hide and front reply with an empty string at once and skip the wait. front only
                // raises a window that is already visible.
                case "hide":
                    Hide();
                    return "";

                case "front":
                    if (Visibility == Visibility.Visible)
                    {
                        ShowForm();
                    }
                    return "";

                case "stop":
                    // The end-session post is caught by WebView_NavigationStarting, which runs
                    // Logout. The result is set before shutdown, so the wait below returns logout
                    // at once.
                    if (IsValid() && _isLoggedIn)
                    {
                        var logoutRequest = WebView.CoreWebView2.Environment.CreateWebResourceRequest($"{Url}/Home/endSessionAsync", "POST", Stream.Null, $"Content-Type: application/json\r\nAuthorization: {GetAuthentication()}");
                        WebView.CoreWebView2.NavigateWithWebResourceRequest(logoutRequest);
                    }
                    else
                    {
                        Logout();
                    }

                    _result.TrySetResult(JsonConvert.SerializeObject(new LogoutResponse { Command = "logout" }));
                    Application.Current.Shutdown();
                    break;
            }

            // Unknown commands also reach this wait, so they reply loginTimeout after two minutes
            // unless something completes the source first. Result is read only after its task has
            // won, so reading it does not block.
            var awaitObj = await Task.WhenAny(_result.Task, Task.Delay(Timeout));
            return awaitObj == _result.Task ? _result.Task.Result : JsonConvert.SerializeObject(new LoginTimeoutResponse { Command = "loginTimeout" });
        }

        /// <summary>
        /// Reuses an initialized browser if there is one. Otherwise it creates an environment in
        /// the request's user data folder, with a profile name built from the pipe id. Any failure
        /// completes the request with cancel.
        /// </summary>
        private async Task Login(string message, Request request)
        {
            if (request.Hide)
            {
                Hide();
            }
            else
            {
                ShowForm();
            }

            if (IsValid())
            {
                Navigate(message);
                return;
            }
            
            try
            {
                var environment = await CoreWebView2Environment.CreateAsync(null, userDataFolder: _userDataFolder);
                var options = environment.CreateCoreWebView2ControllerOptions();
                options.ProfileName = "SFM_" + PipeServer.PipeGuid;
                await WebView.EnsureCoreWebView2Async(environment, options);
                Navigate(message);
            }
            catch (Exception e)
            {
                _result?.TrySetResult(JsonConvert.SerializeObject(new CancelActionResponse { Command = "cancel" }));
                Console.WriteLine(e.Message);
            }
        }

        private void SetWindowTitle(Request request)
        {
            if (string.IsNullOrWhiteSpace(request.WindowTitle))
            {
                Title = "SFM";
            }
            else
            {
                Title = "SFM " + request.WindowTitle;
            }
            
            if (_devTools)
            {
                Title += " - Dev Tools";
            }
        }

        private void CenterWindowOnScreen(Request request)
        {
            // Centers along an axis only when the reported size is positive and fits the window.
            // For example, width 1920 and window width 800 give Left 560, while a missing height
            // of 0 leaves Top unchanged.
            if (request.ScreenWidth > 0 && request.ScreenWidth >= Width)
            {
                Left = (request.ScreenWidth - Width) / 2;
            }
            
            if (request.ScreenHeight > 0 && request.ScreenHeight >= Height)
            {
                Top = (request.ScreenHeight - Height) / 2;
            }
        }

        private void Navigate(string message)
        {
            DisposeStreams();
            // Posts the raw request JSON to the WebViewStart path under Url, with a JSON content
            // type and the Basic header.
            _postStream = new MemoryStream(Encoding.UTF8.GetBytes(message));
            var postRequest = WebView.CoreWebView2.Environment.CreateWebResourceRequest($"{Url}/WebViewStart", "POST", _postStream, $"Content-Type: application/json\r\nAuthorization: {GetAuthentication()}");
            WebView.CoreWebView2.NavigateWithWebResourceRequest(postRequest);
        }

        private void WebView_OnCoreWebView2InitializationCompleted(object sender, CoreWebView2InitializationCompletedEventArgs e)
        {
            if (e.IsSuccess)
            {
                var webView = (Microsoft.Web.WebView2.Wpf.WebView2)sender;
                // The filter uses Url as it stands at initialization. Only requests matching it
                // receive the header from WebView_WebResourceRequested.
                webView.CoreWebView2.AddWebResourceRequestedFilter($"{Url}/*", CoreWebView2WebResourceContext.All);
                webView.CoreWebView2.NewWindowRequested += WebView_NewWindowRequested;
                webView.CoreWebView2.WebResourceRequested += WebView_WebResourceRequested;
                webView.CoreWebView2.WebMessageReceived += WebView_MessageReceived;
                webView.CoreWebView2.NavigationStarting += WebView_NavigationStarting;
                webView.CoreWebView2.NavigationCompleted += WebView_NavigationCompleted;
                webView.CoreWebView2.Settings.IsGeneralAutofillEnabled = false;
                webView.CoreWebView2.Settings.IsPasswordAutosaveEnabled = false;
                webView.CoreWebView2.Settings.IsWebMessageEnabled = true;
                if (!_devTools)
                {
                    WebView.CoreWebView2.Settings.AreBrowserAcceleratorKeysEnabled = false;
                    WebView.CoreWebView2.Settings.AreDefaultContextMenusEnabled = false;
                }
            }
        }

        private void WebView_NavigationStarting(object sender, CoreWebView2NavigationStartingEventArgs e)
        {
            // Matches any navigation whose URI contains endSessionAsync, including navigations the
            // page starts itself.
            if (e.Uri.Contains("endSessionAsync"))
            {
                Logout();
            }
        }

        private void Logout()
        {
            _isLoggedIn = false;
            Hide();
        }

        private void WebView_NavigationCompleted(object sender, CoreWebView2NavigationCompletedEventArgs e)
        {
            DisposeStreams();
        }

        private void DisposeStreams()
        {
            if (_postStream != null)
            {
                _postStream.Dispose();
                _postStream = null;
            }
        }

        private async void WebView_MessageReceived(object sender, CoreWebView2WebMessageReceivedEventArgs e)
        {
            // Logs each message with its token masked before the origin check, so messages from
            // other origins are logged but otherwise ignored.
            LogToFile(Environment.NewLine + RedactToken(e.WebMessageAsJson), "Response:" + Environment.NewLine + e.Source);
            
            if (!IsFromUrl(e.Source))
            {
                return;
            }

            try
            {
                // JSON that is not an object, such as a bare string, makes JObject.Parse throw.
                // The catch then ends the request with cancel.
                var message = JObject.Parse(e.WebMessageAsJson).ToObject<TokenMessage>();
                if (message == null)
                {
                    return;
                }

                switch (message.Kind)
                {
                    // token answers the waiting request. refresh is pushed over the outbound pipe
                    // without touching that request.
                    case "token":
                        _isLoggedIn = !string.IsNullOrWhiteSpace(message.AccessToken);
                        if (_isLoginRequested)
                        {
                            Hide();
                        }
                        _result.TrySetResult(JsonConvert.SerializeObject(new TokenResponse("login", message)));
                        break;
                    case "refresh":
                        _isLoggedIn = !string.IsNullOrWhiteSpace(message.AccessToken);
                        await PipeServer.TrySendAsync(JsonConvert.SerializeObject(new TokenResponse("refresh", message)));
                        break;
                    default:
                        // A kind containing error forwards the message, disposes the browser and
                        // shuts down. Other unknown kinds are ignored.
                        if (!string.IsNullOrEmpty(message.Kind) && message.Kind.Contains("error"))
                        {
                            _isLoggedIn = false;
                            Hide();
                            await PipeServer.TrySendAsync(JsonConvert.SerializeObject(new TokenResponse(message.Kind, message)));
                            Dispose();
                            Application.Current.Shutdown();
                        }

                        break;
                }
            }
            catch
            {
                _result?.TrySetResult(JsonConvert.SerializeObject(new CancelActionResponse { Command = "cancel" }));
            }
        }

        /// <summary>
        /// Requires the same scheme, host and port as Url, and a path equal to or beneath Url's
        /// path, compared case-insensitively. With base path /app, /app/x passes but /apps fails,
        /// because the prefix must be /app/. A base path of / trims to empty and accepts any path.
        /// </summary>
        private bool IsFromUrl(string source)
        {
            if (!Uri.TryCreate(Url, UriKind.Absolute, out var baseUri) || !Uri.TryCreate(source, UriKind.Absolute, out var sourceUri))
            {
                return false;
            }

            if (!string.Equals(baseUri.Scheme, sourceUri.Scheme, StringComparison.OrdinalIgnoreCase)
                || !string.Equals(baseUri.Host, sourceUri.Host, StringComparison.OrdinalIgnoreCase)
                || baseUri.Port != sourceUri.Port)
            {
                return false;
            }

            var basePath = baseUri.AbsolutePath.TrimEnd('/');
            var sourcePath = sourceUri.AbsolutePath;
            return basePath.Length == 0
                || string.Equals(sourcePath, basePath, StringComparison.OrdinalIgnoreCase)
                || sourcePath.StartsWith(basePath + "/", StringComparison.OrdinalIgnoreCase);
        }

        /// <summary>
        /// Masks only a top-level accessToken and re-serializes compactly. Input that does not
        /// parse is returned unchanged.
        /// </summary>
        private static string RedactToken(string json)
        {
            try
            {
                var token = JToken.Parse(json);
                if (token is JObject obj && obj["accessToken"] != null)
                {
                    obj["accessToken"] = "***";
                }
                return token.ToString(Formatting.None);
            }
            catch (Exception)
            {
                return json;
            }
        }

        private void WebView_WebResourceRequested(object sender, CoreWebView2WebResourceRequestedEventArgs e)
        {
            // Overwrites any Authorization header on every request that matches the filter.
            e.Request.Headers.SetHeader("Authorization", GetAuthentication());
        }

        private static string GetAuthentication()
        {
            return $"Basic {Convert.ToBase64String(Encoding.ASCII.GetBytes(Authentication))}";
        }

        private void WebView_NewWindowRequested(object sender, CoreWebView2NewWindowRequestedEventArgs e)
        {
            // Loads a requested pop-up in the same browser instead of a new window.
            e.NewWindow = WebView.CoreWebView2;
            e.Handled = true;
        }

        /// <summary>
        /// Sets WebView to null after disposing it, so IsValid reports false from then on.
        /// </summary>
        public void Dispose()
        {
            DisposeStreams();
            WebView?.Dispose();
            WebView = null;
        }

        private void ShowForm()
        {
            Show();
            Activate();
            // Turning Topmost on and then off raises the window without leaving it pinned on top.
            Topmost = true;
            Topmost = false;
            Focus();
        }
        
        /// <summary>
        /// Does nothing when the latest request gave no log file name.
        /// </summary>
        private void LogToFile(String message, String description)
        {
            if (string.IsNullOrEmpty(_logFileName))
            {
                return;
            }
            
            if (!File.Exists(_logFileName)) 
            {
                using (var sw = File.CreateText(_logFileName)) 
                { 
                    WriteText(sw, message, description); 
                }
            } 
            else 
            {
                using (var sw = File.AppendText(_logFileName))  
                {
                    WriteText(sw, message, description); 
                }            
            }
        }
        
        /// <summary>
        /// Each entry is a local timestamp, the description, the message and a blank line.
        /// </summary>
        private void WriteText(StreamWriter writer, String message, String description) 
        { 
            writer.WriteLine(DateTime.Now.ToString()); 
            writer.WriteLine(description); 
            writer.WriteLine(message); 
            writer.WriteLine(); 
            writer.Flush (); 
            writer.Close (); 
        } 
    }
}
