// The surface counts a price is valid for (PriceListUI, PriceListData), kept as bits of the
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
        Four = 8,
        // 032's frmPrices reads the same bits under these names (as SurfaceIndex).
        Surface1 = One,
        Surface2 = Two,
        Surface3 = Three,
        Surface4Plus = Four
    }
}
