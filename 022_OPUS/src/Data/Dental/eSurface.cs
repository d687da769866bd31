/*
 * These are eight serializable surfaces numbered 1 to 8. Zero, the default, matches none of them.
 */
namespace OPUS.Data.Dental
{
    [System.Serializable()]
    public enum eSurface
    {
		DB=1,
		B=2,
		MB=3,
		DL=4,
		L=5,
		ML=6,
		D=7,
		M=8
    }
}
