namespace StatusCtrl
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// Coclass interface of the chart control: its default interface _Status and its events.
    /// </summary>
    [ComImport, Guid("F5690FFB-D733-4A0D-A35F-E7E40071367E"), CoClass(typeof(StatusClass))]
    public interface Status : _Status, __Status_Event
    {
    }

    /// <summary>
    /// The events of the __Status source interface as .NET events; a COM object's handlers go
    /// through __Status_EventProvider.
    /// </summary>
    [ComEventInterface(typeof(__Status), typeof(__Status_EventProvider)), TypeLibType(TypeLibTypeFlags.FHidden), ComVisible(false)]
    public interface __Status_Event
    {
        event __Status_MtClickEventHandler MtClick;
        event __Status_TannPMouseDownEventHandler TannPMouseDown;
        event __Status_TnLClickEventHandler TnLClick;
    }
}
