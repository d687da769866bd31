/*
 * Declares a subclass of NexoRequestResult that adds no members or behavior of its own.
 */
namespace QuaroLin
{
    public class UpdateTerminalRequestResult : NexoRequestResult
    {
        public UpdateTerminalRequestResult() 
        { 
        }
    }
}
