using System.Collections.Generic;
using System.Collections.ObjectModel;

namespace Rallavik.Online.OnlineBooking.Backend.Client.Common.Infrastructure
{
    /// <summary>
    /// AddRange on an observable list (ClinicianConsentViewModel's): each item is added in turn,
    /// so a bound view sees every addition.
    /// </summary>
    public static class ObservableCollectionExtensions
    {
        public static void AddRange<T>(this ObservableCollection<T> collection, IEnumerable<T> items)
        {
            foreach (var item in items)
                collection.Add(item);
        }
    }
}
