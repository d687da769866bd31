using Rallavik.Online.OnlineBooking.Backend.Client.Common.Infrastructure;

namespace Rallavik.Online.OnlineBooking.Backend.Client.Domain.Entities
{
    /// <summary>
    /// Contact information entered in the activation wizard.
    /// </summary>
    public class ContactInformation : ObservableObject
    {
    }
}
