/*
 * Contract to register a settlement and read one back by id within a business, declared without
 * IRepository.
 */
using Rallavik.Online.OnlineBooking.Backend.Entities.Orm;
using Dapper;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    public interface ISettlementRepository
    {
        Settlement RegisterSettlement(Settlement settlement);
        Settlement ViewSettlement(int id, int businessId);
    }
}
