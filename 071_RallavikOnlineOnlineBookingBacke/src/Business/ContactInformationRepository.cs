/*
 * Creates a new, empty ContactInformation on each Create call and keeps no reference to the
 * instances it returns.
 */
using System.Collections.Generic;
using Rallavik.Online.OnlineBooking.Backend.Client.Domain.Entities;

namespace Rallavik.Online.OnlineBooking.Backend.Client.Domain.Business
{
    public class ContactInformationRepository: IContactInformationRepository
    {
        private readonly List<ContactInformation> _contactInfo;
        public ContactInformationRepository()
        {
            _contactInfo = new List<ContactInformation>();
        }
        public ContactInformation Create()
        {
            return new ContactInformation();
        }
    }
}
