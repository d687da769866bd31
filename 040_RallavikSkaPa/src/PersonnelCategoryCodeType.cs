
/*
 * Staff categories with a digit string 1 to 6, a second code and a Swedish label.
 */
namespace Rallavik.SkaPa
{
    public enum PersonnelCategoryCodeType
    {
        [SkaPaOpusValue("1", "2222", "Tandläkare")]
        Dentist,
        [SkaPaOpusValue("2", "5135", "Tandsköterska")]
        DentalNurse,
        [SkaPaOpusValue("3", "3225", "Tandhygienist")]
        DentalHygienist,
        [SkaPaOpusValue("4", "KAN", "Kanslist")]
        Receptionist,
        /// <summary>
        /// Receptionist and Administrator share KAN and Kanslist, and Dentist and DentistSpecialist
        /// share 2222, so the second string alone cannot separate these pairs.
        /// </summary>
        [SkaPaOpusValue("5", "KAN", "Kanslist")]
        Administrator,
        [SkaPaOpusValue("6", "2222", "Tandläkare")]
        DentistSpecialist
    }
}
