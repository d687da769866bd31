/*
 * Reads and writes single values in an INI file through the Win32 profile-string functions in
 * kernel32; the file path is fixed when the object is built.
 */
using System.Runtime.InteropServices;
using System.Text;

namespace Rallavik.Service.Infrastructure.Xray;

public class INIFile
{
    public string Path { get; private set; }

    public INIFile(string iniPath)
    {
        Path = iniPath;
    }

    [DllImport("kernel32")]
    private static extern long WritePrivateProfileString(string section, string key, string val, string filePath);
    [DllImport("kernel32")]
    private static extern int GetPrivateProfileString(string section, string key, string def, StringBuilder retVal, int size, string filePath);

    public void IniWriteValue(string section, string key, string value)
    {
        WritePrivateProfileString(section, key, value, Path);
    }

    public string IniReadValue(string section, string key)
    {
        StringBuilder temp = new StringBuilder(255);
        // The buffer holds 255 characters including the terminator, so longer values come back cut
        // to 254; a missing section or key gives the empty default.
        GetPrivateProfileString(section, key, "", temp, 255, Path);
        return temp.ToString();
    }
}
