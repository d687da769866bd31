/*
 * Starts and controls a separate local viewer process and talks to it over two named pipes whose
 * names both end in the controller's PipeGUID. Outgoing commands go through TrySend, which
 * connects as a client to the viewer's pipe, writes one JSON line and reads one JSON line back.
 * Incoming notices arrive through RunServer, a loop on its own pipe that hands refreshed codes and
 * tickets to the SfmController or clears them on errors. Login must run first: it stores the
 * settings and screen size that GetOpenPortalJson later reads. EndViewer sends stop, kills the
 * process and cancels the RunServer token.
 */
using Newtonsoft.Json;
using OPUS.BusinessLogic.Enums;
using System;
using System.Configuration;
using System.Diagnostics;
using System.IO;
using System.IO.Pipes;
using System.Text;
using System.Threading;

namespace OPUS.BusinessLogic.Controllers
{
    public class SfmViewerController
    {
        /// <summary>
        /// Null when no viewer is running; KillViewer disposes it and sets it back to null, which
        /// HasActiveProcess relies on.
        /// </summary>
        private Process _process;
        /// <summary>
        /// Token handed in by RunServer; KillViewer cancels it so the server loop stops after the
        /// current connection.
        /// </summary>
        private CancellationTokenSource _cancellationToken;
        /// <summary>
        /// Snapshot of the settings from the last Login, read by GetOpenPortalJson for every start
        /// request.
        /// </summary>
        private SfmController.SFMSettings _settings;
        private SfmController _sfmController;
        private int _screenWidth;
        private int _screenHeight;
        /// <summary>
        /// Resolved once in the constructor, then sent to the viewer as UserDataFolder and used by
        /// SanitizeTempFolder as the root of the profile folders.
        /// </summary>
        private readonly string _userDataForlder;


        public SfmViewerController(SfmController sfmController)
        {
            _sfmController = sfmController;
            _userDataForlder = GetUserDataFolder();
        }

        public bool HasActiveProcess()
        {
            return _process != null;
        }

        /// <summary>
        /// Returns the login code on success, "cancel" or the viewer's error command on failure, or
        /// null if the viewer sent no reply line; on success it also writes the adjusted SfmUrl
        /// back into the caller's settings.
        /// </summary>
        public string Login(ref SfmController.SFMSettings settings, IntPtr containerHandle, int screenWidth, int screenHeight)
        {
            _settings = settings;
            _screenWidth = screenWidth;
            _screenHeight = screenHeight;

            // Only one viewer at a time: an earlier process is stopped and killed before a new one
            // starts.
            if (HasActiveProcess())
            {
                EndViewer();
            }

            // The viewer gets the host window handle and the pipe GUID as two space-separated
            // command-line arguments.
            var jsonArgument = containerHandle.ToString() + " " + settings.PipeGUID.ToString();
            _process = Process.Start("Opus.SfmLocalViewer.exe", jsonArgument);

            // Opening with an empty patient id and SFMPortal.None makes the portal field an empty
            // string.
            var startData = GetOpenPortalJson("", SFMPortal.None, _sfmController.BusinessName);

            var startDataResult = TrySend(startData);

            // TrySend returns "{}" on connection errors, so this branch only covers a null reply,
            // when the pipe closed before a line arrived.
            if (string.IsNullOrEmpty(startDataResult))
            {
                EndViewer();

                return null;
            }

            var serverExitResponse = JsonConvert.DeserializeObject<Response>(startDataResult);
            // A "{}" reply from a failed send deserializes with a null Command and ends up here as
            // "cancel".
            if (serverExitResponse.Command == null || serverExitResponse.Command == "cancel")
            {
                EndViewer();

                return "cancel";
            }

            if (serverExitResponse.Command == "loginError" || serverExitResponse.Command == "loginTimeout")
            {
                EndViewer();

                return serverExitResponse.Command;
            }            

            // Only a successful login reaches this point, so SfmUrl comes from the viewer's reply.
            settings.SfmUrl = GetSfmUrl(serverExitResponse.SfmUrl);
            _settings = settings;
            return serverExitResponse.Code;
        }

        private string GetSfmUrl(string sfmUrl)
        {            
            var sfmUri = new Uri(sfmUrl);
            var hostName = sfmUri.Host;
            var separatorIndex = hostName.IndexOf('.');
            if (separatorIndex != -1 && separatorIndex < hostName.Length - 1)
            {
                var cleanedHostName = hostName.Substring(separatorIndex + 1);
                var builder = new UriBuilder(sfmUri);
                builder.Host = cleanedHostName;
                return builder.Uri.ToString();
            }

            return sfmUrl;
        }

        /// <summary>
        /// Builds the start command from the stored settings, the screen size and the given patient
        /// and portal. The JSON keys come from the attributes on StartRequest.
        /// </summary>
        public string GetOpenPortalJson(string patientID, SFMPortal portal, string windowTitle, bool hide = false)
        {
            var portalName = GetPortalName(portal);                     

            var startData = new StartRequest
            {
                Url = _settings.Url,                
                SfmId = _settings.SfmId,
                Configuration = _settings.HealthIdConfig,
                Portal = portalName,
                PatientId = patientID,
                WindowTitle = windowTitle,
                Hide = hide,
                ScreenWidth = _screenWidth,
                ScreenHeight = _screenHeight,                
                OrganizationNumber = _settings.OrganizationNumber,
                PointOfCare = _settings.PointOfCare,                
                UserAgent = _settings.UserAgent,                               
                LogFileName = _sfmController.GetLogFileNameViewer(),
                UserDataFolder = _userDataForlder
            };

            return JsonConvert.SerializeObject(startData);
        }

        /// <summary>
        /// Maps the enum to the portal string the viewer expects; None and any other value give an
        /// empty string.
        /// </summary>
        private string GetPortalName(SFMPortal portal)
        {
            switch (portal)
            {
                case SFMPortal.Patient:
                    return "PATIENTPORTAL";
                case SFMPortal.Enterprise:
                    return "ENTERPRISEPORTAL";
                case SFMPortal.HealthCare:
                    return "HEALTHCAREPORTAL";
                default:
                    return "";
            }
        }

        /// <summary>
        /// Only asks the viewer to stop. Its reply is ignored, and the process itself is ended in
        /// KillViewer.
        /// </summary>
        private void StopViewer()
        {
            var data = new StopRequest();

            var json = JsonConvert.SerializeObject(data);
            TrySend(json);
        }

        /// <summary>
        /// The viewer's reply is discarded, so a failed send is not seen by the caller.
        /// </summary>
        public void HideViewer()
        {
            var data = new HideRequest();

            var json = JsonConvert.SerializeObject(data);

            TrySend(json);

        }

        public void BringToFrontViewer()
        {
            var data = new FrontRequest();

            var json = JsonConvert.SerializeObject(data);

            TrySend(json);

        }

        /// <summary>
        /// Stop comes before kill so the viewer can still receive the command over its pipe.
        /// </summary>
        public void EndViewer()
        {
            StopViewer();
            KillViewer();
        }

        /// <summary>
        /// Serves one connection at a time and reads a single JSON line from each. The token is
        /// only checked between connections, and any exception from waiting or reading ends the
        /// loop. The result is "cancel" in every case.
        /// </summary>
        public string RunServer(CancellationTokenSource cancellationToken)
        {
            _cancellationToken = cancellationToken;
            while (!_cancellationToken.IsCancellationRequested)
            {
                // A new server instance is made for each connection and disposed after one
                // message. The name prefix differs from the "v7-SFM" pipe that TrySend connects
                // to, so the two directions use separate pipes.
                var pipeServer = new NamedPipeServerStream("SFM-v7" + _sfmController.PipeGUID.ToString(), PipeDirection.InOut, -1, PipeTransmissionMode.Byte, PipeOptions.Asynchronous);
                
                try
                {
                    pipeServer.WaitForConnection();

                    using (pipeServer)
                    using (var reader = new StreamReader(pipeServer, Encoding.UTF8))                    
                    {
                        var line = reader.ReadLine();
                        if (string.IsNullOrWhiteSpace(line))
                        {
                            // Skipping an empty line still disposes the pipe and reader through
                            // the using blocks.
                            continue;
                        }

                        var Response = JsonConvert.DeserializeObject<Response>(line);
                        // "refresh" passes the new code and patient ticket to the controller.
                        // "login" and "close" are accepted without action, and any other command
                        // containing "error" clears both the token and the patient ticket.
                        switch (Response.Command)
                        {
                            case "refresh":
                                _sfmController.SetToken(Response.Code);
                                _sfmController.SetRefreshedPatientTicket(Response.PatientTicket);
                                break;
                            case "login":
                                break;
                            case "close":
                                break;
                            default:                                
                                if (!string.IsNullOrEmpty(Response.Command) && Response.Command.Contains("error")) 
                                {
                                    _sfmController.ResetToken();
                                    _sfmController.ResetPatientTicket();
                                }
                                break;
                        }
                    }
                }
                catch (OperationCanceledException)
                {
                    pipeServer.Dispose();
                    break;
                }
                catch (Exception)
                {
                    pipeServer.Dispose();
                    break;
                }

            }
            return "cancel";
        }

        /// <summary>
        /// Opens a fresh client connection per call, sends one line and waits for one reply line.
        /// On timeout, I/O or other errors it logs to the console and returns "{}" instead of null.
        /// </summary>
        public string TrySend(string json)
        {
            try
            {
                using (var client = new NamedPipeClientStream(".", "v7-SFM" + _sfmController.PipeGUID.ToString(), PipeDirection.InOut))
                {                    

                    Console.WriteLine("Connecting to server...");
                    // Waits at most 2000 ms for the viewer's pipe; after that a TimeoutException
                    // is caught below.
                    client.Connect(2000);

                    // AutoFlush makes the line go out right away, before the blocking read of the
                    // reply.
                    var writer = new StreamWriter(client, Encoding.UTF8) { AutoFlush = true };
                    writer.WriteLine(json);

                    var reader = new StreamReader(client, Encoding.UTF8);
                    string response = reader.ReadLine();

                    return response;
                }
            }            
            catch (TimeoutException)
            {                
                Console.WriteLine("Failed to connect: timeout.");
            }
            catch (IOException ioex)
            {
                Console.WriteLine("IO Error: " + ioex.Message);
            }
            catch (Exception ex)
            {
                Console.WriteLine("Error: " + ex.Message);
            }

            // An empty JSON object, so callers can still deserialize a Response, though all its
            // fields are null.
            return "{}";
        }

        /// <summary>
        /// Errors from Kill or Cancel are swallowed, and the finally block always disposes the
        /// process and clears the field, so a later Login starts clean.
        /// </summary>
        private void KillViewer()
        {
            if (_process == null)
            {
                return;
            }

            try
            {
                if (!_process.HasExited)
                {
                    _process.Kill();                    
                }
                _cancellationToken.Cancel();
            }
            catch
            {
            }
            finally
            {
                _process.Dispose();
                _process = null;
            }                           
        }

        /// <summary>
        /// First deletes this instance's WebView2 profile folder, then any profile folder made more
        /// than three days ago. If the first delete throws, for example because the folder is
        /// missing, the outer catch also skips the sweep.
        /// </summary>
        public void SanitizeTempFolder()
        {
            try
            {
                var baseFolder = Path.Combine(_userDataForlder, "EBWebView");
                Directory.Delete(Path.Combine(baseFolder, "WV2Profile_sfm_" + _sfmController.PipeGUID), true);

                // Delete all sfm profiles (possibly > crashed applications) older than 3 days.
                var sfmFolders = Directory.GetDirectories(baseFolder, "WV2Profile_sfm_*", SearchOption.TopDirectoryOnly);
                foreach(var sfmFolder in sfmFolders)
                {
                    var folderData = new DirectoryInfo(sfmFolder);
                    if (folderData.CreationTime < DateTime.Now.AddDays(-3))
                    {
                        try
                        {
                            Directory.Delete(sfmFolder, true);
                        }
                        catch
                        {
                            // We don't care if this fails.
                        }
                    }
                }
            }
            catch
            {
                // Was not able to clean up previous profile, this is not really a problem.
            }
        }

        /// <summary>
        /// Uses the viewer's TempFolder app setting when it names an existing folder; an empty,
        /// missing or non-existent value falls back to the TEMP environment variable.
        /// </summary>
        private string GetUserDataFolder()
        {
            var config = ConfigurationManager.OpenMappedExeConfiguration(
            new ExeConfigurationFileMap { ExeConfigFilename = "Opus.SfmLocalViewer.exe.config" },
            ConfigurationUserLevel.None);

            var sfmFolder = "";
            var sfmFolderSetting = config.AppSettings.Settings["TempFolder"];

            if (sfmFolderSetting != null)
            {
                sfmFolder = sfmFolderSetting.Value;
            }

            if (!string.IsNullOrEmpty(sfmFolder) && Directory.Exists(sfmFolder))
            {
                return sfmFolder;
            }

            // User name will also be part of the path, so this is needed to split profiles between users.
            return Environment.GetEnvironmentVariable("TEMP");
        }

        #region Request/Response
        /// <summary>
        /// Base for the commands sent to the viewer; each subclass sets its fixed command string in
        /// its constructor.
        /// </summary>
        internal abstract class Request
        {
            [JsonProperty("command")]
            public string Command { get; set; }
        }

        internal class StartRequest : Request
        {
            public StartRequest()
            {
                Command = "start";
            }

            [JsonProperty("url")]
            public string Url { get; set; }

            /// <summary>
            /// The JSON key differs from the property name, so renaming either side changes what
            /// the viewer receives.
            /// </summary>
            [JsonProperty("HelseIDConfig")]
            public string Configuration { get; set; }

            [JsonProperty("PatientId")]
            public string PatientId { get; set; }

            [JsonProperty("SFMId")]
            public string SfmId { get; set; }

            [JsonProperty("Portal")]
            public string Portal { get; set; }
            
            [JsonProperty("WindowTitle")]
            public string WindowTitle { get; set; }

            [JsonProperty("Hide")]
            public bool Hide { get; set; }

            [JsonProperty("ScreenWidth")]
            public int ScreenWidth { get; set; }

            [JsonProperty("ScreenHeight")]
            public int ScreenHeight { get; set; }

            [JsonProperty("OrganizationNumber")]
            public string OrganizationNumber { get; set; }

            [JsonProperty("PointOfCare")]
            public string PointOfCare { get; set; }

            [JsonProperty("UserAgent")]
            public string UserAgent { get; set; }
            
            [JsonProperty("LogFileName")]
            public string LogFileName { get; set; }

            [JsonProperty("UserDataFolder")]
            public string UserDataFolder { get; set; }
        }

        internal class StopRequest : Request
        {
            public StopRequest()
            {
                Command = "stop";
            }
        }

        internal class HideRequest : Request
        {
            public HideRequest()
            {
                Command = "hide";
            }
        }

        internal class FrontRequest : Request
        {
            public FrontRequest()
            {
                Command = "front";
            }            
        }

        /// <summary>
        /// Shape of every line the viewer sends, both replies to TrySend and notices read by
        /// RunServer; fields not present in a message stay null.
        /// </summary>
        internal class Response
        {
            [JsonProperty("command")]
            public string Command { get; set; }

            [JsonProperty("code")]
            public string Code { get; set; }

            [JsonProperty("patientTicket")]
            public string PatientTicket { get; set; }

            [JsonProperty("refreshToken")]
            public string RefreshToken { get; set; }

            [JsonProperty("sfmUrl")]
            public string SfmUrl { get; set; }
        }
        #endregion
    }
}
