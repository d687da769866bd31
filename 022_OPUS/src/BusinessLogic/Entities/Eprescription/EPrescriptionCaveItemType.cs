// The members are those the code uses; the numbering follows first use.
namespace OPUS.BusinessLogic.Entities.Eprescription
{
    public enum EPrescriptionCaveItemType
    {
        BrandedDrug = 1,
        // 021's CAVE mapper names the FM's item kinds: a branded drug (LegemiddelMerkevare) is BrandedDrug above.
        LegemiddelMerkevare = BrandedDrug,
        Virkestoff = 2,
        ATC = 3
    }
}
