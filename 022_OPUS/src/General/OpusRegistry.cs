/*
 * Reads and writes values in the Windows registry under a fixed application path below
 * HKEY_CURRENT_USER or HKEY_LOCAL_MACHINE. Every method prefixes subFolder with a root path, so
 * subFolder "Paths" and name "Data" address value Data in key Software\VB and VBA Program
 * Settings\OPUS\Paths. Overloads without subFolder pass an empty one, which targets the OPUS root
 * path itself. ReadCurrentUserAutoReader uses its own AutoReader root instead.
 */
using System;

using Microsoft.Win32;

namespace OPUS.General
{
  public class OpusRegistry
  {
    private const string rootFolder = @"Software\VB and VBA Program Settings\OPUS\";
    private const string rootFolderAutoReader = @"Software\VB and VBA Program Settings\AutoReader\";

    /// <summary>
    /// The constructor is private, so the class is used only through its static methods.
    /// </summary>
    private OpusRegistry() {
    }
    /// <summary>
    /// Only this overload catches exceptions, such as a value that is not a string failing the
    /// cast. It returns defaultValue for those as well as for a missing key.
    /// </summary>
    public static string ReadCurrentUser(string subFolder, string name, string defaultValue) {
      try {
        RegistryKey baseKey = Registry.CurrentUser;
        RegistryKey subKey = baseKey.OpenSubKey(rootFolder + subFolder);
        if (subKey != null)
          return (string)subKey.GetValue(name, defaultValue);
      }
      catch (Exception) {
      }
      return defaultValue;
    }
    public static string ReadCurrentUserAutoReader(string subFolder, string name, string defaultValue) {
      RegistryKey baseKey = Microsoft.Win32.Registry.CurrentUser;
      RegistryKey subKey = baseKey.OpenSubKey(rootFolderAutoReader + subFolder);
      if (subKey != null)
        return (string)subKey.GetValue(name, defaultValue);
      return defaultValue;
    }
    public static string ReadCurrentUser(string subFolder, string name) {
      RegistryKey baseKey = Registry.CurrentUser;
      RegistryKey subKey = baseKey.OpenSubKey(rootFolder + subFolder);
      if (subKey != null)
        return (string)subKey.GetValue(name, "");
      return "";
    }
    public static string ReadCurrentUser(string name) {
      return ReadCurrentUser("", name);
    }
    /// <summary>
    /// Looks under the OPUS root first. If that key is absent, it retries subFolder directly below
    /// HKEY_LOCAL_MACHINE without the prefix, and it returns an empty string when neither exists.
    /// </summary>
    public static string ReadLocalMachine(string subFolder, string name) {
      RegistryKey baseKey = Registry.LocalMachine;
      RegistryKey subKey = baseKey.OpenSubKey(rootFolder + subFolder);
      if (subKey != null)
        return (string)subKey.GetValue(name, "");
      subKey = baseKey.OpenSubKey(subFolder);
      if (subKey != null)
        return (string)subKey.GetValue(name, "");
      return "";
    }
    public static string ReadLocalMachine(string name) {
      return ReadLocalMachine("", name);
    }
    /// <summary>
    /// Forwards unchanged to WriteCurrentUser with the same arguments.
    /// </summary>
    public static void WriteCurentUser(string subFolder, string name, Object val) {
      WriteCurrentUser(subFolder, name, val);
    }
    public static void WriteCurrentUser(string subFolder, string name, Object val) {
      RegistryKey baseKey = Registry.CurrentUser;
      string folder = rootFolder + subFolder;
      // The key is opened writable because SetValue needs write access; a missing key is created
      // and then reopened writable.
      RegistryKey subKey = baseKey.OpenSubKey(folder, true);
      if (subKey == null) {
        Registry.CurrentUser.CreateSubKey(folder);
        subKey = baseKey.OpenSubKey(folder, true);
      }
      subKey.SetValue(name, val);
    }
    public static void WriteCurentUser(string name, Object val) {
      WriteCurrentUser(name, val);
    }
    public static void WriteCurrentUser(string name, Object val) {
      WriteCurrentUser("", name, val);
    }
    public static void WriteLocalMachine(string subFolder, string name, Object val) {
      RegistryKey baseKey = Registry.LocalMachine;
      string folder = rootFolder + subFolder;
      RegistryKey subKey = baseKey.OpenSubKey(folder, true);
      if (subKey == null) {
        Registry.LocalMachine.CreateSubKey(folder);
        subKey = baseKey.OpenSubKey(folder, true);
      }
      subKey.SetValue(name, val);
    }
    public static void WriteLocalMachine(string name, Object val) {
      WriteLocalMachine("", name, val);
    }
  }
}
