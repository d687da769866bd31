/*
 * Declares a dispatch-only interface with three members, and the delegate types in this namespace
 * mirror their signatures. Calls are resolved through IDispatch by DispId, so member order does
 * not matter here.
 */
namespace StatusCtrl
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [ComImport, Guid("7EA76148-D0E7-4F6A-8683-7B5B0C8DC45B"), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface __Status
    {
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(1)]
        void MtClick();
        /// <summary>
        /// Every argument is passed by reference, so a handler may change values that the caller
        /// then sees.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(2)]
        void TannPMouseDown([In, Out] ref short Index, [In, Out] ref short Button, [In, Out] ref short Shift, [In, Out] ref float x, [In, Out] ref float y);
        [DispId(3), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void TnLClick([In, Out] ref short Index);
    }
}
