// For DiscountGroupController: a named patient discount (table DiscountGroup).
namespace OPUS.BusinessLogic.Entities
{
    public class DiscountGroup
    {
        public int ID { get; set; }
        public string Name { get; set; }
        public int Discount { get; set; }
    }
}
