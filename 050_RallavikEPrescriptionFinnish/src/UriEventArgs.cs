using System;

namespace Rallavik.EPrescription.Finnish
{
    /// <summary>
    /// Uri event arguments
    /// </summary>
    public sealed class UriEventArgs : EventArgs
    {
        /// <summary>
        /// Initializes the <see cref="UriEventArgs"/> class with the specified requested uri.
        /// </summary>
        /// <param name="requestedUri">REquested Uri</param>
        public UriEventArgs(Uri requestedUri) 
        {
            // The Uri is stored as given, and null is not rejected.
            Destination = requestedUri;
        }

        /// <summary>
        /// Gets the destination Uri where the event was supposed to finish.
        /// </summary>
        public Uri Destination { get; private set; }
    }
}
