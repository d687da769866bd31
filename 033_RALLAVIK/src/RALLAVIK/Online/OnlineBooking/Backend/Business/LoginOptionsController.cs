/*
 * Reads the SMS login options for a person by looking them up by personal identification in the
 * login options repository. The connection is opened and disposed for this one call.
 */
using System.Data.SqlClient;
using System.Transactions;
using BELSAVEL.DesktopApplication;
using Rallavik.Online.OnlineBooking.Backend.Dapper;
using Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories;
using Rallavik.Online.Infrastructure.Utils;
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Model.DTO;

namespace Rallavik.Online.OnlineBooking.Backend.Business
{
    public class LoginOptionsController : BaseController, ILoginOptionsController
    {
        public LoginOptionsController(ConnectionString connectionString) : base(connectionString)
        {
        }

        /// <summary>
        /// What FindById returns for an unknown person is up to the repository.
        /// </summary>
        public SmsLoginOptions GetSmsLoginOptions(PersonalIdentification personIdentity)
        {
            using (var connection = new SqlConnection(ConnectionString.ToString()))
            using (var dbContext = new DbContext(connection))
            {
                var resourceRepository = RepositoryFactory.CreateLoginOptionsRepository(dbContext);
                return resourceRepository.FindById(personIdentity);
            }
        }
    }
}
