using System;
using System.Configuration;
using System.Runtime.CompilerServices;

namespace BELSAVEL.DesktopApplication.Configuration {
  /// <summary>
  /// Settings of the desktop-side programs (the online booking backend service and its clients), read from the
  /// program's own configuration file. Callers name it OpusDesktopAppConfiguration or RallavikDesktopAppConfiguration;
  /// both names read the same settings.
  /// </summary>
  public class OpusDesktopAppConfiguration {
    protected OpusDesktopAppConfiguration() {
    }

    /// <summary>
    /// As in OpusWebConfiguration, a property's name is its setting key, and a missing setting throws.
    /// </summary>
    public static string GetAppSetting([CallerMemberName] string settingName = "") {
      var value = ConfigurationManager.AppSettings[settingName];
      if(value == null) {
        throw new ConfigurationErrorsException($"Application setting {settingName} is missing.");
      }
      return value;
    }

    public static string Environment => GetAppSetting();
    public static string ClientApiUri => GetAppSetting();
    public static string ClientV2ApiUri => GetAppSetting();
    public static string AdminApiUri => GetAppSetting();

    /// <summary>Read as seconds.</summary>
    public static TimeSpan RefreshTokenInterval => TimeSpan.FromSeconds(double.Parse(GetAppSetting()));
    /// <summary>Read as seconds.</summary>
    public static TimeSpan ServiceHostShutdownTimeout => TimeSpan.FromSeconds(double.Parse(GetAppSetting()));
    public static double CheckFlexibilityIntervalInMinutes => double.Parse(GetAppSetting());

    public static string SelectableIntegrations => GetAppSetting();
    public static string Edition => GetAppSetting();
    public static string DefaultMediaPath => GetAppSetting();
    public static string MediaPath => GetAppSetting();

    public static HelseNorgeApiConfiguration HelseNorgeApiConfiguration { get; } = new HelseNorgeApiConfiguration();
  }

  public sealed class RallavikDesktopAppConfiguration : OpusDesktopAppConfiguration {
    private RallavikDesktopAppConfiguration() {
    }
  }

  public sealed class HelseNorgeApiConfiguration {
    public bool IsHelseNorgeBookingSyncEnabled => bool.Parse(OpusDesktopAppConfiguration.GetAppSetting("HelseNorgeBookingSyncEnabled"));
    public string HelseNorgeApiNewBookingEndpointUrl => OpusDesktopAppConfiguration.GetAppSetting(nameof(HelseNorgeApiNewBookingEndpointUrl));
  }
}
