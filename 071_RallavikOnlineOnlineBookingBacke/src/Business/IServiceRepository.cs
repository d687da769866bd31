/*
 * Declares the observable service list, which ServiceRepository fills with one entry at
 * construction.
 */
using Rallavik.Online.OnlineBooking.Backend.Client.Domain.Entities;
using System.Collections.ObjectModel;

namespace Rallavik.Online.OnlineBooking.Backend.Client.Domain.Business
{
    public interface IServiceRepository
    {
        ObservableCollection<ServiceEntity> GetServiceList();
    }
}
