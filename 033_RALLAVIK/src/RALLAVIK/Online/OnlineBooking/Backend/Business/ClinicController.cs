/*
 * Reads clinic data in two ways. GetClinics goes through the clinic DAC inside a read-committed
 * transaction scope. GetClinicAccounts returns DTOs through a repository on a fresh SQL connection
 * and ORM context.
 */
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Linq;
using System.Transactions;
using BELSAVEL.DesktopApplication;
using Rallavik.Online.OnlineBooking.Backend.Data;
using Rallavik.Online.OnlineBooking.Backend.Dapper;
using Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories;
using Rallavik.Online.Infrastructure.Utils;
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Model.DTO;

namespace Rallavik.Online.OnlineBooking.Backend.Business
{
    public sealed class ClinicController : BaseController, IClinicController
    {
        public ClinicController(ConnectionString connectionString) : base(connectionString)
        {
        }

        public Clinic[] GetClinics()
        {
            // Complete runs only after the array is built. If the DAC throws, the scope is
            // disposed without completing and its transaction is not committed.
            using (var transactionScope = TransactionScopeHelper.CreateReadCommittedTransactionScope())
            {
                Clinic[] clinics;
                using (var clinicDac = new ClinicDAC(ConnectionString))
                {
                    // ToArray forces the query while the DAC is still open, because the DAC is
                    // disposed right after.
                    clinics = clinicDac.GetClinics(false).ToArray();
                }

                transactionScope.Complete();

                return clinics;
            }
        }

        public List<ClinicAccountDTO> GetClinicAccounts()
        {
            // The connection and context live only for this call and are disposed when it returns.
            using (var connection = new SqlConnection(ConnectionString.ToString()))
            using (var dbContext = new ORMDbContext(connection))
            {
                var clinicRepository = RepositoryFactory.CreateClinicV2Repository(dbContext);
                return clinicRepository.GetClinicAccounts();
            }
        }
    }
}
