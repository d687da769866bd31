using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Validation
{
    /// <summary>
    /// A country's personal-number rule (the backend's PersonalNumberValidation classes).
    /// </summary>
    public interface IPersonalNumberValidator
    {
        bool Validate(PersonalIdentification pPersonalNumber);
    }
}
