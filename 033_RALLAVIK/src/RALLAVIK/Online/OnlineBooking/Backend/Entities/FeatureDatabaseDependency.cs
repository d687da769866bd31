namespace Rallavik.Online.OnlineBooking.Backend.Entities
{
    /// <summary>
    /// Features that depend on the database supporting them.
    /// </summary>
    public enum FeatureDatabaseDependency
    {
        InsuranceAuditIntegration,
        HelseNorgeIntegration,
        InvoiceExportV2,
        OptinStartUpDate,
        /// <summary>
        /// The name the HelseNorge job checks the HelseNorge support under.
        /// </summary>
        HelseNorgeSchemaV11 = HelseNorgeIntegration,
    }
}
