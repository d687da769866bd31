/*
 * Serializable observable wrapper around a model Subdomain. Replacing the wrapped model or setting
 * Name raises a change notification. Name reads and writes through to the wrapped object, so the
 * wrapper needs a non-null model.
 */
using Rallavik.Online.OnlineBooking.Backend.Client.Common.Infrastructure;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.Client.Domain.Entities
{
    
    [System.Serializable]
    public class SubDomain : ObservableObject
    {
       

        private Rallavik.Online.OnlineBooking.Model.Subdomain _subDomain;

        public SubDomain(Subdomain subdomain)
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
                _subDomain = value;
                // The notification is raised on every set, even when the same instance is
                // assigned.
                RaisePropertyChanged("Subdomain");
            }
        }


        public string Name
        {
            get { return _subDomain.Name; }
            set
            {
                // The change lands in the shared model object, so every holder of that Subdomain
                // sees it.
                _subDomain.Name = value;
                RaisePropertyChanged("Name");
            }
        }
    }
}
