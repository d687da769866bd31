/*
 * Signature for TnLClick subscribers, taking the sender and a __Status_TnLClickEvent.
 */
namespace AxStatusCtrl
{
    public delegate void __Status_TnLClickEventHandler(object sender, __Status_TnLClickEvent e);
}
