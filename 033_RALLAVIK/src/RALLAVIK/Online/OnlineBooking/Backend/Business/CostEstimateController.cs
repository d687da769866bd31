/*
 * Returns the cost estimates held for a patient identified by personal number, optionally narrowed
 * to one business, using a repository on a connection opened for the call.
 */
using System.Collections.Generic;
using System.Data.SqlClient;
using Rallavik.Online.OnlineBooking.Model;
using BELSAVEL.DesktopApplication;
using Rallavik.Online.OnlineBooking.Backend.Dapper;
using Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories;
using Rallavik.Online.Infrastructure.Exceptions;

namespace Rallavik.Online.OnlineBooking.Backend.Business
{
    public class CostEstimateController: BaseController, ICostEstimateController
    {
        public CostEstimateController(ConnectionString connectionString) : base(connectionString)
        {
        }

        public IEnumerable<CostEstimate> GetFinishedCostEstimates(PersonalIdentification personalNumber, int? businessId = null)
        {
            using (var connection = new SqlConnection(ConnectionString.ToString()))
            using (var dbContext = new DbContext(connection))
            {
                // The patient ID is resolved first. An unknown personal number ends the call with
                // NotFoundException before any cost estimate is read.
                var patientId = PatientDACFactory.GetPatientDAC(ConnectionString).GetPatientIdBySsn(personalNumber);
                if (patientId == null)
                {
                    throw new NotFoundException($"The requested patient, '{personalNumber}', could not be found.");
                }

                var resourceRepository = RepositoryFactory.CreateCostEstimateRepository(dbContext);
                // A null businessId selects the overload without a business filter; otherwise the
                // value is passed on.
                return businessId == null
                    ? resourceRepository.GetPatientCostEstimate(patientId.Value)
                    : resourceRepository.GetPatientCostEstimate(patientId.Value, businessId.Value);
            }
        }
    }
}
