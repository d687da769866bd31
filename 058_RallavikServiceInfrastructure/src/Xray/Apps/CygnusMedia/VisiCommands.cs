/*
 * P/Invoke declaration sending a command string to VISI_COMMAND in vqdde32.dll and returning its
 * int result.
 */
using System.Runtime.InteropServices;

namespace Rallavik.Service.Infrastructure.Xray.Apps.CygnusMedia
{
    internal sealed class VISICommands
    {
        [DllImport(@"vqdde32.dll")]
        public static extern int VISI_COMMAND(string command);
    }
}
