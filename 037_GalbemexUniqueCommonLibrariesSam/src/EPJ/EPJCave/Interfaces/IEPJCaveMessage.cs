/*
 * Cursor contract for an EPJ cave component. TargetCave and TargetSakshodeCave select fixed parts,
 * TargetNextAllerginotat steps through allergy notes, and the Add*Target methods create those
 * parts and return a string. Allergy details, journal texts and keywords are written or read at
 * the cursor. Texts and keywords can repeat, so they are read through bool-returning GetNext*
 * calls.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJCave.Interfaces
{
	public interface IEPJCaveMessage
	{
		void TargetCave();
		void TargetSakshodeCave();
		bool TargetNextAllerginotat();
		string AddCaveTarget();
		string AddSakshodeCaveTarget();
		string AddAllerginotatTarget();
		void GetAllergi( out bool hensynVedForskrivning, out bool hensynMatDrikke, out bool kontaktallergi, out bool pollenInnsektstikk, out string allergiskMot, out string virkestoffLegemiddel, out string virkestoffLegemiddelKodeverk, out string kodeAnnetStoff, out string kodeAnnetStoffKodeverk, out string anafylaktiskeReaksjoner );
		/// <summary>
		/// AddAllergi takes a virkestoffLegemiddelDN that GetAllergi does not return, and its code
		/// parameter is named virkestoffLegemiddelKode.
		/// </summary>
		void AddAllergi( bool hensynVedForskrivning, bool hensynMatDrikke, bool kontaktallergi, bool pollenInnsektstikk, string allergiskMot, string virkestoffLegemiddelKode, string virkestoffLegemiddelKodeverk, string virkestoffLegemiddelDN, string kodeAnnetStoff, string kodeAnnetStoffKodeverk, string anafylaktiskeReaksjoner );
		bool GetNextJournaltekst( out string overskriftskode, out string overskriftskodeKodeverk, out string notat, out string merknad );
		void AddJournaltekst( string overskriftskode, string overskriftskodeKodeverk, string notat, string merknad );
		bool GetNextStikkordCave( out string caveStikkord );
		void AddStikkordCave( string caveStikkord );
	}
}
