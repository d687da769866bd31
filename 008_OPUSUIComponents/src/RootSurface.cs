/*
 * Abstract root base; the three-argument constructor forwards to ToothSurface, and the
 * parameterless one adds nothing.
 */
namespace OPUS.UI.Components
{
    public abstract class RootSurface : ToothSurface
    {
        public RootSurface(PaintStyle ps, byte codeX, byte toothNumber)
            : base(ps, codeX, toothNumber)
        {
        }

        public RootSurface()
        {
        }
    }
}
