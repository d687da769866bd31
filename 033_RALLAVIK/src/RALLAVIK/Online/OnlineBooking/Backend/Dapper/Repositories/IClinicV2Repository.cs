/*
 * Repository that reads clinic accounts, a clinic's number by business id, the clinic tied to an
 * invoice, and detailed clinic records.
 */
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Model.DTO;
using Rallavik.Online.OnlineBooking.Model.Orm;
using System.Collections.Generic;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    public interface IClinicV2Repository
    {
        List<ClinicAccountDTO> GetClinicAccounts();
        string GetClinicNumber(int businessId);        
        /// <summary>
        /// The nullable result allows an invoice to resolve to no clinic id.
        /// </summary>
        int? GetClinicIdForInvoice(int invoiceID);
        IList<ClinicV2> GetDetailedClinics(int? clinicId = null);
        IList<ClinicV2> GetDetailedClinics(IEnumerable<int> clinicIds);
    }
}
