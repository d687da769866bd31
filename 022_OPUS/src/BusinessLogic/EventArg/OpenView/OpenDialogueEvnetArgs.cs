/*
 * Event arguments carrying a message type, a parent reference GUID and a dialogue form mode, each
 * settable after construction.
 */
using System;
using OPUS.BusinessLogic.Enums;
namespace OPUS.BusinessLogic.EventArg.OpenView
{
    public class OpenDialogueEvnetArgs : EventArgs
    {
        public ExternalMessageTypesEnum Type { get; set; }
        public Guid RefToParentGUID { get; set; }
        public DialogueFormModesEnum Mode { get; set; }
    }
}
