/*
 * Carries the short index of a TnLClick event to its handlers.
 */
namespace AxStatusCtrl
{
    public class __Status_TnLClickEvent
    {
        public short index;

        public __Status_TnLClickEvent(short index)
        {
            this.index = index;
        }
    }
}
