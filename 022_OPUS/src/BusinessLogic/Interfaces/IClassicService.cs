using OPUS.BusinessLogic.Entities;

namespace OPUS.BusinessLogic.Interfaces
{
    public interface IClassicService
    {
        /// <summary>
        /// The id picks the business actor whose pay terminal is to be connected.
        /// </summary>
        bool ConnectPayTerminalForBusiness(int businessActorID);
    }
}
