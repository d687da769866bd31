/*
 * Wraps a COM status control for .NET code. StatusClass is an imported coclass whose properties,
 * methods and events have no managed bodies, so the runtime routes each call to the COM object
 * using the dispatch ID on its attribute. __Status_SinkHelper implements the control's outgoing
 * __Status event interface. When the control calls MtClick, TannPMouseDown or TnLClick on the
 * sink, it forwards the call to the delegate in the matching field. The sink starts with no
 * delegates and a zero cookie, so calls reaching it are ignored until those fields are assigned.
 */
namespace StatusCtrl
{
	using System;
	using System.Runtime.CompilerServices;
	using System.Runtime.InteropServices;

	/// <summary>
	/// FHidden keeps the sink out of type-library browsing, and ClassInterfaceType.None gives it no
	/// generated class interface, so COM reaches it only through __Status.
	/// </summary>
	[TypeLibType(TypeLibTypeFlags.FHidden)]
	[ClassInterface(ClassInterfaceType.None)]
	public sealed class __Status_SinkHelper : __Status
	{
		/// <summary>
		/// The constructor sets this to zero, and nothing in this class reads or changes it
		/// afterwards.
		/// </summary>
		public int m_dwCookie;
		/// <summary>
		/// Each delegate field backs one event of __Status; a null field means no handler is
		/// attached, and one delegate can hold several handlers combined.
		/// </summary>
		public __Status_MtClickEventHandler m_MtClickDelegate;
		public __Status_TannPMouseDownEventHandler m_TannPMouseDownDelegate;
		public __Status_TnLClickEventHandler m_TnLClickDelegate;

		/// <summary>
		/// The control calls this on the sink; the event has no arguments, so only the delegate's
		/// own side effects matter.
		/// </summary>
		public void MtClick()
		{
			// A null delegate means no handler is attached, so the call returns silently instead
			// of throwing.
			if (m_MtClickDelegate != null)
			{
				m_MtClickDelegate();
				return;
			}
		}

		/// <summary>
		/// All five values travel by reference, so a handler that assigns to any of them changes
		/// what the control sees after the call returns.
		/// </summary>
		public void TannPMouseDown(ref short a, ref short b, ref short c, ref float d, ref float e)
		{
			if (m_TannPMouseDownDelegate != null)
			{
				m_TannPMouseDownDelegate(ref a, ref b, ref c, ref d, ref e);
				return;
			}
		}

		/// <summary>
		/// The single short is passed by reference, so a handler can change the value the control
		/// receives back.
		/// </summary>
		public void TnLClick(ref short a)
		{
			if (m_TnLClickDelegate != null)
			{
				m_TnLClickDelegate(ref a);
				return;
			}
		}

		/// <summary>
		/// Being internal, only code in this assembly can create a sink, which then needs its
		/// fields filled before it relays anything.
		/// </summary>
		internal __Status_SinkHelper()
		{
			m_dwCookie = 0;
			m_MtClickDelegate = null;
			m_TannPMouseDownDelegate = null;
			m_TnLClickDelegate = null;
		}
	}

	/// <summary>
	/// The Guid is the CLSID the runtime uses to create the COM object on new. The
	/// ComSourceInterfaces string is a null-separated list ending in a double null that names
	/// __Status as the event interface.
	/// </summary>
	[Guid("0A046D5E-5F56-44F0-A659-1B021208526A")]
	[ClassInterface(ClassInterfaceType.None)]
	[TypeLibType(TypeLibTypeFlags.FControl)]
	[ComSourceInterfaces("StatusCtrl.__Status\0\0")]
	[ComImport]
	public class StatusClass : _Status, Status, __Status_Event
	{
		/// <summary>
		/// Extern with no body: the runtime sends both get and set to the control through dispatch
		/// ID 1745027113.
		/// </summary>
		[DispId(1745027113)]
		public virtual extern float MtLeft { [MethodImpl(MethodImplOptions.InternalCall), DispId(1745027113)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(1745027113)] set; }

		[DispId(1745027112)]
		public virtual extern float MtWidth { [MethodImpl(MethodImplOptions.InternalCall), DispId(1745027112)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(1745027112)] set; }

		[DispId(1745027111)]
		public virtual extern string MtCaption { [MethodImpl(MethodImplOptions.InternalCall), DispId(1745027111)] [return: MarshalAs(UnmanagedType.BStr)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(1745027111)] [param: In, MarshalAs(UnmanagedType.BStr)] set; }

		/// <summary>
		/// OLE_COLOR is a 32-bit unsigned COM color value, so the alias keeps the type library's
		/// meaning while C# sees a uint.
		/// </summary>
		[DispId(1745027110), ComAliasName("stdole.OLE_COLOR")]
		public virtual extern uint MtBackColor { [MethodImpl(MethodImplOptions.InternalCall), DispId(1745027110)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(1745027110)] set; }

		[DispId(1745027109)]
		public virtual extern string MtTag { [MethodImpl(MethodImplOptions.InternalCall), DispId(1745027109)] [return: MarshalAs(UnmanagedType.BStr)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(1745027109)] [param: In, MarshalAs(UnmanagedType.BStr)] set; }

		/// <summary>
		/// C# cannot declare named indexed properties, so the TnLLeft property appears as this
		/// getter and the setter below, which share one dispatch ID.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1745027119)]
		public virtual extern float get_TnLLeft([In][Out] ref short Index);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1745027119)]
		public virtual extern void set_TnLLeft([In][Out] ref short Index, [In] float p1);

		/// <summary>
		/// The [In][Out] ref signature means callers must pass a variable, and the control may
		/// write a new value into it.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1610809397)]
		public virtual extern void ResizeTeethBoxes([In][Out]ref int lngWidth);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1610809398)]
		public virtual extern void XReset([In][Out] ref short idx);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1610809399)]
		public virtual extern void XBroledd([In][Out] ref short idx);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1610809400)]
		public virtual extern void XBropillar([In][Out] ref short idx);

		/// <summary>
		/// Like the other X methods, this one takes an index and, here, an int by reference; what
		/// the control does with them happens entirely on the COM side.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1610809401)]
		public virtual extern void XEndo([In][Out] ref short idx, [In][Out] ref int Farge);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1610809402)]
		public virtual extern void XEx([In][Out] ref short idx);

		/// <summary>
		/// Argument order differs between methods: here the int comes first, unlike XEndo, where
		/// idx leads, so callers must match each signature.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1610809403)]
		public virtual extern void XFlate([In][Out] ref int Farge, [In][Out] ref short idx, [In][Out] ref short Fl);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1610809404)]
		public virtual extern void XKaries([In][Out] ref int Farge, [In][Out] ref short idx, [In][Out] ref short Fl, [In][Out] ref short CodeX);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1610809405)]
		public virtual extern void XKrone([In][Out] ref short idx);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1610809406)]
		public virtual extern void XManglende([In][Out] ref short idx);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1610809407)]
		public virtual extern void XMTann([In][Out] ref short idx);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1610809408)]
		public virtual extern void XObs([In][Out] ref int Farge, [In][Out] ref short idx, [In][Out] ref short Fl);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1610809409)]
		public virtual extern void XProtese([In][Out] ref short idx);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1610809410)]
		public virtual extern void XRotrest([In][Out] ref short idx);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1610809411)]
		public virtual extern void XSTann([In][Out] ref short idx);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1610809412)]
		public virtual extern void XEndoF([In][Out] ref short idx, [In][Out] ref int Farge);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1610809413)]
		public virtual extern void XTraume([In][Out] ref short idx, [In][Out] ref int Farge);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1610809414)]
		public virtual extern void XSkrue([In][Out] ref short idx, [In][Out] ref int Farge);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1610809415)]
		public virtual extern void XKirurgi([In][Out] ref short idx, [In][Out] ref int Farge);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1610809416)]
		public virtual extern void XAgenesi([In][Out] ref short idx, [In][Out] ref int Farge);

		/// <summary>
		/// Unlike MtBackColor's uint OLE_COLOR, this color goes in as a signed int passed by
		/// reference.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1610809417)]
		public virtual extern void SetTnLBackColor([In][Out] ref short idx, [In][Out] ref int BackColor);

		/// <summary>
		/// Getter half of the indexed TnLWidth property; set_TnLWidth shares dispatch ID
		/// 1745027118, so COM sees one property.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1745027118)]
		public virtual extern float get_TnLWidth([In][Out] ref short Index);
				
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1745027118)]
		public virtual extern void set_TnLWidth([In][Out] ref short Index, [In] float p1);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1745027117)]
		[return: MarshalAs(UnmanagedType.BStr)]
		public virtual extern String get_TnLCaption([In][Out] ref short Index);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1745027117)]
		public virtual extern void set_TnLCaption([In][Out] ref short Index, [MarshalAs(UnmanagedType.BStr), In] String p1);

				
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1745027116)]
		[return: MarshalAs(UnmanagedType.BStr)]
		public virtual extern String get_TnLTag([In][Out] ref short Index);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1745027116)]
		public virtual extern void set_TnLTag([In][Out] ref short Index, [MarshalAs(UnmanagedType.BStr), In] String p1);

		/// <summary>
		/// PicLVisible is an indexed boolean property; the getter and setter share dispatch ID
		/// 1745027115.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1745027115)]
		public virtual extern bool get_PicLVisible([In][Out] ref short Index);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1745027115)]
		public virtual extern void set_PicLVisible([In][Out] ref short Index, [In] bool p1);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1745027114)]
		[return: MarshalAs(UnmanagedType.BStr)]
		public virtual extern String get_PicLCaption([In][Out] ref short Index);
		
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1745027114)]
		public virtual extern void set_PicLCaption([In][Out] ref short Index, [MarshalAs(UnmanagedType.BStr), In] String p1);

		/// <summary>
		/// Adding or removing a handler is also extern, so the runtime handles subscription through
		/// the __Status_Event interface this class implements.
		/// </summary>
		[method: MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern event __Status_MtClickEventHandler MtClick;

		[method: MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern event __Status_TannPMouseDownEventHandler TannPMouseDown;

		[method: MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern event __Status_TnLClickEventHandler TnLClick;
	}

}
