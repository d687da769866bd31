/*
 * Abstract crown base; Tooth2.GetCrownSurfaces merges only surfaces of this type.
 */
namespace OPUS.UI.Components
{
    public abstract class CrownSurface : ToothSurface
    {

        public CrownSurface(PaintStyle ps, byte codeX, byte toothNumber)
            : base(ps, codeX, toothNumber)
        {
        }

        public CrownSurface()
        {
        }
    }
}
