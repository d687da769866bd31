// Stands in for System.Windows.Forms.AxHost in the AxImp wrapper AxNorveRen (Mono hosts no ActiveX): the
// wrapper's own namespace names this class first, so Axctl_Tenner derives from the stand-in host (stubs/AxHost).
namespace AxNorveRen
{
    public abstract class AxHost : AxHosting.AxHost
    {
        protected AxHost(string clsid) : base(clsid)
        {
        }
    }
}
