// A log4net logger named after T (new ServiceLogger<T>(), Info/Error/ Debug/Warn, and usable as ILog).
using log4net;
using log4net.Core;

namespace Rallavik.BusinessLogic.Helpers
{
    public class ServiceLogger<T> : LogImpl
    {
        public ServiceLogger()
            : base(LogManager.GetLogger(typeof(T)).Logger)
        {
        }
    }
}
