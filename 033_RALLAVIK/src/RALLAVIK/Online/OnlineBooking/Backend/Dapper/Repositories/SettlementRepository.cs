/*
 * Stores incoming settlements and reads them back. Registering inserts one row, copies the
 * generated id onto the same Settlement object it returns, and turns duplicate-key errors into a
 * conflict exception. Viewing selects the status fields of one settlement for a given business.
 */
using Dapper;
using Rallavik.Online.Infrastructure.Exceptions;
using Rallavik.Online.Infrastructure.Extensions;
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Model.Orm;
using System.Net;
using System.Data.SqlClient;
using Rallavik.Online.OnlineBooking.Backend.Entities.Orm;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    public class SettlementRepository : ORMRepositoryBase<ClinicV2, int>, ISettlementRepository
    {
        public SettlementRepository(ORMDbContext context) : base(context)
        {
        }

        public Settlement RegisterSettlement(Settlement settlement)
        {
            try
            {
                const string insertSql =
                    @"
INSERT INTO Settlement
	([BusinessId]
    ,[ReceivedOn]
    ,[Content]
    ,[Status]
    ,[StatusDescription]
    ,[ProcessedOn]
    ,[Checksum])
OUTPUT INSERTED.[Id]
VALUES
    (@BusinessId
    ,@ReceivedOn
    ,@Content
    ,@Status
    ,@StatusDescription
    ,@ProcessedOn
    ,@Checksum)";

               // OUTPUT INSERTED.[Id] makes the INSERT return the new id as a single value, which
               // ExecuteScalar reads. The @ parameters are filled from Settlement's properties by
               // name.
               var insertedId = _context
                .ExecuteScalar<int>(insertSql, settlement);
               settlement.Id = insertedId;
               return settlement;
}
            catch (SqlException ex)
            {
                // SQL Server errors 2601 and 2627 are unique index and unique or primary key
                // violations. Only these become a 409 CoreException that names the checksum,
                // includes the content and keeps the original as its inner exception. Any other
                // SqlException is rethrown with its stack intact.
                if (ex.Number != 2601 && ex.Number != 2627)
                {
                    throw;
                }

                const string conflictErrorTemplate = @"
Checksum violation. 
Settlement:
{0} 
is already present.";
                var message = string.Format(conflictErrorTemplate, settlement.Content);
                throw new CoreException(message, HttpStatusCode.Conflict, ex);
            }
        }

        public Settlement ViewSettlement(int id, int businessId)
        {
            const string selectSql =
            @"
SELECT Id
      ,BusinessId
      ,Status
      ,StatusDescription
      ,ReceivedOn 
      ,ProcessedOn
FROM Settlement
WHERE Id = @id AND BusinessId = @businessId";

            // Both id and businessId must match, so a settlement is never returned under another
            // business id. Content and Checksum are not selected.
            var settlement = _context.QueryFirst<Settlement>(selectSql,
            new { 
                id = id,
                businessId = businessId,
            });

            return settlement;
        }
    }
}
