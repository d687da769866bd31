// Written from its caller (Facade.EScheduler): the controller of the time bookings and time
// requests received from the electronic scheduler.
namespace OPUS.BusinessLogic.Controllers
{
    public class ESchedulerController
    {
    }
}
