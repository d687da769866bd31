/*
 * Loads the clinicians of one clinic from the data layer and returns them as an array. The read
 * runs inside a read-committed transaction scope, which is completed once the rows are in memory.
 */
using BELSAVEL.DesktopApplication;
using Rallavik.Online.Infrastructure.Utils;
using Rallavik.Online.OnlineBooking.Backend.Data;
using Rallavik.Online.OnlineBooking.Model;
using System.Collections.Generic;
using System.Linq;
using System.Transactions;

namespace Rallavik.Online.OnlineBooking.Backend.Business
{
    public sealed class ClinicianController : BaseController, IClinicianController
    {
        public ClinicianController(ConnectionString connectionString)
            : base(connectionString)
        {
        }

        public Clinician[] GetCliniciansByClinic(Clinic pClinic)
        {
            Clinician[] clinicians;
            using (TransactionScope scope = TransactionScopeHelper.CreateReadCommittedTransactionScope())
            {
                using (ClinicianDAC clinicianDAC = new ClinicianDAC(this.ConnectionString))
                {
                    IEnumerable<Clinician> cliniciansList = clinicianDAC.GetCliniciansByClinic(pClinic);
                    // ToArray runs the query here, while the DAC and the transaction scope are
                    // still open; returning the lazy sequence would put off the read until after
                    // both are disposed.
                    clinicians = cliniciansList.ToArray();
                }
                scope.Complete();
            }
            return clinicians;
        }
    }
}
