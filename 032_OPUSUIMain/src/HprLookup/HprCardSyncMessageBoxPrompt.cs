/*
 * Implements the card-sync prompt with modal dialogs owned by the window given at construction:
 * yes/no questions, information messages and a candidate picker that returns the chosen HPR
 * number.
 */
namespace OPUS.UI.Main.HprLookup {
    using System;


    public class HprCardSyncMessageBoxPrompt : OPUS.BusinessLogic.Presenters.IHprCardSyncPrompt {
        private readonly System.Windows.Forms.IWin32Window _owner;

        public HprCardSyncMessageBoxPrompt(System.Windows.Forms.IWin32Window owner) {
            this._owner = owner;
        }

        public bool Confirm(string message) {
            // Only a Yes answer counts as confirmation; every other result returns false.
            return (OPUS.UI.General.UserMessage.ShowQuestion(this._owner, message) == System.Windows.Forms.DialogResult.Yes);
        }

        public void Notify(string message) {
            OPUS.UI.General.UserMessage.ShowInformation(this._owner, message);
        }

        public System.Nullable<int> PickCandidate(System.Collections.Generic.IList<OPUS.BusinessLogic.Entities.HprCandidateViewModel> candidates) {
            // The using block disposes the picker after its selection has been read.
            using (frmHprCandidatePicker dialog = new frmHprCandidatePicker(candidates)) {
                // A result other than OK returns null, which means no candidate was chosen.
                if ((dialog.ShowDialog(_owner) != System.Windows.Forms.DialogResult.OK)) {
                    return null;
                }
                return dialog.SelectedHprNumber;
            }
        }
    }
}
