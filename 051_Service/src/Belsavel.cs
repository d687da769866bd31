/// <summary>
/// Exposes one compile-time version string constant for other code to read.
/// </summary>
static class Belsavel
{
    public const string Version = "1.29.3.1";
}
