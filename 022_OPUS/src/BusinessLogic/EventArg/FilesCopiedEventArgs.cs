/*
 * Carries one integer, Count, the number of files the event reports as copied.
 */
using System;

namespace OPUS.BusinessLogic.EventArg
{
    public class FilesCopiedEventArgs : EventArgs
    {
        public int Count { get; set; }
    }
}
