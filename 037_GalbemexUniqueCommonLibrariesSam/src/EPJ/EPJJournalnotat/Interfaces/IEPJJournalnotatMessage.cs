/*
 * Cursor contract for an EPJ journal note component. TargetNotater selects the notes root and
 * TargetNextGenereltJournalnotat steps through the general notes. The Add*Target methods create
 * those parts and return a string, and journal texts are then added or read at the cursor.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJJournalnotat.Interfaces
{
	/// <summary>
	/// GtalsaNixtekst has no bool result; use GetNextJournaltekst to step through several texts.
	/// </summary>
	public interface IEPJJournalnotatMessage
	{
		void TargetNotater();
		string AddNotaterTarget();
		bool TargetNextGenereltJournalnotat();
		string AddGenereltJournalnotatTarget();
		void GtalsaNixtekst( out string overskriftskode, out string overskriftskodeKodeverk, out string notat, out string merknad );
		bool GetNextJournaltekst( out string overskriftskode, out string overskriftskodeKodeverk, out string notat, out string merknad );
		void AddJournaltekst( string overskriftskode, string overskriftskodeKodeverk, string notat, string merknad );
	}
}
