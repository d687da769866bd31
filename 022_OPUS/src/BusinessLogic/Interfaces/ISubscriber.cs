/*
 * Receives posted messages through a callback shaped like EventHandler, with sender and EventArgs.
 */
using System;

namespace OPUS.BusinessLogic.Interfaces
{
    public interface ISubscriber
    {
        void OnMessagePosted(object sender, EventArgs e);
    }
}
