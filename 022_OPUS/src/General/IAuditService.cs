// OpusEmailService writes its audit entries through it; the program's AuditService (009 OpusGlobal) implements it.
using OPUS.Main;

namespace OPUS.General
{
    public interface IAuditService
    {
        void Log(AuditEvent auditEvent, string text, int patientId, int emailId);
    }
}
