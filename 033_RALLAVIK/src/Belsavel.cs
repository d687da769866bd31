/// <summary>
/// Exposes a single compile-time version string constant for callers to read.
/// </summary>
internal static class Belsavel
{
    public const string Version = "1.29.3.1";
}
