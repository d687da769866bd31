// The kind of a patient's previous last name (PreLastName.ChangeType; 070's table says null or 1 = new family name, 2 =
// registration error). 056's frmOPUS keeps the old name when the patient's internet registration brings a new one: 1, as
// its twin frmRALLAVIK writes it.
namespace OPUS.Data.Main
{
    public enum LastNameChangeType : short
    {
        Registration = 1,
        // PatientUIBase.cmdChangeLastName_Click: frmChangeLastName's new family name (1) and registration error (2, the table's).
        MarriedAnnual = 1,
        MarriedAlways = 2
    }
}
