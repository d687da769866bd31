/*
 * Carries the arguments of a TannPMouseDown event to handlers as public mutable fields: a short
 * index, button and shift, and float x and y values.
 */
namespace AxStatusCtrl
{
    public class __Status_TannPMouseDownEvent
    {
        public short index;
        public short button;
        public short shift;
        public float x;
        public float y;

        public __Status_TannPMouseDownEvent(short index, short button, short shift, float x, float y)
        {
            this.index = index;
            this.button = button;
            this.shift = shift;
            this.x = x;
            this.y = y;
        }
    }
}
