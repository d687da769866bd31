// Used by BusinessUI (fillCboCATType's list and the OpenCfgCATForm delegate): the card terminal type of the clinic, stored in column Business.CATType with the values the combo lists.
namespace OPUS.UI.Main
{
    public enum CATType
    {
        None = 0,
        SpectraCard = 1,
        PosPay = 2,
        BBS = 3,
        Stralfors = 4
    }
}
