// Written from its callers: the members are those the code uses; the numbering follows first use.
namespace OPUS.Data.Main
{
    public enum ActorType
    {
        None = 0,
        SocialInsuranceOffice = 1,
        County = 2,
        SocialService = 3,
        InsuranceCompany = 4,
        CompanyCustomer = 5,
        Guardian = 6,
        Patient = 7,
        SpecialistCustomer = 8,
        DentistCustomer = 9,
        TechnicianCustomer = 10,
        Municipality = 11,
        Employee = 12,
        Business = 13,
        Enterprise = 14,
        HealthCenterCustomer = 15,
        Home = 16,
        DentalHygienistCustomer = 17,
        CommunicationParty = 18,
        SocialInsurance = 19
    }
}
