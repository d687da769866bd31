/*
 * Carries an SMS id and an Aborted flag, both as public fields.
 */
namespace OPUS.BusinessLogic.EventArg.OpenView
{
    using System;

    public class OpenSmsStatusEventArgs : EventArgs
    {
        public int SmsId;

        public bool Aborted;
    }
}
