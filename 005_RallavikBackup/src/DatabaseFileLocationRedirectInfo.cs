namespace Rallavik.Backup
{
    /// <summary>
    /// Simple DTO to provide file relocation information for RestoreQueryBuilder.
    /// </summary>
    public class DatabaseFileLocationRedirectInfo
    {
        private readonly string _destinationDataFolder;

        /// <summary>
        /// Passing an instance, even with the empty default folder, is what turns relocation on in
        /// RestoreQueryBuilder.
        /// </summary>
        public DatabaseFileLocationRedirectInfo(string destinationDataFolder = "")
        {
            _destinationDataFolder = destinationDataFolder;
        }

        public string DestinationDataFolder
        { get { return _destinationDataFolder; } }
    }
}
