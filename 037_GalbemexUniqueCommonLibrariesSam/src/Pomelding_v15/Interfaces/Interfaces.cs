// The PO component 1.5 handler interfaces, named by the handlers' declarations. Nothing calls through them: each
// holds its handler's own Target/Add/Get members; IPomeldingHandlerBase names the message only (as
// ISysvakHendelseRequest does).
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.Interfaces
{
    /// <summary>
    /// Declares one handler contract per PO component 1.5 message type, each extending
    /// IPomeldingHandlerBase, which adds nothing to IMessage. Most contracts declare a single
    /// Target method for their root element. IPasientlogistikkHandler is the larger one: it pairs a
    /// Target method and an Add…Target method for each of its five notices, and it reports through
    /// GetPasientlogistikk which of those notices are present.
    /// </summary>
    public interface IPomeldingHandlerBase : IMessage
    {
    }

    public interface IInnleggelsesrapportHandler : IPomeldingHandlerBase
    {
        void TargetInnleggelsesrapport();
    }

    public interface IHelseopplysningerTilLegeHandler : IPomeldingHandlerBase
    {
        /// <summary>
        /// The handler named for health information to a doctor targets the Konsultasjon root
        /// element, not a root named after the handler.
        /// </summary>
        void TargetKonsultasjon();
    }

    public interface IHelseopplysningerVedSoknadHandler : IPomeldingHandlerBase
    {
        void TargetHelseopplysningerVedSoknad();
    }

    public interface IMedisinskeOpplysningerHandler : IPomeldingHandlerBase
    {
        void TargetOverforingMedisinskeOpplysninger();
    }

    public interface IMeldingFravarHandler : IPomeldingHandlerBase
    {
        void TargetMeldingFravar();
    }

    public interface IOrienteringOmTjenestetilbudHandler : IPomeldingHandlerBase
    {
        void TargetOrienteringOmTjenesteTilbud();
    }

    public interface ITverrfagligEpikriseHandler : IPomeldingHandlerBase
    {
        void TargetTverrfagligEpikrise();
    }

    public interface IPasientlogistikkHandler : IPomeldingHandlerBase
    {
        void TargetPasientlogistikk();
        /// <summary>
        /// Reports through five out flags which notices the message holds. The flags come in the
        /// same order as the Target/Add pairs declared below, so each flag corresponds to one pair.
        /// </summary>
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
