// Written from its callers: the members are those the code uses; the numbering follows first use.
namespace OPUS.Main
{
    public enum EmployeeType
    {
        Dentist = 1,
        DentalHygienist = 2,
        Specialist = 3,
        Ortodontic = 4,
        Other = 5
    }
}
