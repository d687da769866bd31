// Written from its callers (PriceListUI, PriceListData): the surface counts a price is valid for, kept as bits of the
// byte column ValidSurfaces and shown as "1, 2, 3, 4+".
using System;

namespace OPUS.UI.Main
{
    [Flags]
    public enum SurfacePickerTypes : byte
    {
        One = 1,
        Two = 2,
        Three = 4,
        Four = 8
    }
}
