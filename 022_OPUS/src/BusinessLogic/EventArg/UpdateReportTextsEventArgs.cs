namespace OPUS.BusinessLogic.EventArg
{
    using System;

    /// <summary>
    /// Represents the event arguments used when the &quot;Update Report Texts&quot; event is raised.
    /// </summary>
    public class UpdateReportTextsEventArgs : EventArgs
    {
        /// <summary>
        /// Id of the current business license.
        /// </summary>
        public int BusinessLicenseId { get; private set; }

        /// <summary>
        /// Initializes a new instance of the UpdateReportTextsEventArgs class.
        /// </summary>
        /// <param name="businessLicenseId">Id of the current business license.</param>
        public UpdateReportTextsEventArgs(int businessLicenseId = 0)
        {
            // Zero is allowed, and it is also the default.
            if (businessLicenseId < 0)
            {
                // The string goes into the paramName slot of ArgumentOutOfRangeException, not the
                // message.
                throw new ArgumentOutOfRangeException("businessLicenseId must be positive or zero.");
            }

            BusinessLicenseId = businessLicenseId;
        }
    }
}
