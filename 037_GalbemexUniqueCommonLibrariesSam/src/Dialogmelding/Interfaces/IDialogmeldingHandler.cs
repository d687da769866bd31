/*
 * Cursor contract for a dialogue message. CreateDialogmelding and GetDialogmelding handle the case
 * type at the root. The TargetNext* methods step through inquiries, notes and role-related notes,
 * and each Add*Target and Get* pair writes or reads the item at the cursor. Text fields here are
 * plain strings, whereas IDialogmelding11Handler uses object for the question and note text.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Dialogmelding.Interfaces
{
	using System;
	using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces;

	public interface IDialogmeldingHandler : IPartialMessage
	{
		void GetDialogmelding(out string sakstypeKodet, out string sakstypeKodeverk, out string sakstype);
		void CreateDialogmelding(string sakstypeKodet, string sakstypeKodeverk, string sakstype);
		void GetForesporsel(out string typeForesp, out string typeForespKodeverk, out string sporsmaal, out string formaal, out string begrunnelse, out string hastegrad, out DateTime? fraDato, out DateTime? tilDato, out string typeJournalinfo, out string dokIdForesp);
		void AddForesporselTarget(string typeForesp, string typeForespKodeverk, string sporsmaal, string formaal, string begrunnelse, string hastegrad, DateTime? fraDato, DateTime? tilDato, string typeJournalinfo, string dokIdForesp);
		/// <summary>
		/// Besides what AddRollerRelatertNotatTarget takes, the read side also returns hcp and
		/// person flags.
		/// </summary>
		void GetRollerRelatertNotat(out string rolleNotat, out string rolleToPatient, out string rolleToPatientKodeverk, out bool hcp, out bool person);
		void AddRollerRelatertNotatTarget(string rolleNotat, string rolleToPatient, string rolleToPatientKodeverk);
		void GetNotat(out string temaKodet, out string temaKodetKodeverk, out string tema, out string tekstNotatInnhold, out string merknad, out string dokIdNotat, out DateTime? datoNotat);
		void AddNotatTarget(string temaKodet, string temaKodetKodeverk, string tema, string tekstNotatInnhold, string merknad, string dokIdNotat, DateTime? datoNotat);
		bool TargetNextForesporsel();
		bool TargetNextNotat();
		bool TargetNextRollerRelatertNotat();
		void TargetDialogmelding();
	}
}
