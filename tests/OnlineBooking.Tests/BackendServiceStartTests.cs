/*
 * Tests that starting the backend service sends a token request to the cloud API named in its
 * configuration, using a certificate added to that configuration. The test copies its own output
 * to a temporary lowercase folder, adds the certificate entry to the service's config and saves it
 * under the lowercased name. It then listens on the API's host and port and runs ServiceStarter in
 * a separate AppDomain that reads that file. The first request gets a 503, and the test checks the
 * request's path and query and that the start reports a CoreException.
 */
using System;
using System.IO;
using System.Linq;
using System.Net;
using System.Threading.Tasks;
using System.Xml.Linq;
using Rallavik.Online.OnlineBooking.Backend.Service;
using Xunit;

namespace OnlineBooking.Tests
{
    /// <summary>
    /// The service's start (BackendService.Start -> OnStart -> InitAndStart) reads the certificate that the configuration
    /// client stored in the service's configuration and asks the cloud API (ClientApiUri) for a token with it.
    /// </summary>
    public class BackendServiceStartTests
    {
        // A self-signed PFX (password "test"), Base64 as CertificateConfiguration.RawCertificate holds it.
        private const string RawPfx = "MIIGCQIBAzCCBc8GCSqGSIb3DQEHAaCCBcAEggW8MIIFuDCCArcGCSqGSIb3DQEHBqCCAqgwggKkAgEAMIICnQYJKoZIhvcNAQcBMBwGCiqGSIb3DQEMAQMwDgQI2f+DTWWohHYCAggAgIICcHhtuBRNfPNbHK11ev/THboVYDzebJvNqXq+q6/AQ+hAOGg4J4+HYq/gjEX+cERuWmPjjnTkWEPrQ3b4qyUDucJqdpp1jIh83ZtXbD2l/6pJTc0KZtpn3qjaA1Rzwp/2PdmcEMs0InVI8BDm2lXZU/NW0IclgUImruBaUufzv/gKNZNDk5hx8f3pLu/tPNf3E5VlJBjt5iGYyRj5AbkL5BD0UuvFNWrQto15N7J01QjpB79nkq8AkWRpDwP8XWgvrmiMyLAIdIMuoKIEWqY8W8z77MN3i7QCNU9QboUZECoDYHFrt71d8BORVoDvu+CM4xRv63TJTWFKWnTfRLjOtS9MYqjJjuBY3DhCD8ewfQAhYUQQuaR6eu6xF0NmFkcYC8Ei1haaiLigKGEelB3+Gtz6v/JiI2R0kH4IWGeLNSINrSru5s3PLtMqBgyYAwBCaEtdMDz6dGfprLgIVGcWqlpSdEIy00vr3n4vgIjI/vbiLIBFivIIytFLO/afp8Kpow/E/MX0RET1THo6GEkI4NeWKXXsH0XlbxcPrUiQMRhRwXxf4mbMBvRYe5pSGFVvPEpYYXk+neVLIoOn1/pypZ2wrYhb90DNKK6lM3hcY4R6KqClp4fUcxQLbYZ/OQoxFnSIjKAKYHuS9gsHn8/2COvhu2Pxx5AEM+pQFYNtoc8eNKr46ufwwxcAHzh8pCoRhfsB7K8EIOyJM7nJNnxohcTteV3OriOmcE0+1OoKH4G5tejvXsum4ac8YNhLfFJMbJMUvhdfPFY+mKNJ5IlAeIN8H6xOtCA+T+VWaOM0tba/1zpgaVM3Hbza+Y0SoYlTATCCAvkGCSqGSIb3DQEHAaCCAuoEggLmMIIC4jCCAt4GCyqGSIb3DQEMCgECoIICpjCCAqIwHAYKKoZIhvcNAQwBAzAOBAjcqlVVJBgESAICCAAEggKAW7Gbsh4MthojMSNHMsinXGDcRFVP2+eSIbRtrT8X7WZ0puF7M/dEt+G6tf2wirTaaEJAqY12AqxGRryTEVNyNz9sfcl+sUn5RoUac3rlPv4KxFyU7xpDpdHeSOTuVfxs15NkGX1viylI5DSbQvUlPCxLhiP1Fk4qDVaIHMM26f7NgoOpwSIkNvVoEMEyBHXI4lBUQRKjtAOw6n/+TozD8ytuD0wkSTG1wSW7va+mLAJZHas4eFAIskWvuvmOQGIqm3an/y3UxxyBwsqGarFU+YZ00M5MDpawhFoKuKVWK7oroKPl0+ak5WijK3pccoLxRaUQ6cQbkhT0awpjUOXIjDCLvPRI2/tMSD4+aZJ8wX9zd36a2cpB/eciT9UoIGil4zT3Z0pyeZgIiS0HiKtYhQkiet0XjQHqXth4j1x1Dl2njNMugbAkpJslLauCmBBN4lShLwaI6BVuremjsZtPjEbFg0nIQ/7NWxtwlPUk7PjmO0DdFEz2866GuYy3La0moMqaKB8qk2XyKPpKEI3lnDny/iXVc/Z3HpPq1MycQGr9NbSvY7wQD4JdyFlOwIDL6iuH1Mj6c7SlmWObuSz6xfpwAY5jO+jJ84Fx44LrecJyu5N1cKweDAvi7RXAWawP0AxGnAIFNw/DkZdQCyo8DjDbNvRk9FtCxCGLelfxYHF4vXYuIPkjR5otPcZ5yJWXarTOTIOgqOiSM7D+a2QVB80Izuqq/K+AFPmn8FFLbna4G9b/6qTsXTrt9kTlBdeE2NQ37L24NZBVLQPgRCws57FwvlTHV0ZJOzHEXbISXXyMKBhrlPxxCVL50aO28bCh+0ejzn+377WTqpSEseUyOTElMCMGCSqGSIb3DQEJFTEWBBSCVGOvTkRpCYmDyd2zTvmCFeGGWDAxMCEwCQYFKw4DAhoFAAQUb4WguIRGH8CwtIcoXZ0Ql5yk2LoECGfSyy81SkcuAgIIAA==";

        [Fact]
        public void The_start_asks_the_cloud_api_for_a_token_with_the_configured_certificate_and_account()
        {
            // ConfigurationHandler opens the lowercased path of the service's .exe.config, so the service runs from a
            // lowercase folder, in a domain of its own that reads the same file as its app.config.
            var dir = Path.Combine(Path.GetTempPath(), "backendservicestart" + Guid.NewGuid().ToString("N"));
            // A fresh folder per run, so runs never share or overwrite each other's copies.
            Directory.CreateDirectory(dir);
            // Every file of the test's base directory is copied, so the new domain finds the
            // service assembly and its dependencies beside the config.
            foreach (var file in Directory.GetFiles(AppDomain.CurrentDomain.BaseDirectory))
                File.Copy(file, Path.Combine(dir, Path.GetFileName(file)));
            var config = XDocument.Load(Path.Combine(dir, "Rallavik.Online.OnlineBooking.Backend.Service.exe.config"));
            config.Root.Element("ServiceConfiguration").Element("Certificates").Add(new XElement("add",
                new XAttribute("RawCertificate", RawPfx), new XAttribute("Thumbprint", "824A32D0341C275C3F9D3A82003C86F4D9AF8757"), new XAttribute("Password", "test")));
            // The mixed-case copy stays in the folder; the new domain is pointed at this
            // lowercased file.
            var configPath = Path.Combine(dir, "rallavik.online.onlinebooking.backend.service.exe.config");
            config.Save(configPath);
            // The API base comes from the "add" entry whose key is ClientApiUri; First throws if
            // the config has none.
            var api = new Uri(config.Descendants("add").First(a => (string)a.Attribute("key") == "ClientApiUri").Attribute("value").Value);

            var listener = new HttpListener();
            // The prefix is only scheme, host and port, so a request to any path under the API
            // reaches this listener.
            listener.Prefixes.Add(api.GetLeftPart(UriPartial.Authority) + "/");
            listener.Start();
            // Created before the try so that the finally block can always unload it.
            var domain = AppDomain.CreateDomain("service", null, new AppDomainSetup { ApplicationBase = dir, ConfigurationFile = configPath });
            try
            {
                // Takes the first request that reaches the listener; it is waited on below while
                // the service runs.
                var request = listener.GetContextAsync();
                // ServiceStarter derives from MarshalByRefObject, so this is a proxy and Start
                // executes inside the service's domain.
                var starter = (ServiceStarter)domain.CreateInstanceAndUnwrap(typeof(ServiceStarter).Assembly.FullName, typeof(ServiceStarter).FullName);
                // Start blocks until the token call fails, so it runs on a pool thread while this
                // thread answers the request.
                var start = Task.Run(() => starter.Start());
                Assert.True(request.Wait(60000), "no request reached the cloud API");

                var url = request.Result.Request.Url;
                // Refusing the token request is what ends the start.
                request.Result.Response.StatusCode = 503;
                request.Result.Response.Close();
                Assert.Equal(api.AbsolutePath + "authentication/backend/token", url.AbsolutePath);
                Assert.Equal("?thumbprint=824A32D0341C275C3F9D3A82003C86F4D9AF8757&accountId=00000000000000000000000000000001", url.Query);
                // The start ends at the refused token (run once: the failure reaches the caller, no retry).
                Assert.StartsWith("CoreException", start.Result);
            }
            finally
            {
                // The domain loaded assemblies from the folder, so it is unloaded before the
                // folder is deleted.
                listener.Stop();
                AppDomain.Unload(domain);
                Directory.Delete(dir, true);
            }
        }
    }

    /// <summary>
    /// Runs the service's start in whichever domain it was created in and reports the result as a
    /// string.
    /// </summary>
    public class ServiceStarter : MarshalByRefObject
    {
        public string Start()
        {
            try
            {
                // runOnce makes the start end after a single attempt instead of retrying.
                new BackendService().Start(runOnce: true);
                return null;
            }
            catch (Exception e)
            {
                // "TypeName: message", which the test matches with StartsWith("CoreException").
                return e.GetType().Name + ": " + e.Message;
            }
        }
    }
}
