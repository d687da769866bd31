namespace Rallavik.Service.Infrastructure.Xray.Apps.CygnusMedia;

/// <summary>
/// Callback argument of VISI_INIT2W: the caller registers no callback.
/// </summary>
internal static class Source
{
    public const int Xray = 0;
}

/// <summary>
/// Window argument of VISI_INIT2W: no window handle is handed to the imaging program.
/// </summary>
internal static class Target
{
    public const int Cygnus = 0;
}
