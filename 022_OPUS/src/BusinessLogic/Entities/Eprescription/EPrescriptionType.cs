// The members are those the code uses; the numbering follows first use.
namespace OPUS.BusinessLogic.Entities.Eprescription
{
    public enum EPrescriptionType
    {
        Medication = 0,
        Product = 1
    }
}
