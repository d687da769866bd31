/*
 * Abstract base for external service adapters, each exposing a display name.
 */
using OPUS.DataAccess.Main.ExternalService;

namespace OPUS.DataAccess.Main.ExternalService
{
    public abstract class ExternalService
    {

        public abstract string Name
        {
            get;
        }
    }

   
}
