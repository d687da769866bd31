/*
 * Returns all treatments as an array, read inside a read-committed transaction scope.
 */
using BELSAVEL.DesktopApplication;
using Rallavik.Online.Infrastructure.Utils;
using Rallavik.Online.OnlineBooking.Backend.Data;
using Rallavik.Online.OnlineBooking.Model;
using System.Linq;
using System.Transactions;

namespace Rallavik.Online.OnlineBooking.Backend.Business
{
    public sealed class TreatmentController : BaseController, ITreatmentController
    {
        public TreatmentController(ConnectionString connectionString)
            : base(connectionString)
        {
        }

        public Treatment[] GetTreatments()
        {
            Treatment[] treatments = new Treatment[0];
            var treatmentDAC = new TreatmentDAC(this.ConnectionString);
            using (TransactionScope scope = TransactionScopeHelper.CreateReadCommittedTransactionScope())
            {
                var pTreatments = treatmentDAC.GetTreatments();
                // ToArray forces the read inside the scope. If the read throws, Complete is never
                // reached and the scope is disposed without committing.
                treatments = pTreatments.ToArray();
                scope.Complete();
            }
            return treatments;
        }
    }
}
