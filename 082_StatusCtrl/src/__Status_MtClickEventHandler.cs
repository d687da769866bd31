/*
 * Delegate matching the parameterless MtClick member of __Status.
 */
namespace StatusCtrl
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void __Status_MtClickEventHandler();
}
