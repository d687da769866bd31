namespace Rallavik.DentalInfoIntegration.Server
{
    /// <summary>
    /// Describes a recieved message type.
    /// </summary>
    enum RecievedMessageType
    {
        /// <summary>
        /// Text marks plain messages; File marks received file-upload requests.
        /// </summary>
        Text,
        File
    }
}
