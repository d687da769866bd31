/*
 * Static pass-throughs that return the results of CygnusMedia32.VISI_INIT2W and
 * VISICommands.VISI_COMMAND unchanged to their callers.
 */
namespace Rallavik.Service.Infrastructure.Xray.Apps.CygnusMedia;

internal sealed class CygnusMediaApi
{
    public static UInt64 StartApplication()
    {
        return CygnusMedia32.VISI_INIT2W(string.Empty, Source.Xray, Target.Cygnus);
    }

    public static int SelectPatient(string command)
    {
        return VISICommands.VISI_COMMAND(command);
    }
}
