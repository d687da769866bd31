namespace OPUS.BusinessLogic.Entities.Eprescription
{
    /// <summary>
    /// Base type for all response classes 
    /// </summary>
    public class Response
    {
        EprescriptionErrorCode _returnCode;
        /// <summary>
        /// Keeps the numeric code exactly as received, which helps when it does not map to an
        /// EprescriptionErrorCode value; null means no code was received.
        /// </summary>
        int? _rawReturnCode;
        string _errorMessage;
        string _internalErrorMessage;

        /// <summary>
        /// ErrorCode for all responses
        /// </summary>
        public EprescriptionErrorCode ReturnCode
        {
            get { return _returnCode; }
            set { _returnCode = value; }
        }

        public int? RawReturnCode
        {
            get
            {
                return _rawReturnCode;
            }
            set {
                _rawReturnCode = value;
            }
        }

        /// <summary>
        /// Optional errormessage for all responses
        /// </summary>
        public string ErrorMessage
        {
            get { return _errorMessage; }
            set { _errorMessage = value; }
        }

        /// <summary>
        /// Optional internal errormessage for all responses
        /// </summary>
        public string InternalErrorMessage
        {
            get { return _internalErrorMessage; }
            set { _internalErrorMessage = value; }
        }
    }
}
