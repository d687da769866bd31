/*
 * P/Invoke declaration for VISI_INIT2W in vqdde32.dll. It takes an ini path, a callback value and
 * a window handle, and SetLastError lets callers read the Win32 error.
 */
using System.Runtime.InteropServices;

namespace Rallavik.Service.Infrastructure.Xray.Apps.CygnusMedia
{
    internal sealed class CygnusMedia32
    {
        [DllImport(@"vqdde32.dll", CharSet = CharSet.Auto, SetLastError = true)]
        public static extern ulong VISI_INIT2W(string iniPath, int callBack, int hWnd);
    }
}
