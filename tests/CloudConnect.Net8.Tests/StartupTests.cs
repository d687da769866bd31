/*
 * Starts the app's web host as a generic host with Startup, Serilog and Kestrel on loopback port
 * 0, reads back the port the server took, and sends real HTTP requests to it. Controllers are
 * found through an application part that lists only those app-assembly types that load, so the
 * host starts even where the WPF base types are missing. One test reads the machine name from the
 * computer endpoint. The other posts a base64 message head to pki/signMessage and expects the
 * failure answer for a missing signing certificate.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net.Http;
using System.Reflection;
using System.Text;
using System.Threading.Tasks;
using Microsoft.AspNetCore.Hosting;
using Microsoft.AspNetCore.Hosting.Server;
using Microsoft.AspNetCore.Hosting.Server.Features;
using Microsoft.AspNetCore.Mvc.ApplicationParts;
using Microsoft.Extensions.DependencyInjection;
using Microsoft.Extensions.Hosting;
using Newtonsoft.Json.Linq;
using Rallavik.Service.Wpf;
using Serilog;
using Xunit;

namespace CloudConnect.Tests;

/// <summary>
/// The tray app's local web API as App.TryStartWebHost builds it (default host, Startup, Serilog), on Kestrel at a
/// free loopback port in this process.
/// </summary>
public class StartupTests
{
    /// <summary>The app assembly's types but its WPF ones (App, MainWindow), whose base types this machine lacks.</summary>
    private sealed class LoadableTypesPart : ApplicationPart, IApplicationPartTypeProvider
    {
        /// <summary>
        /// Uses the same name as the default part it replaces, and StartAsync finds that default
        /// part by this name.
        /// </summary>
        public override string Name => typeof(Startup).Assembly.GetName().Name;

        public IEnumerable<TypeInfo> Types
        {
            get
            {
                // DefinedTypes throws ReflectionTypeLoadException when some types cannot load. The
                // exception's Types array holds null for those types, so the filter keeps the ones
                // that did load, and controllers among them are still found.
                try { return typeof(Startup).Assembly.DefinedTypes; }
                catch (ReflectionTypeLoadException e) { return e.Types.Where(t => t != null).Select(t => t.GetTypeInfo()); }
            }
        }
    }

    private static async Task<(IHost Host, HttpClient Client)> StartAsync()
    {
        var host = Host.CreateDefaultBuilder()
            .ConfigureWebHostDefaults(web => web.UseStartup<Startup>().UseUrls("http://127.0.0.1:0")
                .ConfigureServices(services => services.AddControllers().ConfigureApplicationPartManager(parts =>
                {
                    // Single throws unless the app assembly's part is present exactly once.
                    // Removing it stops MVC from scanning the types that fail to load.
                    parts.ApplicationParts.Remove(parts.ApplicationParts.Single(p => p.Name == typeof(Startup).Assembly.GetName().Name));
                    parts.ApplicationParts.Add(new LoadableTypesPart());
                })))
            .UseSerilog()
            .Build();
        await host.StartAsync();
        // Port 0 lets Kestrel pick a free port, so the real address has to be read from the server
        // after StartAsync. Single expects exactly one bound address.
        var address = host.Services.GetRequiredService<IServer>().Features.Get<IServerAddressesFeature>().Addresses.Single();
        return (host, new HttpClient { BaseAddress = new Uri(address) });
    }

    [Fact]
    public async Task The_local_api_answers_the_computer_request_with_this_machine_name()
    {
        var (host, client) = await StartAsync();
        using (host)
        using (client)
        {
            // The path is relative to BaseAddress, so this is a GET on /computer at the chosen
            // port.
            var answer = await client.GetStringAsync("computer");

            Assert.Equal(Environment.MachineName, (string)JToken.Parse(answer)["name"]);
        }
    }

    /// <summary>NetIdService (registered by Startup) reads the message head, then looks for the signing certificate.</summary>
    [Fact]
    public async Task Signing_a_message_with_no_signing_certificate_in_the_store_answers_failure_with_the_reason()
    {
        var (host, client) = await StartAsync();
        using (host)
        using (client)
        {
            var message = Encoding.UTF8.GetBytes("<MsgHead xmlns=\"http://www.kith.no/xmlstds/msghead/2006-05-24\"><MsgInfo/></MsgHead>");
            // The message goes as base64 text in the "message" field of a JSON body.
            var response = await client.PostAsync("pki/signMessage",
                new StringContent(new JObject { ["message"] = Convert.ToBase64String(message) }.ToString(), Encoding.UTF8, "application/json"));

            var answer = JToken.Parse(await response.Content.ReadAsStringAsync());
            Assert.Equal("FAILURE", (string)answer["status"]);
            Assert.Equal("No SignCert found in the user's certificate store.", (string)answer["errorMessage"]);
        }
    }
}
