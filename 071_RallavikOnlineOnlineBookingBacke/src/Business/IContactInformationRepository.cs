/*
 * Declares a repository contract whose only member creates a ContactInformation instance.
 */
using Rallavik.Online.OnlineBooking.Backend.Client.Domain.Entities;

namespace Rallavik.Online.OnlineBooking.Backend.Client.Domain.Business
{
    public interface IContactInformationRepository
    {
        ContactInformation Create();
    }
}
