// Waiting piece of MessageSerializer.DeserializeMessage: the switch cases whose handlers are left out or stand nowhere
// (Pomelding v15 HelseopplysningerHandler/MeldingFravarHandlerV15: no file holds them; the other Pomelding v15/v16
// handlers: left out, see the project file). Moved unchanged; left out (README).
// waits for: The type or namespace name 'InnleggelsesrapportHandler' could not be found
using System;
using System.IO;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.SMSLink;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Epikrise;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.AppRec;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Labsvar;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Dialogmelding;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v16;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Medaxess;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJEkstrakt;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJCave;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJJournalnotat;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJLegemiddel;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJTilleggsinfo;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.MsgHead;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.KodeverkRequest;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.KodeverkResponse;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.HendelseRequest;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.HendelseResponse;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.SokRequest;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.SokResponse;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Vederlagstrekk;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Rekvisisjon;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Personer;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.IncomeRequest;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.TjenesteOversikt;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1
{
    public static partial class MessageSerializer
    {
        static partial void DeserializeWaitingMessage(MessageType mt, Stream xmlMessage, bool verifySchema, ref IMessage result)
        {
            result = Deserialize();
            IMessage Deserialize()
            {
            switch (mt)
            {
                case MessageType.INNLEGGELSESRAPPORT:
                    return new InnleggelsesrapportHandler(xmlMessage, verifySchema);
                // KONSULTASJON and HelseopplysningerTilLege share one handler, just as
                // HelseopplysningerVedSoknad and HELSEOPPLYSNINGER do below.
                case MessageType.KONSULTASJON:
                case MessageType.HelseopplysningerTilLege:
                    return new HelseopplysningerTilLegeHandler(xmlMessage, verifySchema);
                case MessageType.HelseopplysningerVedSoknad:
                case MessageType.HELSEOPPLYSNINGER:
                    return new HelseopplysningerHandler(xmlMessage, verifySchema);
                case MessageType.FRAVARSMELDING:
                    return new MeldingFravarHandlerV15(xmlMessage, verifySchema);
                case MessageType.ORIENTERING_TJENESTETILBUD:
                    return new OrienteringOmTjenestetilbudHandler(xmlMessage, verifySchema);
                case MessageType.PASIENTLOGISTIKK:
                    return new PasientlogistikkHandler(xmlMessage, verifySchema);
                case MessageType.TVERRFAGLIG_EPIKRISE:
                    return new TverrfagligEpikriseHandler(xmlMessage, verifySchema);
                case MessageType.MEDISINSKE_OPPLYSNINGER:
                    return new MedisinskeOpplysningerHandler(xmlMessage, verifySchema);
            }
            return null;
            }
        }
    }
}
