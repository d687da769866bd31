/*
 * Cursor contract for version 1.1 of the dialogue message. Like IDialogmeldingHandler, it creates
 * the root, walks inquiries, notes and role notes with TargetNext*, and reads or writes through
 * Add*Target and Get* pairs. Unlike that interface, it exposes the Dialogmelding XML object
 * directly, and type of journal info is a repeated list.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Dialogmelding11.Interfaces
{
	using System;
	using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Dialogmelding11.XmlClasses;
	using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces;

	public interface IDialogmelding11Handler : IPartialMessage
	{
		Dialogmelding Dialogmelding { get; }
		void GetDialogmelding(out string sakstypeKodet, out string sakstypeKodeverk, out string sakstype);
		void CreateDialogmelding(string sakstypeKodet, string sakstypeKodeverk, string sakstype);
		/// <summary>
		/// sporsmaal is an object, so a caller must check its run-time type before using it;
		/// emneSporsmaal and the coded information fields are additions here.
		/// </summary>
		void GetForesporsel(out string typeForesp, out string typeForespKodeverk, out string emneSporsmaal, out object sporsmaal, out string formaal, out string begrunnelse, out string hastegrad, out DateTime? fraDato, out DateTime? tilDato, out string kodetOpplysning, out string kodetOpplysningKodeverk, out string dokIdForesp);
		void AddForesporselTarget(string typeForesp, string typeForespKodeverk, string emneSporsmaal, object sporsmaal, string formaal, string begrunnelse, string hastegrad, DateTime? fraDato, DateTime? tilDato, string kodetOpplysning, string kodetOpplysningKodeverk, string dokIdForesp);
		/// <summary>
		/// Journal info types repeat: each one is added with AddTypeJournalinfoTarget and read back
		/// one per GetNextTypeJournalinfo call.
		/// </summary>
		bool GetNextTypeJournalinfo(out string typeJournalinfo);
		void AddTypeJournalinfoTarget(string typeJournalinfo);
		void GetRollerRelatertNotat(out string rolleNotat, out string rolleToPatient, out string rolleToPatientKodeverk, out bool hcp, out bool person);
		void AddRollerRelatertNotatTarget(string rolleNotat, string rolleToPatient, string rolleToPatientKodeverk);
		/// <summary>
		/// The note text comes back as an object, the same as the question text in GetForesporsel.
		/// </summary>
		void GetNotat(out string temaKodet, out string temaKodetKodeverk, out string tema, out object tekstNotatInnhold, out string merknad, out string dokIdNotat, out DateTime? datoNotat);
		void AddNotatTarget(string temaKodet, string temaKodetKodeverk, string tema, object tekstNotatInnhold, string merknad, string dokIdNotat, DateTime? datoNotat);
		bool TargetNextForesporsel();
		bool TargetNextNotat();
		bool TargetNextRollerRelatertNotat();
		void TargetDialogmelding();
	}
}
