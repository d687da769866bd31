using Rallavik.Online.OnlineBooking.Backend.Client.Common.Infrastructure;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.Client.Domain.Entities
{
    /// <summary>
    /// An active clinic as the client lists and reorders it (OpusDatabaseRepository.GetActiveClinicsSpecial, SortUpClinic).
    /// </summary>
    public class ClinicModel : ObservableObject
    {
        private Clinic _clinic;

        public ClinicModel(Clinic clinic)
        {
            _clinic = clinic;
        }

        public Clinic Clinic
        {
            get { return _clinic; }
            set { SetProperty(ref _clinic, value); }
        }
    }
}
