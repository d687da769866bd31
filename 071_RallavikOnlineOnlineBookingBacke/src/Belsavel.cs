/// <summary>
/// Exposes one constant version string, visible only inside its assembly.
/// </summary>
internal static class Belsavel
{
    public const string Version = "1.29.3.1";
}
