// For ExternalServicesController: the kinds of journal record the program writes; the e-prescription record is the
// one the callers name.
namespace OPUS.DataAccess.Dental
{
    public static class Record
    {
        public enum RecordType : short
        {
            eReceptPres
        }
    }
}
