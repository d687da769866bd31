/*
 * Abstract base for short roots; its constructors only pass their values through to ToothSurface.
 */
namespace OPUS.UI.Components
{
    public abstract class ShortRootSurface : ToothSurface
    {
        public ShortRootSurface(PaintStyle ps, byte codeX, byte toothNumber) :
                                base( ps, codeX, toothNumber )
        {
        }

        public ShortRootSurface()
        {
        }
    }
}
