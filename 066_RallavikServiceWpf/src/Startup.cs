/*
 * Registers the services and the request pipeline for the embedded web host. ConfigureServices
 * wires controllers, SignalR, printing, scanning, X-ray and smart-card PKI services. It also sets
 * up typed terminal HttpClients with per-client timeouts, handlers and a fallback policy, and a
 * shared registry of named resilience pipelines. Configure orders logging, routing, CORS,
 * localization, exception handling and authorization, then maps three SignalR hubs and the
 * controllers.
 */
using System;
using System.Net.Http;
using System.Net.Http.Headers;
using Microsoft.AspNetCore.Builder;
using Microsoft.AspNetCore.Hosting;
using Microsoft.Extensions.Configuration;
using Microsoft.Extensions.DependencyInjection;
using Microsoft.Extensions.Hosting;
using Microsoft.IdentityModel.Tokens;
using Rallavik.Service.ApplicationServices.Features.Printer.Interfaces;
using Rallavik.Service.ApplicationServices.Interfaces;
using Rallavik.Service.Domain.Features.Pki;
using Rallavik.Service.Infrastructure;
using Rallavik.Service.Infrastructure.PayTerminals;
using Rallavik.Service.Infrastructure.Printer;
using Rallavik.Service.Infrastructure.Xray;
using Rallavik.Service.Infrastructure.Xray.Apps;
using Rallavik.Service.Infrastructure.Pki;
using Rallavik.Service.Wpf.Extensions;
using Polly;
using Polly.Extensions.Http;
using Polly.Registry;
using Rallavik.Service.Infrastructure.PayTerminals.Nexo;
using Rallavik.Service.Infrastructure.Xray.Apps.Trios;
using Rallavik.Service.ApplicationServices.Features.PayTerminals;
using Rallavik.Windows.Utilities;
using Serilog;

namespace Rallavik.Service.Wpf;

public class Startup
{
    public void ConfigureServices(IServiceCollection services)
    {
       
        // Turns off Microsoft.IdentityModel's caching of signature providers for the whole
        // process, so each signing or validation gets a fresh provider.
        CryptoProviderFactory.Default.CacheSignatureProviders = false;

        services.AddCors(options =>
        {
            options.AddDefaultPolicy(
                builder =>
                {
                    // Any origin is echoed back with credentials allowed. SetIsOriginAllowed is
                    // used because ASP.NET Core refuses AllowAnyOrigin combined with
                    // AllowCredentials.
                    builder.AllowAnyHeader()
                        .AllowAnyMethod()
                        .AllowCredentials()
                        .SetIsOriginAllowed(_ => true);
                });
        });

        services.AddSignalR();
        services.AddControllers();
        
        services.AddScoped<IPrintService, SpirePdfService>();
        
        services.AddScoped<IXrayAppFactory, XRayAppFactory>();
        services.AddScoped<IXrayFactory, Infrastructure.Xray.XRayFactory>();
        
        services.AddTransient<TriosHttpHandler>();
        // Trios calls send a User-Agent built from a fixed product token and the running
        // VersionService version, and they go through the transient TriosHttpHandler as their
        // primary handler.
        services.AddHttpClient<TriosClient>((sp, client) =>
            {
                client.DefaultRequestHeaders.UserAgent.Add(
                    new ProductInfoHeaderValue("OpusCloud.pms", VersionService.Version.ToString()));
            })
            .ConfigurePrimaryHttpMessageHandler(sp =>
            {
                return sp.GetRequiredService<TriosHttpHandler>();
            });
        
        // We need PC/SC reader for connecting to Windows smart card reader. 
        services.AddSingleton<ISmartCardReader, PcScReader>();
        services.AddScoped<INetIdService, NetIdService>(); // singleton can't be used here

        services.AddScoped<IScanService, VintasoftScanService>();
        services.AddScoped<IPayTerminalFactory, PayTerminalFactory>();
        services.AddTransient<PayTerminalsHttpHandler>();
        services.AddHttpClient<BelrirexPayTerminal>((sp, client) =>
            {
                var configuration = sp.GetRequiredService<IConfiguration>();
                // PaymentTerminals:HttpTimeout is in milliseconds, so 30000 gives 30 s. A missing
                // key reads as 0, which HttpClient does not accept as a timeout.
                client.Timeout = TimeSpan.FromMilliseconds(configuration.GetValue<int>("PaymentTerminals:HttpTimeout"));
            })
            .ConfigurePrimaryHttpMessageHandler(sp =>
            {
                // The handler is transient, so Configure("Belrirex") affects only the fresh
                // instance built for this client; the next terminal client gets its own
                // unconfigured instance.
                var handler = sp.GetRequiredService<PayTerminalsHttpHandler>();
                handler.Configure("Belrirex");
                return handler;
            })
            .AddPolicyHandler(LocalTerminalPolicy.Fallback);

        services.AddSingleton<PayTerminalConnectionAdapter>();
        
        services.AddHttpClient<SwedbankPayTerminal>((sp, client) =>
            {
                var configuration = sp.GetRequiredService<IConfiguration>();
                client.Timeout = TimeSpan.FromMilliseconds(configuration.GetValue<int>("PaymentTerminals:HttpTimeout"));
            })
            .ConfigurePrimaryHttpMessageHandler(sp =>
            {
                return sp.GetRequiredService<PayTerminalsHttpHandler>();
            })
            .AddPolicyHandler(LocalTerminalPolicy.Fallback);

        services.AddSingleton(provider =>
        {
            // Builders run lazily, on the first pipeline request for their key. Consumers must use
            // exactly nexo-request or belrirex-request together with the matching result type.
            var registry = new ResiliencePipelineRegistry<string>();
            
            registry.TryAddBuilder<SaleToPOIResponse>("nexo-request", (builder, _) =>
            {
                var configuration = provider.GetRequiredService<IConfiguration>();
                NexoRetryPolicy.AddFallback(builder, configuration);
            });
            
            registry.TryAddBuilder<HttpResponseMessage>("belrirex-request", (builder, _) =>
            {
                var configuration = provider.GetRequiredService<IConfiguration>();
                BelrirexRetryPolicy.AddFallback(builder, configuration);
            });

            return registry;
        });
    }

    public void Configure(IApplicationBuilder app, IWebHostEnvironment env)
    {
        if (env.IsDevelopment())
        {
            app.UseDeveloperExceptionPage();
        }

        app.UseSerilogRequestLogging();
        app.UseRouting();
        app.UseCors();
        // Localization is registered ahead of ExceptionHandlingMiddleware, so exceptions raised
        // while setting the culture or country bypass that JSON error handling.
        app.UseMiddleware<LocalizationMiddleware>();
        app.UseMiddleware<ExceptionHandlingMiddleware>();
        app.UseAuthorization();

        app.UseEndpoints(endpoints =>
        {
            // SignalR - requires .UseCors() for preflight requests
            endpoints.MapHub<PkiReaderHub>("/pkiHub");
            endpoints.MapHub<PayTerminalHub>("/payTerminalHub", options =>
            {
                // CloseTimeout is how long the WebSocket transport waits for a graceful close
                // before it ends the connection.
                options.WebSockets.CloseTimeout = new TimeSpan(0, 0, 30); // 30 seconds
            });
            endpoints.MapHub<CloudConnectHub>("/ccHub");

            // Controllers
            endpoints.MapControllers();
        });
    }
}
