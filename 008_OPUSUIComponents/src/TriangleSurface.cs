namespace OPUS.UI.Components
{
    /// <summary>
    /// This marks triangle surfaces so callers can tell them apart by type.
    /// </summary>
    public abstract class TriangleSurface : ToothSurface
    {
        public TriangleSurface(PaintStyle ps, byte codeX, byte toothNumber)
            : base(ps, codeX, toothNumber)
        {
        }

        public TriangleSurface()
        {
        }
    }
}
