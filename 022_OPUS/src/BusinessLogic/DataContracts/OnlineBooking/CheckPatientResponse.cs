namespace OPUS.BusinessLogic.DataContracts.OnlineBooking
{

    using System.Runtime.Serialization;

    /// <summary>
    /// Returns the result from CheckPatient
    /// </summary>
    public class CheckPatientResponse
    {
        /// <summary>
        /// Gets or sets ErrorCode (0 is success). Processed by OnlineBookingSvc in OpusCore.
        /// </summary>
        [DataMember]
        public int ErrorCode { get; set; }

        /// <summary>
        /// Gets or sets ErrorMessage. Processed by OnlineBookingSvc in OpusCore
        /// </summary>
        [DataMember]
        public string ErrorMessage { get; set; }

        /// <summary>
        /// Gets or sets a value indicating whether DemandGuardianPersonalNo
        /// </summary>
        [DataMember]
        public bool DemandGuardianPersonalNo { get; set; }

        /// <summary>
        /// Gets or sets a value indicating whether DemandName
        /// </summary>
        [DataMember]
        public bool DemandName { get; set; }

        /// <summary>
        /// Gets or sets a value indicating whether DemandAdress
        /// </summary>
        [DataMember]
        public bool DemandAdress { get; set; }

        /// <summary>
        /// Gets or sets a value indicating whether DemandMobile
        /// </summary>
        [DataMember]
        public bool DemandMobile { get; set; }

        /// <summary>
        /// Gets or sets a value indicating whether DemandEmail
        /// </summary>
        [DataMember]
        public bool DemandEmail { get; set; }

        /// <summary>
        /// Initializes a new instance of the <see cref="CheckPatientResponse"/> class.
        /// </summary>
        public CheckPatientResponse() 
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="CheckPatientResponse"/> class.
        /// </summary>
        /// <param name="errorCode">
        /// The error code.
        /// </param>
        /// <param name="errorMessage">
        /// The error message.
        /// </param>
        public CheckPatientResponse(int errorCode, string errorMessage)
        {
            // Use the two-argument form for errors; a nonzero ErrorCode means failure, 0 means
            // success.
            this.ErrorCode = errorCode;
            this.ErrorMessage = errorMessage;
        }
    }
}
