/*
 * Delegate mirroring TnLClick on __Status, receiving the index by reference.
 */
namespace StatusCtrl
{
    using System;
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void __Status_TnLClickEventHandler([In, Out] ref short Index);
}
