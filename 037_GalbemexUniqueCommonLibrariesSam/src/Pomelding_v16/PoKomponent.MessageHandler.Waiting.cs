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
        /// This replaces any existing InfoAndreViktigeOpplysninger and makes the new one the
        /// target.
        /// </summary>
        public void AddInfoAndreViktigeOpplysningerTarget()
        {
            var parent = GetTarget<IInfoAndreViktigeOpplysningerParent>();
            var infoAndreViktigeOpplysninger = new InfoAndreViktigeOpplysninger();
            
            parent.InfoAndreViktigeOpplysninger = infoAndreViktigeOpplysninger;
            PushTarget(infoAndreViktigeOpplysninger);
        }

        public bool TargetInfoAndreViktigeOpplysninger()
        {
            var infoAndreViktigeOpplysninger = GetTarget<IInfoAndreViktigeOpplysningerParent>().InfoAndreViktigeOpplysninger;
            return PushTarget(infoAndreViktigeOpplysninger);
        }

        /// <summary>
        /// OpplysningerAndreFaggrupper either fills a single slot or is appended to a collection,
        /// depending on the current target.
        /// </summary>
        public void AddOpplysningerAndreFaggrupperTarget()
        {
            var mainOpplysninger = new OpplysningerAndreFaggrupper();
            var parent = GetTarget();
            if (parent is IOpplysningerAndreFaggrupperParent)
            {
                ((IOpplysningerAndreFaggrupperParent)parent).OpplysningerAndreFaggrupper = mainOpplysninger;
            }
            else if (parent is IOpplysningerAndreFaggrupperCollectionParent)
            {
                var collectionOpplysninger = (IOpplysningerAndreFaggrupperCollectionParent)parent;
                if (collectionOpplysninger.OpplysningerAndreFaggrupperCollection == null)
                {
                    collectionOpplysninger.OpplysningerAndreFaggrupperCollection =
                        new Pomelding_v16.XmlClasses.OpplysningerAndreFaggrupperCollection();
                }

                collectionOpplysninger.OpplysningerAndreFaggrupperCollection.Add(mainOpplysninger);
            }
            else
            {
                throw new Exceptions.InvalidTargetException(parent.GetType(),
                    typeof(IOpplysningerAndreFaggrupperParent),
                    typeof(Pomelding_v16.XmlClasses.IOpplysningerAndreFaggrupperCollectionParent));
            }
            PushTarget(mainOpplysninger);
        }

        /// <summary>
        /// This pushes the single Ansvarlig of the current parent.
        /// </summary>
        public bool TargetAnsvarlig()
        {
            var ansvarlig = GetTarget<IAnsvarligParent>().Ansvarlig;
            return PushTarget(ansvarlig);
        }

        public bool TargetNextAnsvarlig()
        {
            StepOutIfCurrentTargetTypeOf<Ansvarlig>();
            var parent = GetTarget<IAnsvarligCollectionParent>();
            var enumeration = parent.AnsvarligEnum;
            return TargetNext(parent.AnsvarligCollection, ref enumeration);
        }

        public bool TargetInfoKartleggingFunksjonsniva()
        {
            var infoKartlegging = GetTarget<IInfoKartleggingFunksjonsnivaParent>().InfoKartleggingFunksjonsniva;
            return PushTarget(infoKartlegging);
        }

        public void AddInfoKartleggingFunksjonsnivaTarget()
        {
            var parent = GetTarget<IInfoKartleggingFunksjonsnivaParent>();
            parent.InfoKartleggingFunksjonsniva = new InfoKartleggingFunksjonsniva();
            PushTarget(parent.InfoKartleggingFunksjonsniva);
        }

        /// <summary>
        /// The care-load value is returned as a string only when its marker is set. Otherwise it is
        /// null.
        /// </summary>
        public void GetSamletVurderingFunksjonsniva(out string pleietyngde, out string vurderingPleietyngde, out string merkad)
        {
            pleietyngde = null;
            var samletVurdering = GetTarget<InfoKartleggingFunksjonsniva>().__SamletVurderingFunksjonsniva;
            merkad = samletVurdering.__Merknad;
            vurderingPleietyngde = samletVurdering.__VurderingPleietyngde;

            if (samletVurdering.__PleietyngdeSpecified)
            {
                pleietyngde = MessageHandlerTargetingBase.GetDecimal(samletVurdering.__Pleietyngde);
            }
        }

        /// <summary>
        /// The care-load value is parsed with GetDecimal and always marked as specified. Any
        /// existing summary is replaced.
        /// </summary>
        public void AddSamletVurderingFunksjonsniva(string pleietyngde, string vurderingPleietyngde, string merknad)
        {
            var samletVurderingFunksjonsniva = new Pomelding_v16.XmlClasses.SamletVurderingFunksjonsniva();
            samletVurderingFunksjonsniva.__Pleietyngde = MessageHandlerTargetingBase.GetDecimal(pleietyngde);
            samletVurderingFunksjonsniva.__PleietyngdeSpecified = true;
            samletVurderingFunksjonsniva.__VurderingPleietyngde = vurderingPleietyngde;
            samletVurderingFunksjonsniva.__Merknad = merknad;
            GetTarget<Pomelding_v16.XmlClasses.InfoKartleggingFunksjonsniva>().__SamletVurderingFunksjonsniva = samletVurderingFunksjonsniva;
        }

        /// <summary>
        /// The assessed functions are walked one per call. Only the code value is returned.
        /// </summary>
        public bool GetNextKartlagtFunksjon(out string funksjonsvariabel, out string vurdering, out string merknad)
        {

            var parent = GetTarget<Pomelding_v16.XmlClasses.InfoKartleggingFunksjonsniva>();
            var enumeration = parent.KartlagtFunksjonEnum;
            var kartlagtFunksjon = GetNext<Pomelding_v16.XmlClasses.KartlagtFunksjon>(parent.__KartlagtFunksjonCollection, ref enumeration);
            merknad = null;
            vurdering = null;
            funksjonsvariabel = null;
            if (kartlagtFunksjon != null)
            {
                merknad = kartlagtFunksjon.__Merknad;
                vurdering = kartlagtFunksjon.__Vurdering;
                funksjonsvariabel = MessageHandlerTargetingBase.GetCVValue(kartlagtFunksjon.__Funksjonsvariabel);
            }

            return kartlagtFunksjon != null;
        }

        public void AddKartlagtFunksjon(string funksjonsvariabel, string vurdering, string merknad)
        {
            var kartlagtFunksjon = new Pomelding_v16.XmlClasses.KartlagtFunksjon();

            kartlagtFunksjon.__Vurdering = vurdering;
            kartlagtFunksjon.__Merknad = merknad;
            // The function variable is coded against list 9111.
            kartlagtFunksjon.__Funksjonsvariabel = GetCV(MessageCode.KithCode.code_9111_iPLOSFunksjonsvariabel, funksjonsvariabel);

            var parent = GetTarget<Pomelding_v16.XmlClasses.InfoKartleggingFunksjonsniva>();
            if (parent.__KartlagtFunksjonCollection == null)
            {
                parent.__KartlagtFunksjonCollection = new KartlagtFunksjonCollection();
            }
            parent.__KartlagtFunksjonCollection.Add(kartlagtFunksjon);
        }

        /// <summary>
        /// This reads the single Ansvarlig of the parent. Unset flags and times fall back to false
        /// or null.
        /// </summary>
        public void GetAnsvarlig(out string typeHendelse, out DateTime? tidspunktForHendelse, out bool ekstern, out string merknad)
        {
            tidspunktForHendelse = null;
            ekstern = false;
            var ansvarlig = GetTarget<IAnsvarligParent>().Ansvarlig;

            if (ansvarlig.__TidspunktForHendelseSpecified)
            {
                tidspunktForHendelse = ansvarlig.__TidspunktForHendelse;
            }
            typeHendelse = MessageHandlerTargetingBase.GetCVValue(ansvarlig.__TypeHendelse);
            merknad = ansvarlig.__Merknad;

            if (ansvarlig.__EksternSpecified)
            {
                ekstern = ansvarlig.__Ekstern;
            }
        }

        /// <summary>
        /// The next Ansvarlig from the collection is read directly, with no check for the end of
        /// the collection.
        /// </summary>
        public void GetNextAnsvarlig(out string typeHendelse, out DateTime? tidspunktForHendelse, out bool ekstern, out string merknad)
        {
            tidspunktForHendelse = null;
            ekstern = false;
            var parent = GetTarget<IAnsvarligCollectionParent>();
            var enumeration = parent.AnsvarligEnum;
            var ansvarlig = GetNext<Ansvarlig>(parent.AnsvarligCollection, ref enumeration);

            if (ansvarlig.__TidspunktForHendelseSpecified)
            {
                tidspunktForHendelse = ansvarlig.__TidspunktForHendelse;

            }
            typeHendelse = MessageHandlerTargetingBase.GetCVValue(ansvarlig.__TypeHendelse);
            merknad = ansvarlig.__Merknad;

            if (ansvarlig.__EksternSpecified)
            {
                ekstern = ansvarlig.__Ekstern;
            }
        }

        /// <summary>
        /// The event type uses list 9131. Ekstern is always written. The item fills a single slot
        /// or is appended, depending on the current target.
        /// </summary>
        public void AddAnsvarligTarget(string typeHendelse, DateTime? tidspunktForHendelse, bool ekstern, string merknad)
        {
            var ansvarlig = new Ansvarlig();

            ansvarlig.__TypeHendelse = GetCV(MessageCode.KithCode.code_9131_TypeHendelse, typeHendelse);

            if (tidspunktForHendelse != null)
            {
                ansvarlig.__TidspunktForHendelse = MessageHandlerTargetingBase.GetDateTime(tidspunktForHendelse.Value);
                ansvarlig.__TidspunktForHendelseSpecified = true;
            }
            ansvarlig.__Ekstern = ekstern;
            ansvarlig.__EksternSpecified = true;
            ansvarlig.__Merknad = merknad;

            var parent = GetTarget();
            if (parent is IAnsvarligParent)
            {
                ((IAnsvarligParent)parent).Ansvarlig = ansvarlig;
            }
            else if (parent is IAnsvarligCollectionParent)
            {
                var collectionParent = (IAnsvarligCollectionParent)parent;
                if (collectionParent.AnsvarligCollection == null)
                {
                    collectionParent.AnsvarligCollection = new AnsvarligCollection();
                }
                collectionParent.AnsvarligCollection.Add(ansvarlig);

            }
            else
            {
                throw new Exceptions.InvalidTargetException(parent.GetType(),
                    typeof(IAnsvarligParent),
                    typeof(IAnsvarligCollectionParent));
            }

            PushTarget(ansvarlig);
        }

        public bool TargetInfoInformasjonGitt()
        {
            var parent = GetTarget<IInfoInformasjonGittParent>();
            return PushTarget(parent.InformasjonGitt);
        }

        /// <summary>
        /// This creates an empty InfoInformasjonGitt and pushes it, so that InformasjonGitt entries
        /// can be added beneath it.
        /// </summary>
        public void AddInfoInformasjonGittTarget()
        {
            var infoInformasjonGitt = new InfoInformasjonGitt();
            
            var parent = GetTarget();

            // Denne klassen kan ha foreldre som er enten *Parent- eller CollectionParent-klassene
            if (parent is IInfoInformasjonGittParent)
            {
                ((IInfoInformasjonGittParent)parent).InformasjonGitt = infoInformasjonGitt;
            }
            else if (parent is IInfoInformasjonGittCollectionParent)
            {
                var collectionParent = (IInfoInformasjonGittCollectionParent)parent;
                if (collectionParent.InfoInformasjonGittCollection == null) {
                    collectionParent.InfoInformasjonGittCollection = new System.Collections.ArrayList();
                }
                collectionParent.InfoInformasjonGittCollection.Add(infoInformasjonGitt);
            }
            else
            {
                throw new Exceptions.InvalidTargetException(parent.GetType()
                    , typeof(IInfoInformasjonGittParent)
                    , typeof(IInfoInformasjonGittCollectionParent));
            }

            PushTarget(infoInformasjonGitt);
        }

      [Obsolete]
        public bool TargetNextInfoInformasjonGitt()
        {
            StepOutIfCurrentTargetTypeOf<InfoInformasjonGitt>();

            var parent = GetTarget<IInfoInformasjonGittCollectionParent>();
            var enumeration = parent.InfoInformasjonGittEnum;

            return TargetNext(parent.InfoInformasjonGittCollection, ref enumeration);
        }

        /// <summary>
        /// This steps out of the previous InformasjonGitt and walks the collection of the current
        /// InfoInformasjonGitt.
        /// </summary>
        public bool TargetNextInformasjonGitt()
        {
            StepOutIfCurrentTargetTypeOf<InformasjonGitt>();
            var infoAvtaleOmLegemiddeladm = GetTarget<InfoInformasjonGitt>();
            var enumeration = infoAvtaleOmLegemiddeladm.InformasjonGittEnum;
            return TargetNext(infoAvtaleOmLegemiddeladm.InformasjonGittCollection, ref enumeration);
        }

        /// <summary>
        /// The date and the spoken flag are read without their Specified markers.
        /// </summary>
        public void GetInformasjonGitt(out string typeInformasjon, out string beskrivelseInformasjon, out bool muntligInformasjon, out DateTime? informasjonGittDato)
        {
            var informasjonGitt = GetTarget<InformasjonGitt>();
            informasjonGittDato = informasjonGitt.__InformasjonGittDato;
            muntligInformasjon = informasjonGitt.__MuntligInformasjon;
            beskrivelseInformasjon = informasjonGitt.__BeskrivelseInformasjon;
            typeInformasjon = MessageHandlerTargetingBase.GetCVValue(informasjonGitt.__TypeInformasjon);
        }

        /// <summary>
        /// The information type uses list 9502. The entry is appended and pushed.
        /// </summary>
        public void AddInformasjonGittTarget(string typeInformasjon, string beskrivelseInformasjon, bool muntligInformasjon, DateTime? informasjonGittDato)
        {
            var informasjonGitt = new InformasjonGitt();
            informasjonGitt.__TypeInformasjon = GetCV(MessageCode.KithCode.code_9502_TypeInformasjon, typeInformasjon);
            informasjonGitt.__BeskrivelseInformasjon = beskrivelseInformasjon;
            informasjonGitt.__MuntligInformasjon = muntligInformasjon;
            informasjonGitt.__MuntligInformasjonSpecified = true;
            if (informasjonGittDato != null)
            {
                informasjonGitt.__InformasjonGittDato = MessageHandlerTargetingBase.GetDateTime(informasjonGittDato.Value);
                informasjonGitt.__InformasjonGittDatoSpecified = true;
            }

            var infoInformasjonGitt = GetTarget<InfoInformasjonGitt>();
            if (infoInformasjonGitt.__InformasjonGittCollection == null)
            {
                infoInformasjonGitt.__InformasjonGittCollection = new InformasjonGittCollection();

            }
            infoInformasjonGitt.__InformasjonGittCollection.Add(informasjonGitt);
            PushTarget(informasjonGitt);

        }

        /// <summary>
        /// This steps out of the previous InfoAssistertKommunikasjon before advancing.
        /// </summary>
        public bool TargetNextInfoAssistertKommunikasjon()
        {
            StepOutIfCurrentTargetTypeOf<InfoAssistertKommunikasjon>();

            var parent = GetTarget<IInfoAssistertKommunikasjonCollectionParent>();
            var enumeration = parent.InfoAssistertKommunikasjonCollectionEnum;

            return TargetNext(parent.InfoAssistertKommunikasjonCollection, ref enumeration);
        }

        public void AddInfoAssistertKommunikasjonTarget()
        {
            var parent = GetTarget<IInfoAssistertKommunikasjonCollectionParent>();
            var infoAssistertKommunikasjon = new InfoAssistertKommunikasjon();

            if (parent.InfoAssistertKommunikasjonCollection == null) {
                parent.InfoAssistertKommunikasjonCollection = new System.Collections.ArrayList();
            }

            parent.InfoAssistertKommunikasjonCollection.Add(infoAssistertKommunikasjon);
            PushTarget(infoAssistertKommunikasjon);
        }

        public void TargetAssistertKommunikasjon()
        {
            var assistertKommunikasjon = GetTarget<IAssistertKommunikasjonSingleParent>().AssistertKommunikasjon;
            PushTarget(assistertKommunikasjon);
        }

        /// <summary>
        /// There is no step-out here, unlike the InfoAssistertKommunikasjon walk above.
        /// </summary>
        public bool TargetNextAssistertKommunikasjon()
        {
            var parent = GetTarget<IAssistertKommunikasjonCollectionParent>();
            var enumeration = parent.AssistertKommunikasjonCollectionEnum;

            return TargetNext(parent.AssistertKommunikasjonCollection, ref enumeration);
        }

        public void GetAssistertKommunikasjon(out bool? horselsvikt, out bool? synsvikt, out string behovTolkSprak, out DateTime? behovOpphortDato, out string merknad)
        {
            AssistertKommunikasjon assistertKommunikasjon = null;
            
            // This first looks for a parent that holds one AssistertKommunikasjon. The lookup does
            // not demand that target, so it returns null when the current target is something
            // else.
            IAssistertKommunikasjonSingleParent parent = GetNonMandatoryTarget<IAssistertKommunikasjonSingleParent>();
            if (parent != null)
            {
                assistertKommunikasjon = parent.AssistertKommunikasjon;
            }

            // When no single-parent holder was found, or it held nothing, the current target
            // itself must be an AssistertKommunikasjon.
            if (assistertKommunikasjon == null)
            {
                assistertKommunikasjon = GetTarget<AssistertKommunikasjon>();
            }

            // An unspecified flag is reported as false, not null. A caller therefore cannot tell
            // "not given" apart from "no" for hearing or vision loss.
            horselsvikt = assistertKommunikasjon.__HorselsviktSpecified ? assistertKommunikasjon.__Horselsvikt : false;
            synsvikt = assistertKommunikasjon.__SynsviktSpecified ? assistertKommunikasjon.__Synsvikt : false;

            behovTolkSprak = MessageHandlerTargetingBase.GetCSValue(assistertKommunikasjon.__BehovTolkSprak);
            behovOpphortDato = MessageHandlerTargetingBase.GetTSValue(assistertKommunikasjon.__BehovOpphortDato);            
            merknad = assistertKommunikasjon.__Merknad;
        }

        public void AddAssistertKommunikasjonTarget(bool? horselsvikt, bool? synsvikt, string behovTolkSprak, DateTime? behovOpphortDato, string merknad)
        {
            var assistertKommunikasjon = new AssistertKommunikasjon();
            assistertKommunikasjon.__Merknad = merknad;
            assistertKommunikasjon.__BehovOpphortDato = MessageHandlerTargetingBase.GetTS(behovOpphortDato);
            // The interpreter language is coded against list 3303, the same list used for the
            // patient's language.
            assistertKommunikasjon.__BehovTolkSprak = GetCS(MessageCode.KithCode.code_3303_Spraak, behovTolkSprak);

            if (synsvikt != null)
            {
                assistertKommunikasjon.__Synsvikt = synsvikt.Value;
                assistertKommunikasjon.__SynsviktSpecified = true;
            }

            if (horselsvikt != null)
            {
                assistertKommunikasjon.__Horselsvikt = horselsvikt.Value;
                assistertKommunikasjon.__HorselsviktSpecified = true;
            }
            
            var parent = GetTarget();

            // The same AssistertKommunikasjon type is hung either on a single-item parent or
            // appended to a collection parent, depending on what the current target is.
            if (parent is IAssistertKommunikasjonSingleParent)
            {
                ((IAssistertKommunikasjonSingleParent)parent).AssistertKommunikasjon = assistertKommunikasjon;
            }
            else if (parent is IAssistertKommunikasjonCollectionParent )
            {
                var collectionParent = (IAssistertKommunikasjonCollectionParent)parent;
                if (collectionParent.AssistertKommunikasjonCollection == null)
                {
                    collectionParent.AssistertKommunikasjonCollection = new System.Collections.ArrayList();
                }
                collectionParent.AssistertKommunikasjonCollection.Add(assistertKommunikasjon);
            }
            else
            {
                // This exception lists both accepted parent interfaces, so the caller can see
                // which target was expected.
                throw new Exceptions.InvalidTargetException(parent.GetType()
                    , typeof(IAssistertKommunikasjonSingleParent)
                    , typeof(IAssistertKommunikasjonCollectionParent));
            }

            PushTarget(assistertKommunikasjon);
        }

        /// <summary>
        /// This steps out of the previous InfoReservasjon and walks the parent's reservation
        /// collection.
        /// </summary>
        public bool TargetNextInfoReservasjon()
        {
            StepOutIfCurrentTargetTypeOf<InfoReservasjon>();

            var parent = GetTarget<IInfoReservasjonCollectionParent>();
            var enumeration = parent.InfoReservasjonEnum;

            return TargetNext(parent.InfoReservasjon, ref enumeration);
        }

        public void AddInfoReservasjonTarget()
        {
            var parent = GetTarget<IInfoReservasjonCollectionParent>();
            var infoReservasjon = new InfoReservasjon();

            if (parent.InfoReservasjon == null) {
                parent.InfoReservasjon = new InfoReservasjonCollection();
            }

            parent.InfoReservasjon.Add(infoReservasjon);
            PushTarget(infoReservasjon);
        }        

        public bool TargetNextReservasjonOnske()
        {
            StepOutIfCurrentTargetTypeOf<ReservasjonOnske>();

            var parent = GetTarget<InfoReservasjon>();
            var enumeration = parent.ReservasjonOnskeEnum;

            return TargetNext(parent.__ReservasjonOnskeCollection, ref enumeration);
        }

        /// <summary>
        /// The dates are read without their Specified markers.
        /// </summary>
        public void GetReservasjonOnske(out string gjelder, out DateTime? framsattDato, out DateTime? trukketTilbakeDato, out string merknad)
        {
            var parent = GetTarget<ReservasjonOnske>();
            merknad = parent.__Merknad;
            trukketTilbakeDato = parent.__TrukketTilbakeDato;
            framsattDato = parent.__FramsattDato;
            gjelder = parent.__Gjelder;
        }

        /// <summary>
        /// framsattDato goes through GetDateTime, while trukketTilbakeDato is stored unchanged.
        /// Each is flagged only when given.
        /// </summary>
        public void AddReservasjonOnskeTarget(string gjelder, DateTime? framsattDato, DateTime? trukketTilbakeDato, string merknad)
        {
            var reservasjonOnske = new ReservasjonOnske();
            reservasjonOnske.__Gjelder = gjelder;
            
            if(framsattDato.HasValue) {
                reservasjonOnske.__FramsattDato = MessageHandlerTargetingBase.GetDateTime(framsattDato.Value);
                reservasjonOnske.__FramsattDatoSpecified = true;
            }
            
            if (trukketTilbakeDato.HasValue) {
                reservasjonOnske.__TrukketTilbakeDato = trukketTilbakeDato.Value;
                reservasjonOnske.__TrukketTilbakeDatoSpecified = true;
            }

            reservasjonOnske.__Merknad = merknad;

            var parent = GetTarget<InfoReservasjon>();
            if (parent.__ReservasjonOnskeCollection == null) {
                parent.__ReservasjonOnskeCollection = new ReservasjonOnskeCollection();
            }

            parent.__ReservasjonOnskeCollection.Add(reservasjonOnske);
            PushTarget(reservasjonOnske);
        }

        public bool TargetOpplysningerAndreFaggrupper()
        {
            var parent = GetTarget<IOpplysningerAndreFaggrupperParent>();
            return PushTarget(parent.OpplysningerAndreFaggrupper);
        }

        /// <summary>
        /// This steps out of the previous OpplysningerAndreFaggrupper before advancing in the
        /// collection parent.
        /// </summary>
        public bool TargetNextOpplysningerAndreFaggrupper()
        {
            StepOutIfCurrentTargetTypeOf<OpplysningerAndreFaggrupper>();

            var parent = GetTarget<Pomelding_v16.XmlClasses.IOpplysningerAndreFaggrupperCollectionParent>();
            var enumeration = parent.OpplysningerAndreFaggrupperEnum;

            return TargetNext(parent.OpplysningerAndreFaggrupperCollection, ref enumeration);
        }

        public bool TargetAndreFagrapporter()
        {
            var parent = GetTarget<IAndreFagrapporterParent>();
            return PushTarget(parent.AndreFagrapporter);
        }

        public void GetAndreFagrapporter(out DateTime? behandlingStart, out string statusInnleggelse, out string statusBehandlingsstart, out string forventetStatusUtskrivning)
        {
            var andreFagrapporter = GetTarget<AndreFagrapporter>();
            forventetStatusUtskrivning = andreFagrapporter.__ForventetStatusUtskriving;
            statusBehandlingsstart = andreFagrapporter.__StatusBehandlingsstart;
            statusInnleggelse = andreFagrapporter.__StatusInnleggelse;
            behandlingStart = andreFagrapporter.__BehandlingStart;
        }

        /// <summary>
        /// These are assigned through public properties, not the __ fields the reader uses, so
        /// those properties decide how each value is stored.
        /// </summary>
        public void AddAndreFagrapporterTarget(DateTime? behandlingStart, string statusInnleggelse, string statusBehandlingsstart, string forventetStatusUtskrivning)
        {
            var parent = GetTarget<IAndreFagrapporterParent>();
            var andreFagrapporter = new AndreFagrapporter();
            if(behandlingStart != null) {
                andreFagrapporter.BehandlingStart = behandlingStart.Value;
            }

            andreFagrapporter.StatusInnleggelse = statusInnleggelse;
            andreFagrapporter.StatusBehandlingsstart = statusBehandlingsstart;
            andreFagrapporter.ForventetStatusUtskriving = forventetStatusUtskrivning;

            parent.AndreFagrapporter = andreFagrapporter;
            PushTarget(andreFagrapporter);
        }

        public bool TargetOpplysningerOmHjelpemidler()
        {
            var parent = GetTarget<IOpplysningerOmHjelpemidlerParent>();
            return PushTarget(parent.OpplysningerOmHjelpemidler);
        }

        public void AddOpplysningerOmHjelpemidlerTarget()
        {
            var parent = GetTarget<IOpplysningerOmHjelpemidlerParent>();
            var opplysningerOmHjelpemidler = new OpplysningerOmHjelpemidler();
            parent.OpplysningerOmHjelpemidler = opplysningerOmHjelpemidler;
            PushTarget(opplysningerOmHjelpemidler);
        }

        /// <summary>
        /// Hearing aid and glasses are both coded against list 8151. Pacemaker is read without its
        /// marker.
        /// </summary>
        public bool GetNextFasteHjelpemidler(out string briller, out string hjelpemiddelHorsel, out bool? paceMaker, out string merknad)
        {
            merknad = null;
            paceMaker = null;
            hjelpemiddelHorsel = null;
            briller = null;

            var parent = GetTarget<OpplysningerOmHjelpemidler>();
            var enumeration = parent.FasteHjelpemidlerEnum;
            var fh = GetNext<FasteHjelpemidler>(parent.__FasteHjelpemidlerCollection, ref enumeration);
            if (fh != null)
            {
                merknad = fh.__Merknad;
                paceMaker = fh.__Pacemaker;
                hjelpemiddelHorsel = MessageHandlerTargetingBase.GetCSValue(fh.__HjelpemiddelHorsel);
                briller = MessageHandlerTargetingBase.GetCSValue(fh.__Briller);
            }

            return fh != null;
        }

        /// <summary>
        /// Pacemaker is written only when given. The aid record is appended to the current
        /// OpplysningerOmHjelpemidler.
        /// </summary>
        public void AddFasteHjelpemidler(string briller, string hjelpemiddelHorsel, bool? paceMaker, string merknad)
        {
            var fasteHjelpemidler = new FasteHjelpemidler();
            fasteHjelpemidler.__Briller = GetCS(MessageCode.KithCode.code_8151_Hjelpemidler, briller);
            fasteHjelpemidler.__HjelpemiddelHorsel = GetCS(MessageCode.KithCode.code_8151_Hjelpemidler, hjelpemiddelHorsel);

            if (paceMaker != null)
            {
                fasteHjelpemidler.__Pacemaker = paceMaker.Value;
                fasteHjelpemidler.__PacemakerSpecified = true;
            }

            fasteHjelpemidler.__Merknad = merknad;

            var parent = GetTarget<OpplysningerOmHjelpemidler>();
            if (parent.__FasteHjelpemidlerCollection == null)
            {
                parent.__FasteHjelpemidlerCollection = new FasteHjelpemidlerCollection();
            }

            parent.__FasteHjelpemidlerCollection.Add(fasteHjelpemidler);
        }

        /// <summary>
        /// There is no step-out here, so successive calls stack targets.
        /// </summary>
        public bool TargetNextStatusHjelpemiddel()
        {
            var parent = GetTarget<OpplysningerOmHjelpemidler>();
            var enumeration = parent.StatusHjelpemiddelEnum;
            var statusHjelpemiddel = GetNext<StatusHjelpemiddel>(parent.__StatusHjelpemiddelCollection, ref enumeration);
            return PushTarget(statusHjelpemiddel);
        }

        public void GetStatusHjelpemiddel(out string status)
        {
            var parent = GetTarget<StatusHjelpemiddel>();
            status = MessageHandlerTargetingBase.GetCSValue(parent.__Status);
        }

        /// <summary>
        /// Status is coded against list 8230. The new status is appended and pushed, so that a
        /// description can be attached.
        /// </summary>
        public void AddStatusHjelpemiddelTarget(string status)
        {
            var parent = GetTarget<OpplysningerOmHjelpemidler>();
            CollectionHelper.InitCollection(ref parent.__StatusHjelpemiddelCollection);
            var statusHjelpemiddel = new StatusHjelpemiddel();
            statusHjelpemiddel.__Status = GetCS(MessageCode.KithCode.code_8230_StatusTilAktivitetEllerTjeneste, status);
            parent.__StatusHjelpemiddelCollection.Add(statusHjelpemiddel);
            PushTarget(statusHjelpemiddel);
        }

        /// <summary>
        /// This assumes the current StatusHjelpemiddel already has a description.
        /// </summary>
        public void GetHjelpemiddelbeskrivelse(out string sekvensnummer, out string hjelpemiddelkodeRTV, out string betegnelseHjelpemiddel)
        {
            var parent = GetTarget<StatusHjelpemiddel>();

            var hjelpemiddelbeskrivelse = parent.__Hjelpemiddelbeskrivelse;
            betegnelseHjelpemiddel = hjelpemiddelbeskrivelse.__BetegnelseHjelpemiddel;
            hjelpemiddelkodeRTV = MessageHandlerTargetingBase.GetCVValue(hjelpemiddelbeskrivelse.__HjelpemiddelkodeRTV);
            sekvensnummer = hjelpemiddelbeskrivelse.__Sekvensnummer;
        }

        public void AddHjelpemiddelbeskrivelse(string sekvensnummer, string hjelpemiddelkodeRTV, string betegnelseHjelpemiddel)
        {
            var parent = GetTarget<StatusHjelpemiddel>();
            var hjelpemiddelbeskrivelse = new Hjelpemiddelbeskrivelse();
            hjelpemiddelbeskrivelse.__Sekvensnummer = sekvensnummer;
            hjelpemiddelbeskrivelse.__BetegnelseHjelpemiddel = betegnelseHjelpemiddel;
            parent.__Hjelpemiddelbeskrivelse = hjelpemiddelbeskrivelse;
        }

        /// <summary>
        /// This returns false, with all outputs null, at the end of the collection. The unit count
        /// comes back formatted by GetDouble.
        /// </summary>
        public bool GetNextTjenesteBehov(out string iPlosTjenestetype, out string iPlosTjenestetypeKodeverk, out string betegnelseTjeneste, out string vedInstitusjon, out string beskrivelseAvTjeneste, out string antallEnheterOnsket, out string enhet)
        {
            var parent = GetTarget<ITjenesteBehovCollectionParent>();
            var enumeration = parent.TjenesteBehovEnum;

            var tjenesteBehov = GetNext<TjenesteBehov>(parent.TjenesteBehovCollection, ref enumeration);
            if (tjenesteBehov == null)
            {
                enhet = null;
                antallEnheterOnsket = null;
                beskrivelseAvTjeneste = null;
                vedInstitusjon = null;
                betegnelseTjeneste = null;
                iPlosTjenestetype = null;
                iPlosTjenestetypeKodeverk = null;
                return false;
            }


            enhet = tjenesteBehov.__Enhet;
            antallEnheterOnsket = MessageHandlerTargetingBase.GetDouble(tjenesteBehov.__AntallEnheterOnsket);
            beskrivelseAvTjeneste = tjenesteBehov.__BeskrivelseAvTjeneste;
            vedInstitusjon = tjenesteBehov.__VedInstitusjon;
            betegnelseTjeneste = tjenesteBehov.__BetegnelseTjeneste;
            MessageHandlerTargetingBase.GetCV(tjenesteBehov.__IPLOStjenestetype, out iPlosTjenestetype, out iPlosTjenestetypeKodeverk);
            return true;

        }

        public void AddTjenesteBehov(string iPlosTjenestetype, string iPlosTjenestetypeKodeverk, string betegnelseTjeneste, string vedInstitusjon,
            string beskrivelseAvTjeneste, string antallEnheterOnsket, string enhet)
        {
            var parent = GetTarget<ITjenesteBehovCollectionParent>();
            if (parent.TjenesteBehovCollection == null)
            {
                parent.TjenesteBehovCollection = new TjenesteBehovCollection();
            }
            var tjenesteBehov = new TjenesteBehov();
            tjenesteBehov.__IPLOStjenestetype = GetCV(iPlosTjenestetypeKodeverk, iPlosTjenestetype);
            tjenesteBehov.__BetegnelseTjeneste = betegnelseTjeneste;
            tjenesteBehov.__VedInstitusjon = vedInstitusjon;
            tjenesteBehov.__BeskrivelseAvTjeneste = beskrivelseAvTjeneste;

            // The unit count is parsed and flagged only when given. Otherwise it is omitted.
            if (antallEnheterOnsket != null)
            {
                tjenesteBehov.__AntallEnheterOnsket = MessageHandlerTargetingBase.ParseDouble(antallEnheterOnsket);
                tjenesteBehov.__AntallEnheterOnsketSpecified = true;
            }
            tjenesteBehov.__Enhet = enhet;

            parent.TjenesteBehovCollection.Add(tjenesteBehov);

        }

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
