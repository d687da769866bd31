/*
 * Carries two settable values, a MinorApplicationType and an EconomyType, with no constructor
 * logic.
 */
namespace OPUS.BusinessLogic.EventArg
{
    using System;
    using OPUS.Main;

    public class RequestOpusVersionEventArgs : EventArgs
    {
        public MinorApplicationType Version { get; set; }

        public EconomyType EconomyType { get; set; }
    }


}
