/*
 * Two field data kinds: A for alphabetic and N for numeric.
 */
namespace Rallavik.SkaPa
{
    public enum SkaPaFileFieldDataType
    {
        A,  //Alfa
        N   //Numeriskt
    }
}
