// The PO component 1.6 handler interfaces, named by poKomponentHandlerBase's and PasientlogistikkHandler's
// declarations. Nothing calls through them: IPasientlogistikkHandler holds the handler's own Target/Add/Get members;
// IPomeldingHandlerBase names the message only (as ISysvakHendelseRequest does).
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v16.Interfaces
{
    public interface IPomeldingHandlerBase : IMessage
    {
    }

    public interface IPasientlogistikkHandler : IPomeldingHandlerBase
    {
        void TargetPasientlogistikk();
        void GetPasientlogistikk(out bool hasOrienteringOmDod, out bool hasMeldingOmUtskrevetPasient, out bool hasMeldingOmUtskrivngsklarPasient, out bool hasAvmeldingUtskrivningsklarPasient, out bool hasMeldingInnlagtPasient);
        void TargetOrienteringOmDod();
        void AddOrienteringOmDodTarget();
        bool TargetMeldingOmUtskrevetPasient();
        void AddMeldingOmUtskrevetPasientTarget();
        void TargetMeldingUtskrivningsklarPasient();
        void AddMeldingUtskrivningsklarPasientTarget();
        void TargetAvmeldingUtskrivningsklarPasient();
        void AddAvmeldingUtskrivningsklarPasientTarget();
        void TargetMeldingInnlagtPasient();
        void AddMeldingInnlagtPasientTarget();
    }
}
