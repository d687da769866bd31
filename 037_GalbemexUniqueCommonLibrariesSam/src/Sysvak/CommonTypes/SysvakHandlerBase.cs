// SysvakHandlerBase, the base of the Sysvak handlers (found through the Sysvak.CommonTypes namespace they import). For
// its heirs: they override MessageType and MessageVersion and the MessageHandler members; the message surface
// (IMessage, as MessageSerializer hands the handlers on) and Validate, which no heir writes, sit here, and the reading
// of the validation result (Behandlingsresultat) the responses carry.
using System.Collections;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.CommonTypes.XmlClasses;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.CommonTypes
{
    public abstract class SysvakHandlerBase : MessageHandler, IMessage
    {
        public abstract MessageType MessageType { get; }

        public abstract MessageVersion MessageVersion { get; }

        public void Validate()
        {
            SerializeMessage(true);
        }

        private Behandlingsresultat GetBehandlingsresultat()
        {
            Behandlingsresultat result = GetTarget<IBehandlingsresultatParent>()?.Behandlingsresultat;
            if (result == null)
            {
                throw new MandatoryTagMissingException("Behandlingsresultat");
            }
            return result;
        }

        /// <summary>Whether the registry found errors, warnings or information in the request.</summary>
        public void GetBehandlingsresultat(out bool harValideringsFeil, out bool harValideringsAdvarsel, out bool harValideringsInformasjon)
        {
            Behandlingsresultat result = GetBehandlingsresultat();
            harValideringsFeil = result.HarValideringsFeil;
            harValideringsAdvarsel = result.HarValideringsAdvarsel;
            harValideringsInformasjon = result.HarValideringsInformasjon;
        }

        /// <summary>Call repeatedly while it returns true to read every validation message.</summary>
        public bool GetNextValideringsmelding(out string arsak, out ValideringsmeldingType? type, out string felt)
        {
            Behandlingsresultat result = GetBehandlingsresultat();
            IEnumerator enumerator = result.ValideringsmeldingCollectionEnum;
            Valideringsmelding melding = GetNext<Valideringsmelding>(result.__ValideringsmeldingCollection, ref enumerator);
            arsak = GetCSValue(melding?.__Arsak);
            type = melding != null && melding.__ValideringsmeldingTypeSpecified ? melding.__ValideringsmeldingType : null;
            felt = melding?.__Felt;
            return melding != null;
        }
    }
}
