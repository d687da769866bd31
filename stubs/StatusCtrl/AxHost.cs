// Stands in for System.Windows.Forms.AxHost in the AxImp wrapper AxStatusCtrl (Mono hosts no ActiveX): the
// wrapper's own namespace names this class first, so AxStatus derives from the stand-in host (stubs/AxHost).
namespace AxStatusCtrl
{
    public abstract class AxHost : AxHosting.AxHost
    {
        protected AxHost(string clsid) : base(clsid)
        {
        }
    }
}
