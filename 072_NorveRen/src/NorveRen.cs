/*
 * Declares managed bindings for a COM control. _ctl_Tenner lists its members with dispatch IDs,
 * and ctl_TennerClass is the imported class that implements them as extern members, so the runtime
 * forwards each call to the COM object. ctl_TennerClass names __ctl_Tenner as its event source,
 * and __ctl_Tenner_SinkHelper implements that interface and holds a cookie. Apart from the
 * helper's constructor, no managed code runs here.
 */
using System;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace NorveRen
{
	/// <summary>
	/// ClassInterfaceType.None exposes this helper to COM only through the interfaces it
	/// implements, with no generated class interface.
	/// </summary>
	[TypeLibType(TypeLibTypeFlags.FHidden)]
	[ClassInterface(ClassInterfaceType.None)]
	public sealed class __ctl_Tenner_SinkHelper : __ctl_Tenner
	{
		/// <summary>
		/// Public and set to 0 at construction; nothing here changes it afterwards.
		/// </summary>
		public int m_dwCookie;

		internal __ctl_Tenner_SinkHelper()
		{
			this.m_dwCookie = 0;
		}
	}

	[Guid("631DAAF6-2EBA-4788-AD9F-1554AAFE309D")]
	[TypeLibType(4304)]
	[DefaultMember("ReLoad")]
	[ComImport]
	public interface _ctl_Tenner
	{
		/// <summary>
		/// The record whose marked teeth ReLoad and SaveData read and write.
		/// </summary>
		[DispId(1745027072)]
		int ID { [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1745027072)] get; [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1745027072)] set; }

		/// <summary>
		/// DispId 0 together with DefaultMember makes ReLoad the default member for late-bound
		/// callers.
		/// </summary>
		[DispId(0)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void ReLoad();

		/// <summary>
		/// Each ref argument is passed in and copied back, so the caller sees any values the COM
		/// side changes.
		/// </summary>
		[DispId(1610809350)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void SettTann([In] [Out] ref short Kode, [In] [Out] ref bool Implantat, [In] [Out] ref bool Fester, [In] [Out] ref bool Klammer);

		/// <summary>
		/// The object argument travels as a VARIANT that the callee may replace, and the result
		/// comes back as a BSTR.
		/// </summary>
		[DispId(1610809353)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.BStr)]
		string BStr([In] [Out] [MarshalAs(UnmanagedType.Struct)] ref object str);

		[DispId(1610809357)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void HentData();

		[DispId(1610809360)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void SaveData();

		[DispId(1610809364)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void HentOpusData();
	}

	/// <summary>
	/// The event-interface list is separated by null characters and ends with two of them; here it
	/// names only __ctl_Tenner.
	/// </summary>
	[Guid("D92DFE03-FA9F-42BA-94D9-AAA67B586FA6")]
	[ComSourceInterfaces("NorveRen.__ctl_Tenner\0\0")]
	[TypeLibType(36)]
	[ClassInterface(ClassInterfaceType.None)]
	[DefaultMember("ReLoad")]
	[ComImport]
	public class ctl_TennerClass : _ctl_Tenner, ctl_Tenner, __ctl_Tenner_Event
	{
		/// <summary>
		/// Members have no managed body, and each DispId matches the same member on _ctl_Tenner.
		/// </summary>
		[DispId(1745027072)]
		public virtual extern int ID { [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1745027072)] get; [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1745027072)] set; }

		[DispId(0)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void ReLoad();

		[DispId(1610809350)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void SettTann([In] [Out] ref short Kode, [In] [Out] ref bool Implantat, [In] [Out] ref bool Fester, [In] [Out] ref bool Klammer);

		[DispId(1610809353)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.BStr)]
		public virtual extern string BStr([In] [Out] [MarshalAs(UnmanagedType.Struct)] ref object str);

		[DispId(1610809357)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void HentData();

		[DispId(1610809360)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void SaveData();

		[DispId(1610809364)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void HentOpusData();
	}
}
