/*
 * Contract producing a RallavikDatabase in two forms, barebone or complete.
 */
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.Business
{
    public interface IDatabaseController
    {
        RallavikDatabase GetBarebone();
        RallavikDatabase GetComplete();
    }
}
