/*
 * Delegate with the same five by-reference parameters, in the same order, as TannPMouseDown.
 */
namespace StatusCtrl
{
    using System;
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void __Status_TannPMouseDownEventHandler([In, Out] ref short Index, [In, Out] ref short Button, [In, Out] ref short Shift, [In, Out] ref float x, [In, Out] ref float y);
}
