' The audit's state frmQueryAuditDB_Load compares with Data.Main.ConnectionState.Init
' before it queries, the state clsAudit holds until its Init has opened the audit (AuditState.Inactive). Friend, so that no
' other part's ConnectionState (System.Data's) becomes ambiguous.
Namespace Global.OPUS.Data.Main
    Friend Enum ConnectionState
        Init = OPUS.Original.clsAudit.AuditState.Inactive
    End Enum
End Namespace
