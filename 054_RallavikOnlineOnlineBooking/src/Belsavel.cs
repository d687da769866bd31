/*
 * Holds the version string as a constant, with doc-comment warnings suppressed around it.
 */
#pragma warning disable 1591

internal static class Belsavel
{
    public const string Version = "1.29.3.1";
}

#pragma warning restore 1591
