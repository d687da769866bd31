/*
 * Signature for TannPMouseDown subscribers, taking the sender and a __Status_TannPMouseDownEvent.
 */
namespace AxStatusCtrl
{
    public delegate void __Status_TannPMouseDownEventHandler(object sender, __Status_TannPMouseDownEvent e);
}
