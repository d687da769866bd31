/*
 * Carries message type, parent GUID, form mode, two texts and an opened-from-journal flag; there
 * is no constructor, so unset values keep their defaults.
 */
using OPUS.BusinessLogic.Enums;
using System;

namespace OPUS.BusinessLogic.EventArg.OpenView
{
    public class OpenDialogueEventArgs : EventArgs
    {
        public ExternalMessageTypesEnum Type { get; set; }

        public Guid RefToParentGUID { get; set; }

        public DialogueFormModesEnum Mode { get; set; }

        public string FmCaveText { get; set; }

        public string FmPrescriptionText { get; set; }

        public bool OpenedFromJournal { get; set; }
    }
}
