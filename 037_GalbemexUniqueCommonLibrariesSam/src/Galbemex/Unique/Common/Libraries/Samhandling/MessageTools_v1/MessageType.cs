namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1
{
	/// <summary>
	/// Members have no explicit values, so each one's number is its position; inserting or
	/// reordering shifts every later value.
	/// </summary>
	public enum MessageType
	{
		UNKNOWN,
		ANY,
		HENVISNING,
		EPIKRISE,
		DIALOGMELDING,
		HODEMELDING,
		APPREC,
		INNLEGGELSESRAPPORT,
		KONSULTASJON,
		LEGEMIDDELHANDTERING,
		FRAVARSMELDING,
		ORIENTERING_TJENESTETILBUD,
		MEDISINSKE_OPPLYSNINGER,
		PASIENTLOGISTIKK,
		TVERRFAGLIG_EPIKRISE,
		LABSVAR,
		SMSLINK,
		MEDAXESS,
		MEDAXESS_SMS,
		EPJEKSTRAKT,
		EPJCAVE,
		EPJJOURNALNOTAT,
		EPJLEGEMIDDEL,
		EPJTILLEGGSINFO,
		EPJMSGHEAD,
		BEHANDLERKRAV,
		SYSVAKHENDELSEREQUEST,
		SYSVAKHENDELSERESPONSE,
		SYSVAKKODEVERKREQUEST,
		SYSVAKKODEVERKRESPONSE,
		SYSVAKSOKREQUEST,
		SYSVAKSOKRESPONSE,
		/// <summary>
		/// Mixed-case names like this one stay as written, since name lookups are case-sensitive.
		/// </summary>
		HelseopplysningerTilLege,
		HelseopplysningerVedSoknad,
		HELSEOPPLYSNINGER,
		VEDERLAGSTREKK,
		SOMO_MAMMA,
		NPRUTVEKSLING,
		REKVISISJON,
		SYKMELD,
		INCOMEREQUEST,
		PPT_PDF,
		PERSONER,
		TJENESTEOVERSIKT,
		// A message that is carried as it was serialized elsewhere (062's SykemeldingHandler, 023).
		Proprietary,
		// Kinds that OPUS (022 ExternalMessage.GetMessageType, DataContracts.Message) switches on.
		// They get values of their own after the others, so no earlier value shifts and ToString of
		// the members above (the name 074 sends to the server) stays as it was.
		appointmentBook,
		apprec,
		dialog,
		kithRemmitanceResponse,
		kithEnvelope,
		MedaxessHandler,
		archivemessage,
		dialogmessage,
		remittancemessageresponse,
		remittancemessagesend,
		timebookingmessage
	}
}
