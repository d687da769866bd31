
' Forwards one audit entry to Audit.AddRecord and returns that call's Boolean unchanged. The
' integer table, type, event and severity IDs are cast to the matching clsAudit enumerations, and
' the other IDs, the optional comment and the session flag pass through as given.
Partial Public Class Service
    Implements BusinessLogic.Interfaces.IClassicService

    Function AuditAddRecord(ByVal WorkerID As Integer, ByVal CompanyID As Integer, ByVal PatientID As Integer, ByVal TableID As Integer, ByVal RecordID As Integer, ByVal CodeID As Integer, ByVal TypeID As Integer, ByVal EventID As Integer, ByVal SeverityID As Integer, Optional ByVal Comment As String = "", Optional ByVal SetSessionID As Boolean = False) As Boolean Implements BusinessLogic.Interfaces.IClassicService.AuditAddRecord
        Dim Result As Boolean
        Result = Audit.AddRecord(WorkerID, CompanyID, PatientID, CType(TableID, clsAudit.AuditTable), RecordID, CodeID, CType(TypeID, clsAudit.AuditType), CType(EventID, clsAudit.AuditEvent), CType(SeverityID, clsAudit.AuditSeverity), Comment, SetSessionID)
        Return Result
    End Function

End Class
