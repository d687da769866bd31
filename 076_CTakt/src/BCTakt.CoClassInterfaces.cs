namespace CTakt
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// Coclass interface of the case component: its default interface _BCTakt and its events.
    /// New BCTakt creates the class named by CoClass: here the component's stand-in, as no COM
    /// object can be created under Mono (CoCreateInstance lives in ole32.dll).
    /// </summary>
    [ComImport, Guid("583E0B03-60FD-4A08-89E3-01449B326699"), CoClass(typeof(Server.BCTakt))]
    public interface BCTakt : _BCTakt, __BCTakt_Event
    {
    }

    /// <summary>
    /// Coclass interface of the component's database class, default interface _DBCTakt.
    /// </summary>
    [ComImport, Guid("65E572F4-3F63-42CC-805D-E09917599A73"), CoClass(typeof(Server.DBCTakt))]
    public interface DBCTakt : _DBCTakt
    {
    }

    /// <summary>
    /// The events of the __BCTakt source interface as .NET events; a COM object's handlers go
    /// through __BCTakt_EventProvider.
    /// </summary>
    [ComEventInterface(typeof(__BCTakt), typeof(__BCTakt_EventProvider)), TypeLibType(16), ComVisible(false)]
    public interface __BCTakt_Event
    {
        event __BCTakt_CloseCtaktEventHandler CloseCtakt;
        event __BCTakt_UpdateJournalEventHandler UpdateJournal;
    }

    internal sealed partial class __BCTakt_EventProvider
    {
        event __BCTakt_CloseCtaktEventHandler __BCTakt_Event.CloseCtakt
        {
            add { add_CloseCtakt(value); }
            remove { remove_CloseCtakt(value); }
        }

        event __BCTakt_UpdateJournalEventHandler __BCTakt_Event.UpdateJournal
        {
            add { add_UpdateJournal(value); }
            remove { remove_UpdateJournal(value); }
        }
    }
}
