using System.Runtime.InteropServices;

namespace NorveRen
{
	/// <summary>
	/// Coclass interface of the teeth widget: its default interface _ctl_Tenner and its events.
	/// </summary>
	[ComImport]
	[Guid("631DAAF6-2EBA-4788-AD9F-1554AAFE309D")]
	[CoClass(typeof(ctl_TennerClass))]
	public interface ctl_Tenner : _ctl_Tenner, __ctl_Tenner_Event
	{
	}

	/// <summary>
	/// Event source interface of the widget; the control declares no events on it.
	/// </summary>
	[ComImport]
	[Guid("23B2BC8F-875F-4E02-A5F7-FEFD7AAA738C")]
	[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
	[TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
	public interface __ctl_Tenner
	{
	}

	[ComEventInterface(typeof(__ctl_Tenner), typeof(__ctl_Tenner_EventProvider))]
	[TypeLibType(TypeLibTypeFlags.FHidden)]
	[ComVisible(false)]
	public interface __ctl_Tenner_Event
	{
	}
}
