namespace Rallavik.DentalInfoIntegration.Server
{
    /// <summary>
    /// Accepts requests that carry the selected patient's id as their password, until DenyRequests.
    /// </summary>
    class RequestValidator : IRequestValidator
    {
        private string _patientId;

        public string DisplayedString { get; private set; }

        public void AcceptRequestsFrom(string patientId, string displayedString)
        {
            _patientId = patientId;
            DisplayedString = displayedString;
        }

        public void DenyRequests()
        {
            _patientId = null;
            DisplayedString = null;
        }

        public bool IsRequestValid(string password)
        {
            return !string.IsNullOrEmpty(_patientId) && password == _patientId;
        }
    }
}
