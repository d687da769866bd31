namespace OPUS.BusinessLogic.Entities
{
    /// <summary>
    /// Records one lookup with its typed input; exactly one of IdentifierInput and LastNameInput is
    /// expected to be filled, matching SearchMode.
    /// </summary>
    public class HprLookupAttempt
    {
        /// <summary>Which lookup the assertion exercised: by-identifier or by-name.</summary>
        public HprSearchMode SearchMode { get; set; }

        /// <summary>The identifier typed for a by-identifier attempt; null for a by-name attempt.</summary>
        public string IdentifierInput { get; set; }

        /// <summary>The family name typed for a by-name attempt; null for a by-identifier attempt.</summary>
        public string LastNameInput { get; set; }

        public HprLookupResult Result { get; set; }
    }
}
