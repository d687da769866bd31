// For its implementer DeviationClient (Reference.cs): the service contract of the deviation reporting service.
namespace OPUS.BusinessLogic.DeviationService
{
    /// <summary>
    /// A client endpoint's contract setting in configuration must carry this ConfigurationName for
    /// the contract to be found, so changing it breaks that lookup.
    /// </summary>
    [System.ServiceModel.ServiceContractAttribute(ConfigurationName="DeviationService.IDeviation")]
    public interface IDeviation
    {
        [System.ServiceModel.OperationContractAttribute()]
        void CreateDeviation(Deviation deviation);

        [System.ServiceModel.OperationContractAttribute()]
        DeviationView[] ListDeviations();

        [System.ServiceModel.OperationContractAttribute()]
        void AlterDeviation(Deviation deviation);

        /// <summary>
        /// Looks up one deviation by its Guid. It returns the same view type that ListDeviations
        /// returns as an array.
        /// </summary>
        [System.ServiceModel.OperationContractAttribute()]
        DeviationView GetDeviation(System.Guid deviationId);
    }
}
