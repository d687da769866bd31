/*
 * Creates an empty observable list of certificates as search results in the constructor, so a
 * bound view gets an empty list rather than null.
 */
using Rallavik.Online.OnlineBooking.Backend.Client.Domain.Entities;
using System.Collections.ObjectModel;

namespace Rallavik.Online.OnlineBooking.Backend.Client.Module.ViewModels
{
    public class CertificateManagementDesignModel
    {
        public CertificateManagementDesignModel()
        {
            SearchResults = new ObservableCollection<Certificate>();
        }

        public ObservableCollection<Certificate> SearchResults { get; set; }
    }
}
