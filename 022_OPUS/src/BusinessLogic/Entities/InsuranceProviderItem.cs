// For PatientInsuranceAccessor.GetInsurers: one row of the InsuranceProvider table.
namespace OPUS.BusinessLogic.Entities
{
    public class InsuranceProviderItem
    {
        public int Id { get; set; }
        public string Name { get; set; }
        public bool Active { get; set; }
    }
}
