
/*
 * Holds one contact status, Completed, tagged G, G and Genomförd.
 */
namespace Rallavik.SkaPa
{
    public enum ContactStatusCodeType
    {
        [SkaPaOpusValue("G", "G", "Genomförd")]
        Completed,
    }
}
