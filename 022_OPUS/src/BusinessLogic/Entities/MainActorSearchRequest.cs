/*
 * Holds a free-text actor search and an address protection flag.
 */
namespace OPUS.BusinessLogic.Entities {
    public class MainActorSearchRequest {
        public string SearchText            { get; set; }
        public bool   IncludeAddressProtection { get; set; }
    }
}
