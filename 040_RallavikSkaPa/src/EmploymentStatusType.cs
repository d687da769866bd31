
/*
 * Employment states whose first attribute strings are the text True and False.
 */
namespace Rallavik.SkaPa
{
    public enum EmploymentStatusType
    {
        [SkaPaOpusValue("True", "A", "Anställd")]
        Employed,
        [SkaPaOpusValue("False", "S", "Slutat")]
        Quit
    }
}
