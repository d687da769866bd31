/*
 * Declares how Settlement entities are stored and read: one call registers a settlement that is
 * already built, and the other views one by ID within a business.
 */
using Rallavik.Online.OnlineBooking.Backend.Entities.Orm;

namespace Rallavik.Online.OnlineBooking.Backend.Services
{
    public interface ISettlementService
    {
        Settlement RegisterSettlement(Settlement settlement);
        Settlement ViewSettlement(int id, int businessId);
    }
}
