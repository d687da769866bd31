namespace Rallavik.Online.OnlineBooking.Model.DTO
{
    // The DTOs of the public web API's contracts (ServiceContracts/Public/**) and of the DTOs built on them: the
    // contracts take and give them whole and read none of their members, so they have none.
    // The contracts are implemented by the cloud service, whose code is not among these parts.

    public class PatientDTO
    {
    }

    public class TimeSlotDTO
    {
    }

    public class TimeSlotDTODrabevik
    {
    }

    public class BookingDTO
    {
    }

    public class RescheduleDTO
    {
    }

    public class TreatmentDTO
    {
    }

    public class QuoteDTO
    {
    }

    public class ReferralDTO
    {
    }

    public class GuardianDTO
    {
    }

    public class PatientWithGuardiansDTO
    {
    }

    public class ClinicianDTO
    {
    }

    public class CompanyV2Dto
    {
    }

    /// <summary>
    /// DTO form of Customer, as PersonV3Dto is of PersonV3.
    /// </summary>
    public class CustomerDto : PersonV3Dto
    {
    }

    /// <summary>
    /// DTO form of PatientV3, as PersonV3Dto is of PersonV3.
    /// </summary>
    public class PatientV3Dto : PersonV3Dto
    {
    }
}
