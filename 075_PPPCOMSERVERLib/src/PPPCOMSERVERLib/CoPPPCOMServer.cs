namespace PPPCOMSERVERLib
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// Coclass interface of the card-terminal server: its default interface ICoPPPCOMServer and its
    /// events. New CoPPPCOMServer creates the class named by CoClass: here the server's stand-in,
    /// as no COM object can be created under Mono (CoCreateInstance lives in ole32.dll).
    /// </summary>
    [ComImport]
    [Guid("33EF9EE2-6323-4F7A-918D-8A0DB4D72F44")]
    [CoClass(typeof(Server.CoPPPCOMServer))]
    public interface CoPPPCOMServer : ICoPPPCOMServer, _ICoPPPCOMServerEvents_Event
    {
    }

    /// <summary>
    /// The HandleEvent event of the _ICoPPPCOMServerEvents source interface as a .NET event; a COM
    /// object's handlers go through _ICoPPPCOMServerEvents_EventProvider.
    /// </summary>
    [ComEventInterface(typeof(_ICoPPPCOMServerEvents), typeof(_ICoPPPCOMServerEvents_EventProvider))]
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    [ComVisible(false)]
    public interface _ICoPPPCOMServerEvents_Event
    {
        event _ICoPPPCOMServerEvents_HandleEventEventHandler HandleEvent;
    }
}
