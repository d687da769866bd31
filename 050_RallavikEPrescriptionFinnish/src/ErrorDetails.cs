namespace Rallavik.EPrescription.Finnish
{
    /// <summary>
    /// Represents error details
    /// </summary>
    public class ErrorDetails
    {
        /// <summary>
        /// Gets or sets the type of the error
        /// </summary>
        public ErrorType ErrorType { get; set; }

        /// <summary>
        /// Gets or sets an error message
        /// </summary>
        public string Message { get; set; }

        /// <summary>
        /// Gets or sets an error code
        /// </summary>
		public int ErrorCode { get; set; }

        /// <summary>
        /// Sets all values of class.
        /// </summary>
        /// <param name="errorType">The type of the error</param>
        /// <param name="message">The error message</param>
        /// <param name="errorCode">The error code</param>
		public void SetValues(ErrorType errorType, string message, int errorCode = 0)
        {
            // All three fields are overwritten together. If errorCode is left out, the code resets
            // to 0, so a reused instance keeps nothing from an earlier error.
            ErrorType = errorType;
            Message = message;
            ErrorCode = errorCode;
        }
    }
}
