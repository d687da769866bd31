/*
 * Declares the dual COM interface that managed code uses to drive the status control. It offers
 * plain properties for position, width, caption, back color and tag, indexed properties written as
 * get_/set_ method pairs keyed by a short index, and methods that take an index and sometimes
 * extra int or short arguments. Every member is InternalCall, so the runtime forwards each call to
 * the underlying COM object.
 */
namespace StatusCtrl
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// The interface is imported and dual, so the order of its members fixes the vtable slots;
    /// inserting or reordering members would send calls to the wrong COM method.
    /// </summary>
    [ComImport, TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable), Guid("F5690FFB-D733-4A0D-A35F-E7E40071367E")]
    public interface _Status
    {
        /// <summary>
        /// Each accessor repeats its property's DispId, so late-bound callers going through
        /// IDispatch reach the same member as vtable callers.
        /// </summary>
        [DispId(1745027113)]
        float MtLeft { [MethodImpl(MethodImplOptions.InternalCall), DispId(1745027113)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(1745027113)] set; }
        [DispId(1745027112)]
        float MtWidth { [MethodImpl(MethodImplOptions.InternalCall), DispId(1745027112)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(1745027112)] set; }
        /// <summary>
        /// Strings cross as BSTR in both directions, and the interop layer handles the COM string,
        /// so callers pass and receive ordinary managed strings.
        /// </summary>
        [DispId(1745027111)]
        string MtCaption { [MethodImpl(MethodImplOptions.InternalCall), DispId(1745027111)] [return: MarshalAs(UnmanagedType.BStr)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(1745027111)] [param: In, MarshalAs(UnmanagedType.BStr)] set; }
        /// <summary>
        /// The OLE_COLOR alias only records the type library type; in managed code the value is a
        /// plain uint, so any color conversion is up to the caller.
        /// </summary>
        [DispId(1745027110), ComAliasName("stdole.OLE_COLOR")]
        uint MtBackColor { [MethodImpl(MethodImplOptions.InternalCall), DispId(1745027110)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(1745027110)] set; }
        [DispId(1745027109)]
        string MtTag { [MethodImpl(MethodImplOptions.InternalCall), DispId(1745027109)] [return: MarshalAs(UnmanagedType.BStr)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(1745027109)] [param: In, MarshalAs(UnmanagedType.BStr)] set; }
        /// <summary>
        /// C# cannot declare indexed properties, so the getter and setter appear as separate
        /// SpecialName methods that share one DispId. The index is passed by reference, so callers
        /// must pass a variable, which the control may write back.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1745027119)]
        float get_TnLLeft([In, Out] ref short Index);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1745027119)]
        void set_TnLLeft([In, Out] ref short Index, [In] float p1);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809397)]
        void ResizeTeethBoxes([In, Out] ref int lngWidth);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809398)]
        void XReset([In, Out] ref short idx);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809399)]
        void XBroledd([In, Out] ref short idx);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809400)]
        void XBropillar([In, Out] ref short idx);
        /// <summary>
        /// Most of these methods take the index first, but XFlate, XKaries and XObs take it after
        /// the int argument. Arguments are matched by position, so swapping them would pass the
        /// index as the int.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809401)]
        void XEndo([In, Out] ref short idx, [In, Out] ref int Farge);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809402)]
        void XEx([In, Out] ref short idx);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809403)]
        void XFlate([In, Out] ref int Farge, [In, Out] ref short idx, [In, Out] ref short Fl);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809404)]
        void XKaries([In, Out] ref int Farge, [In, Out] ref short idx, [In, Out] ref short Fl, [In, Out] ref short CodeX);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809405)]
        void XKrone([In, Out] ref short idx);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809406)]
        void XManglende([In, Out] ref short idx);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809407)]
        void XMTann([In, Out] ref short idx);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809408)]
        void XObs([In, Out] ref int Farge, [In, Out] ref short idx, [In, Out] ref short Fl);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809409)]
        void XProtese([In, Out] ref short idx);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809410)]
        void XRotrest([In, Out] ref short idx);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809411)]
        void XSTann([In, Out] ref short idx);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809412)]
        void XEndoF([In, Out] ref short idx, [In, Out] ref int Farge);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809413)]
        void XTraume([In, Out] ref short idx, [In, Out] ref int Farge);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809414)]
        void XSkrue([In, Out] ref short idx, [In, Out] ref int Farge);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809415)]
        void XKirurgi([In, Out] ref short idx, [In, Out] ref int Farge);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809416)]
        void XAgenesi([In, Out] ref short idx, [In, Out] ref int Farge);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809417)]
        void SetTnLBackColor([In, Out] ref short idx, [In, Out] ref int BackColor);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1745027118)]
        float get_TnLWidth([In, Out] ref short Index);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1745027118)]
        void set_TnLWidth([In, Out] ref short Index, [In] float p1);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1745027117)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_TnLCaption([In, Out] ref short Index);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1745027117)]
        void set_TnLCaption([In, Out] ref short Index, [In, MarshalAs(UnmanagedType.BStr)] string p1);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1745027116)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_TnLTag([In, Out] ref short Index);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1745027116)]
        void set_TnLTag([In, Out] ref short Index, [In, MarshalAs(UnmanagedType.BStr)] string p1);
        /// <summary>
        /// The bool uses the default COM interop marshalling, a VARIANT_BOOL, in which true is -1.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1745027115)]
        bool get_PicLVisible([In, Out] ref short Index);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1745027115)]
        void set_PicLVisible([In, Out] ref short Index, [In] bool p1);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1745027114)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_PicLCaption([In, Out] ref short Index);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1745027114)]
        void set_PicLCaption([In, Out] ref short Index, [In, MarshalAs(UnmanagedType.BStr)] string p1);
    }
}
