/*
 * Carries one integer, Count, the number of files the event reports as saved.
 */
using System;

namespace OPUS.BusinessLogic.EventArg
{
    public class FilesSavedEventArgs : EventArgs
    {
        public int Count { get; set; }
    }
}
