// Written from its callers: the members are those the code uses; the numbering follows first use.
namespace OPUS.Main
{
    public enum EmployeeType
    {
        Dentist = 1,
        DentalHygienist = 2,
        Specialist = 3,
        Ortodontic = 4,
        Other = 5,
        Thirdparty = 6,
        Orthodontist = 7,
        S = 8,
        STUDENT = 9,
        Student = 10,
        DentalNurse = 11,
        Receptionist = 12,
        Administrator = 13,
        // 007's modFinsk asks for the hygienist under this name: DentalHygienist.
        Hygienist = DentalHygienist
    }
}
