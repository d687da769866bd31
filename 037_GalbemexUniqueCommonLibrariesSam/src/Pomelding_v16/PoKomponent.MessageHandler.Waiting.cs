// Waiting piece of poKomponentHandlerBase: its members that read and write the PO component's content classes (absent from the
// first commit; only the roots and Pasientlogistikk's notices are written). Moved unchanged; left out (README).
// waits for: The type or namespace name 'IInformasjonOmForsendelsenParent' could not be found (and about 130 more content classes and parent interfaces of the PO component)
using System;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJCave;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJJournalnotat;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJJournalnotat.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJLegemiddel;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJLegemiddel.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.Common.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.Common.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJCave.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.Templates;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.MessageCodes;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.MessageCodes.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v14;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v16.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v16.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Validation;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools;
using System.Collections.Generic;
using System.IO;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v16
{
    public abstract partial class poKomponentHandlerBase
    {
        /// <summary>
        /// This steps out of the previous TilknyttetEnhet before advancing.
        /// </summary>
        public bool TargetNextTilknyttetEnhet()
        {
            StepOutIfCurrentTargetTypeOf<TilknyttetEnhet>();

            var parent = GetTarget<ITilknyttetEnhetCollectionParent>();
            var enumeration = parent.TilknyttetEnhetEnum;

            return TargetNext(parent.TilknyttetEnhetCollection, ref enumeration);
        }

        public void GetTilknyttetEnhet(out string merknad)
        {
            var tilknyttetEnhet = GetTarget<TilknyttetEnhet>();
            merknad = tilknyttetEnhet.__Merknad;
        }

        public void AddTilknyttetEnhetTarget(string merknad)
        {
            var parent = GetTarget<ITilknyttetEnhetCollectionParent>();
            var tilknyttetEnhet = new TilknyttetEnhet();
            tilknyttetEnhet.__Merknad = merknad;
            
            if (parent.TilknyttetEnhetCollection == null)
            {
              parent.TilknyttetEnhetCollection = new TilknyttetEnhetCollection();
            }

            parent.TilknyttetEnhetCollection.Add(tilknyttetEnhet);

            PushTarget(tilknyttetEnhet);
        }

        /// <summary>
        /// This returns false, with nulls, when the parent has no TypeInnholdIMelding.
        /// </summary>
        public bool GetTypeInnholdIMelding(out string typeInnhold, out string typeInnholdKodeverk, out string merknad)
        {
            var parent = GetTarget<ITypeInnholdIMeldingParent>();
            if (parent.TypeInnholdIMelding == null)
            {
                typeInnhold = null;
                typeInnholdKodeverk = null;
                merknad = null;
                return false;
            }

            MessageHandlerTargetingBase.GetCV(parent.TypeInnholdIMelding.__TypeInnhold, out typeInnhold, out typeInnholdKodeverk);
            merknad = parent.TypeInnholdIMelding.__Merknad;

            return true;
        }

        /// <summary>
        /// This replaces any existing content type. The code list is supplied by the caller.
        /// </summary>
        public void AddTypeInnholdIMelding(string typeInnhold, string typeInnholdKodeverk, string merknad)
        {
            var parent = GetTarget<ITypeInnholdIMeldingParent>();
            parent.TypeInnholdIMelding = new TypeInnholdIMelding();
            parent.TypeInnholdIMelding.__TypeInnhold = GetCV(typeInnholdKodeverk, typeInnhold);
            parent.TypeInnholdIMelding.__Merknad = merknad;
        }

        /// <summary>
        /// This pushes the interpreter-need person of the current AssistertKommunikasjon.
        /// </summary>
        public bool TargetPersonTolkebehov()
        {
            var infoAssistertKommunikasjon = GetTarget<AssistertKommunikasjon>();
            return PushTarget(infoAssistertKommunikasjon.__PersonTolkebehov);
        }

        public bool TargetPreferertTolk()
        {
            var infoAssistertKommunikasjon = GetTarget<AssistertKommunikasjon>();
            return PushTarget(infoAssistertKommunikasjon.__PreferertTolk);
        }

        public bool TargetFramsattAv()
        {
            var reservasjonOnske = GetTarget<ReservasjonOnske>();
            return PushTarget(reservasjonOnske.__FramsattAv);
        }

        /// <summary>
        /// For ReservasjonOnsket som er trukket tilbake i sin helhet vil det her kunne settes feltet til hvem
        /// (fødselsnummer) som trakk onsket tilbake.
        /// </summary>
        public bool TargetTrukketTilbakeAv()
        {
            var reservasjonOnske = GetTarget<ReservasjonOnske>();
            return PushTarget(reservasjonOnske.__TrukketTilbakeAv);
        }

    }
}
