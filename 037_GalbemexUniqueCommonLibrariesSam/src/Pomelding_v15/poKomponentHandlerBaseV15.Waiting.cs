// Waiting piece of poKomponentHandlerBaseV15: its members over the next of kin, the assisted communication and the intervention
// codes (see below). Moved unchanged; left out (README).
// waits for: ParorendeForesatt, AssistertKommunikasjon and CVCollection of Pomelding_v15.XmlClasses: the first commit's Henvisning11Handler imports that namespace for them, and an earlier round wrote them into Henvisning11.XmlClasses instead; written here too they make Henvisning11Handler's references ambiguous, so the two must be joined first
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.IO;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v14;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.MessageCodes;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.XmlClasses.QueryResponse;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJLegemiddel.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.Common.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJLegemiddel;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJCave;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJJournalnotat;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJJournalnotat.Interfaces;
using System.Xml.Serialization;
using KithCode = Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.MessageCodes.MessageCode.KithCode;
using basiskomponenttype = Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.Common.XmlClasses.basiskomponenttype;
using informasjonskategori = Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.Common.XmlClasses.informasjonskategori;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15
{
	public abstract partial class poKomponentHandlerBaseV15
	{
		/// <summary>
		/// Henter neste ParorendeForesatt hvis den finnes
		/// </summary>
		/// <returns>false hvis ingen flere</returns>
		public bool TargetNextParorendeForesatt()
		{
			// Stepping out first lets repeated calls walk siblings. When the current target is the
			// ParorendeForesatt pushed by the last call, it is popped so the collection parent
			// becomes the target again and GetTarget below resolves.
			StepOutIfCurrentTargetTypeOf<ParorendeForesatt>();

			IParorendeForesattCollectionParent parent = GetTarget<IParorendeForesattCollectionParent>();
			// The enumerator is fetched from the parent and passed by ref, so TargetNext can move
			// or create it. Reading position therefore depends on state the parent keeps between
			// calls.
			IEnumerator enumerator = parent.ParorendeForesattCollectionEnum;

			return TargetNext(parent.ParorendeForesattCollection, ref enumerator);
		}

		/// <summary>
		/// Henter ParorendeForesatt
		/// </summary>
		/// <param name="slektskap"></param>
		/// <param name="omsorgsfunksjon"></param>
		/// <param name="merknad"></param>
		/// <returns></returns>
		public void GetParorendeForesatt(out string slektskap, out string omsorgsfunksjon, out string merknad)
		{
			ParorendeForesatt parorende = GetTarget<ParorendeForesatt>();

			slektskap = GetCSValue(parorende.__Slektskap);
			omsorgsfunksjon = GetCSValue(parorende.__Omsorgsfunksjon);
			merknad = parorende.__Merknad;
		}

		/// <summary>
		/// Legger til ParorendeForesatt
		/// </summary>
		/// <param name="slektskap"></param>
		/// <param name="omsorgsfunksjon"></param>
		/// <param name="merknad"></param>
		public void AddParorendeForesatt(string slektskap, string omsorgsfunksjon, string merknad)
		{
			IParorendeForesattCollectionParent parent = GetTarget<IParorendeForesattCollectionParent>();
			ParorendeForesatt parorende = new ParorendeForesatt();

			parorende.__Slektskap = GetCS(KithCode.code_9033_Slektskap, slektskap);
			parorende.__Omsorgsfunksjon = GetCS(KithCode.code_9050_Omsorgsfunksjon, omsorgsfunksjon);
			parorende.__Merknad = merknad;

			// The collection is created on first add, so an element with no relatives keeps a null
			// collection and no empty list.
			if (parent.ParorendeForesattCollection == null)
				parent.ParorendeForesattCollection = new System.Collections.ArrayList();

			parent.ParorendeForesattCollection.Add(parorende);
			// The new relative is pushed, and a following TargetNextParorendeForesatt steps out of
			// it first.
			PushTarget(parorende);
		}

		/// <summary>
		/// Legger til InterveksjonTiltakKode
		/// </summary>
		/// <param name="intervensjonTiltakKode"></param>
		public void AddIntervensjonTiltakKode(string intervensjonTiltakKode)
		{
			// The codes are stored as CV in a CVCollection, while GetNextIntervensjonTiltakKode
			// reads them back with GetNext<CS>. Whatever that generic read does with a CV item
			// decides what comes back.
			CV intervensjon = GetCV(KithCode.code_9132_OppgaverVedLegemiddeladministrering, intervensjonTiltakKode);
			Tiltaksbeskrivelse tiltaksbeskrivelse = GetTarget<Tiltaksbeskrivelse>();

			if (tiltaksbeskrivelse.__IntervensjonTiltakKodeCollection == null)
				tiltaksbeskrivelse.__IntervensjonTiltakKodeCollection = new CVCollection();

			tiltaksbeskrivelse.__IntervensjonTiltakKodeCollection.Add(intervensjon);
		}

		/// <summary>
		/// Targeter neste InfoAssistertKommunikasjon, obs: brukes kun for xml-historikk
		/// </summary>
		/// <returns>false hvis den ikke finnes</returns>
		public bool TargetNextInfoAssistertKommunikasjon()
		{
			StepOutIfCurrentTargetTypeOf<InfoAssistertKommunikasjon>();

			IInfoAssistertKommunikasjonCollectionParent parent = GetTarget<IInfoAssistertKommunikasjonCollectionParent>();
			IEnumerator enumerator = parent.InfoAssistertKommunikasjonCollectionEnum;

			return TargetNext(parent.InfoAssistertKommunikasjonCollection, ref enumerator);
		}

		/// <summary>
		/// Legge til InfoAssistertKommunikasjon, obs: brukes kun for xml-historikk
		/// </summary>
		public void AddInfoAssistertKommunikasjonTarget()
		{
			IInfoAssistertKommunikasjonCollectionParent parent = GetTarget<IInfoAssistertKommunikasjonCollectionParent>();
			InfoAssistertKommunikasjon info = new InfoAssistertKommunikasjon();

			if (parent.InfoAssistertKommunikasjonCollection == null)
				parent.InfoAssistertKommunikasjonCollection = new ArrayList();

			parent.InfoAssistertKommunikasjonCollection.Add(info);
			PushTarget(info);
		}

		/// <summary>
		/// Targeter AssistertKommunikasjon
		/// </summary>
		public void TargetAssistertKommunikasjon()
		{
			AssistertKommunikasjon assistert = GetTarget<IAssistertKommunikasjonSingleParent>().AssistertKommunikasjon;
			PushTarget(assistert);
		}

		/// <summary>
		/// Henter neste AssistertKommunikasjon 
		/// </summary>
		/// <returns>false hvis den ikke finnes</returns>
		public bool TargetNextAssistertKommunikasjon()
		{
			IAssistertKommunikasjonCollectionParent parent = GetTarget<IAssistertKommunikasjonCollectionParent>();
			IEnumerator enumerator = parent.AssistertKommunikasjonCollectionEnum;

			return TargetNext(parent.AssistertKommunikasjonCollection, ref enumerator);
		}

		/// <summary>
		/// Henter AssistertKommunikasjon
		/// </summary>
		/// <param name="horselsvikt"></param>
		/// <param name="synsvikt"></param>
		/// <param name="behovTolkSprak"></param>
		/// <param name="behovOpphortDato"></param>
		/// <param name="merknad"></param>
		public void GetAssistertKommunikasjon(out bool? horselsvikt, out bool? synsvikt,
			out string behovTolkSprak, out DateTime? behovOpphortDato, out string merknad)
		{
			AssistertKommunikasjon assitert = null;

			// The single-child parent is tried first, and then the current target as the element
			// itself. This lets the method work both with the parent targeted and after
			// TargetAssistertKommunikasjon.
			IAssistertKommunikasjonSingleParent single_parent = GetNonMandatoryTarget<IAssistertKommunikasjonSingleParent>();
			if (single_parent != null) 
				assitert = single_parent.AssistertKommunikasjon;

			if (assitert == null)
				assitert = GetTarget<AssistertKommunikasjon>();
			
			// An unspecified impairment flag is reported as false, not null, even though the out
			// type is nullable.
			horselsvikt = (assitert.__HorselsviktSpecified ? assitert.__Horselsvikt : false);
			synsvikt = (assitert.__SynsviktSpecified ? assitert.__Synsvikt : false);
			behovTolkSprak = GetCSValue(assitert.__BehovTolkSprak);
			// The date is stored as a TS value, so reading and writing go through GetTSValue and
			// GetTS and not through a raw DateTime.
			behovOpphortDato = GetTSValue(assitert.__BehovOpphortDato);
			merknad = assitert.__Merknad;
		}

		/// <summary>
		/// Legger til AssistertKommunikasjon og targeter denne
		/// </summary>
		/// <param name="horselsvikt"></param>
		/// <param name="synsvikt"></param>
		/// <param name="behovTolkSprak"></param>
		/// <param name="behovOpphortDato"></param>
		/// <param name="merknad"></param>
		public void AddAssistertKommunikasjonTarget(
				bool? horselsvikt, bool? synsvikt, string behovTolkSprak,
				DateTime? behovOpphortDato, string merknad
			)
		{
			AssistertKommunikasjon assistert = new AssistertKommunikasjon();

			assistert.__Merknad = merknad;
			assistert.__BehovOpphortDato = GetTS(behovOpphortDato);
			assistert.__BehovTolkSprak = GetCS(KithCode.code_3303_Spraak, behovTolkSprak);

			if (synsvikt.HasValue)
			{
				assistert.__Synsvikt = synsvikt.Value;
				assistert.__SynsviktSpecified = true;
			}

			if (horselsvikt.HasValue)
			{
				assistert.__Horselsvikt = horselsvikt.Value;
				assistert.__HorselsviktSpecified = true;
			}


			object target = GetTarget();

			if (target is IAssistertKommunikasjonSingleParent)
				((IAssistertKommunikasjonSingleParent)target).AssistertKommunikasjon = assistert;
			else if (target is IAssistertKommunikasjonCollectionParent)
			{
				IAssistertKommunikasjonCollectionParent parent =
						(IAssistertKommunikasjonCollectionParent)target;

				if (parent.AssistertKommunikasjonCollection == null)
					parent.AssistertKommunikasjonCollection = new ArrayList();

				parent.AssistertKommunikasjonCollection.Add(assistert);
			}
			else
				throw new InvalidTargetException(target.GetType(), typeof(IAssistertKommunikasjonSingleParent),
					typeof(IAssistertKommunikasjonCollectionParent));

			PushTarget(assistert);
		}

		/// <summary>
		/// Targeter tolkebehov
		/// </summary>
		public bool TargetPersonTolkebehov()
		{
			AssistertKommunikasjon assistertKommunikasjon = GetTarget<AssistertKommunikasjon>();
			return PushTarget(assistertKommunikasjon.__PersonTolkebehov);
		}

		/// <summary>
		/// Targeter foretrukket tolk
		/// </summary>
		public bool TargetPreferertTolk()
		{
			AssistertKommunikasjon assistertKommunikasjon = GetTarget<AssistertKommunikasjon>();
			return PushTarget(assistertKommunikasjon.__PreferertTolk);
		}

	}
}
