/// <summary>
/// Holds this component's version as a compile-time constant string.
/// </summary>
internal static class Belsavel {
  public const string Version = "1.23.51.9";
}
