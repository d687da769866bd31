/*
 * Reads the web application's settings once, in static initializers that run in textual order when
 * the class is first touched. GetAppSetting and GetConnectionString use Azure role configuration
 * when a role is available, else the config file, and throw on absent values. Any exception here
 * surfaces as a TypeInitializationException on first access.
 */
using Microsoft.WindowsAzure.ServiceRuntime;
using System;
using System.Configuration;
using System.IO;
using System.Runtime.CompilerServices;

namespace BELSAVEL.WebApplication.Shared {
  public static class OpusWebConfiguration {

    /// <summary>
    /// CallerMemberName makes the key default to the caller's name, so the Environment initializer
    /// looks up a setting named Environment.
    /// </summary>
    public static string GetAppSetting([CallerMemberName] string settingName = "") {
      var value = RoleEnvironment.IsAvailable
        ? RoleEnvironment.GetConfigurationSettingValue(settingName)
        : ConfigurationManager.AppSettings[settingName];

      if(value == null) {
        throw new ConfigurationErrorsException($"Application setting {settingName} is missing.");
      }
      return value;
    }

    /// <summary>
    /// Under a role this is read as a plain setting; locally, ?. turns an absent entry into null so
    /// it reaches the error below.
    /// </summary>
    public static string GetConnectionString([CallerMemberName] string connectionStringName = "") {
      var value = RoleEnvironment.IsAvailable
        ? RoleEnvironment.GetConfigurationSettingValue(connectionStringName)
        : ConfigurationManager.ConnectionStrings[connectionStringName]?.ConnectionString;

      if(value == null) {
        throw new ConfigurationErrorsException($"Connection string {connectionStringName} is missing.");
      }
      return value;
    }

    /// <summary>
    /// Read straight from the config file, with no role lookup or missing check; later initializers
    /// use it, so it must stay first.
    /// </summary>
    public static string BaseMediaUri { get; } = ConfigurationManager.AppSettings["DefaultMediaUri"];
    public static string DefaultMediaPath { get; } = $"{BaseMediaUri}media/";
    /// <summary>
    /// Doubled braces leave placeholders for string.Format: with BaseMediaUri "m/", this is
    /// "m/{0}/" and FilePath "m/{0}/{1}".
    /// </summary>
    public static string MediaPath { get; } = $"{BaseMediaUri}{{0}}/";
    public static string FilePath { get; } = $"{BaseMediaUri}{{0}}/{{1}}";
    public static string Environment { get; } = GetAppSetting();
    /// <summary>
    /// An absent entry throws during type initialization, not as ConfigurationErrorsException.
    /// </summary>
    public static string OnlineBookingConnectionString { get; } = ConfigurationManager.ConnectionStrings["OnlineBookingConnectionString"].ConnectionString;
    public static string DataConnectionString { get; } = GetConnectionString();

    public static string SASServiceBusNamespace { get; } = GetAppSetting("SAS_ServiceBus_Namespace");
    public static string SasFallbackServiceBusNamespace { get; } = GetAppSetting("SAS_Fallback_ServiceBus_Namespace");

    public static string ServiceBusNamespaceConnectionString { get; } = GetConnectionString();
    public static string ServiceBusNamespaceDefaultPolicy { get; } = GetConnectionString();
    public static string ServiceBusNamespaceDefaultPolicyKey { get; } = GetConnectionString();

    public static string FallbackServiceBusNamespaceConnectionString { get; } = GetConnectionString();
    public static string FallbackServiceBusNamespaceDefaultPolicy { get; } = GetConnectionString();
    public static string FallbackServiceBusNamespaceDefaultPolicyKey { get; } = GetConnectionString();

    /// <summary>
    /// The setting holds seconds: "3600" gives one hour.
    /// </summary>
    public static TimeSpan AuthTokenLifetime { get; } = TimeSpan.FromSeconds(double.Parse(GetAppSetting()));

    public static string HelseNorgeApiBaseUrl { get; } = GetAppSetting();
    /// <summary>
    /// With a base of "b/", Path.Combine yields "b/timeavtaler/api/v1/".
    /// </summary>
    public static string HelseNorgeBookingApiUrl { get; } = Path.Combine(HelseNorgeApiBaseUrl, "timeavtaler/api/v1/");
    public static string HelseNorgeAuthenticationApiUrl { get; } = Path.Combine(HelseNorgeApiBaseUrl, "sts/token");
    public static string HelseNorgeCertificateChainUrl { get; } = GetAppSetting();

    public static string ClientId { get; } = ConfigurationManager.AppSettings["ClientId"];
    public static string HelseNorgeClientSecret { get; } = GetAppSetting();

    public static string ReCaptchaSecretKey { get; } = ConfigurationManager.AppSettings["ReCaptchaSecretKey"];

    public static string AdminPassword { get; } = ConfigurationManager.AppSettings["CreateAccountPassword"];
    public static bool UseDummyAuth { get; } = bool.Parse(ConfigurationManager.AppSettings["UseDummyAuth"]);
    public static int AuthSessionDuration { get; } = int.Parse(ConfigurationManager.AppSettings["AUTH_SESSION_DURATION"]);

    public static string AdminEmailAddress { get; } = ConfigurationManager.AppSettings["OpusAdminEmail"];

    public static string EmailApiKey { get; } = ConfigurationManager.AppSettings["EmailApiKey"];



    /// <summary>
    /// Has its own initializer, so these are read only when Telemetry is first used.
    /// </summary>
    public static class Telemetry {
      public static bool UseApplicationInsights { get; } = bool.Parse(GetAppSetting("UseApplicationInsights") ?? "true");
      public static string AiInstrumentationKey { get; } = GetAppSetting();
    }
  }

}
