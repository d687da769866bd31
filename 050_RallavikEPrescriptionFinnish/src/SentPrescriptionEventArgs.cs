using System;

namespace Rallavik.EPrescription.Finnish
{
    /// <summary>
    /// EventArgs containing <see cref="SentPrescription"/> object.
    /// </summary>
    public sealed class SentPrescriptionEventArgs : EventArgs
    {
        /// <summary>
        /// Initializes the <see cref="SentPrescriptionEventArgs"/> class with the specified sent.
        /// </summary>
        /// <param name="sent"></param>
        public SentPrescriptionEventArgs(SentPrescription sent)
        {
            // The reference is stored as given, and null is not rejected.
            Sent = sent;
        }

        /// <summary>
        /// Gets the sent.
        /// </summary>
        public SentPrescription Sent { get; private set; }
    }
}
