
/*
 * Male and Female carry the strings 1 and 2 and the letters M and K.
 */
namespace Rallavik.SkaPa
{
    public enum PatientSexCodeType
    {
        [SkaPaOpusValue("1", "M", "Mann")]
        Male,
        [SkaPaOpusValue("2", "K", "Kvinna")]
        Female
    }
}
