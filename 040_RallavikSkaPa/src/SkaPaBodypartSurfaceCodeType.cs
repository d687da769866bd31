namespace Rallavik.SkaPa
{
    /// <summary>
    /// This is not an enum with convert to/from constraints. Hence not inside the CodeType.cs file.
    /// </summary>
    public enum SkaPaBodypartSurfaceCodeType
    {
        M,
        O,
        D,
        B,
        L
    }
}
