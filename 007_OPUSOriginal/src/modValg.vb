' modValg: frmExaminationRpt's load clears its choice
' flag Valg (no code reads it); the module holds that flag only.
Module modValg
    Public Valg As Boolean
End Module
