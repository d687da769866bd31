/*
 * Enum whose one member carries its export code through SkaPaOpusValue.
 */
namespace Rallavik.SkaPa
{
    public enum BusinessCategoryCodeType
    {
        [SkaPaOpusValue("ALLMTV", "ALLMTV", "Allmäntandvård")]
        PublicDentalCare
    }
}
