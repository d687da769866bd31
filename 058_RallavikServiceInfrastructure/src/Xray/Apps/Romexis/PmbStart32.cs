/*
 * Binds DxStart2 in the 32-bit PmBridge.dll, which RomexisApi.StartApplication calls from 32-bit
 * processes.
 */
using System.Runtime.InteropServices;

namespace Rallavik.Service.Infrastructure.Xray.Apps.Romexis;

internal sealed class PmbStart32
{
    [DllImport("PmBridge.dll", CharSet = CharSet.Auto, EntryPoint = "DxStart2", SetLastError = true)]
    public static extern UInt64 DxStart2();
}
