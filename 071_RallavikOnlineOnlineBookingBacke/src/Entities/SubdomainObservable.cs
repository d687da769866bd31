/*
 * Observable wrapper around a model Subdomain; AccountRepository.GetSubDomain returns it for the
 * first subdomain. The Subdomain setter delegates to the base SetProperty, while Name reads and
 * writes through to the wrapped model.
 */
using Rallavik.Online.OnlineBooking.Backend.Client.Common.Infrastructure;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.Client.Domain.Entities
{
    public class SubdomainObservable : ObservableObject
    {
        private Subdomain _subDomain;

        public SubdomainObservable(Subdomain subdomain)
        {
            this._subDomain = subdomain;
        }

        public Subdomain Subdomain
        {
            get
            {
                return _subDomain;
            }
            set
            {
                SetProperty(ref _subDomain, value);
            }
        }


        public string Name
        {
            get { return _subDomain.Name; }
            set
            {
                // The wrapped model itself is changed, and a notification is raised on every set.
                _subDomain.Name = value;
                RaisePropertyChanged("Name");
            }
        }
    }
}
