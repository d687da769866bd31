/*
 * Cursor navigation shared by message handlers: stepping out, naming the current target, and
 * saving or restoring the target stack under an id the caller chooses.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces
{
	public interface ICommonMessage
	{
		void StepOut();
		void CurrentTargetName(out string name);
		void SaveTargetStack(string restoreId);
		void RestoreTargetStack(string restoreId);
	}
}
