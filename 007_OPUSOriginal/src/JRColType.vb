' The positions of the dental record grid's columns, set once by SetColNumber (Journal.SetupAndHighCost.vb) and read
' by the grid code through JOURNAL1.SSCol.
Public Structure JRColType
    Public Status As Short
    Public BID As Short
    Public Klinikk As Short
    Public StudentActorID As Short
    Public User As Short
    Public Dato As Short
    Public Gruppe As Short
    Public Tn As Short
    Public Flate As Short
    Public ProductID As Short
    Public Takst As Short
    Public t As Short
    Public Min As Short
    Public Tekst As Short
    Public Diagnose As Short
    Public PaymentDivision As Short
    Public InsuranceRequest As Short
    Public InsuranceClaim As Short
    Public Insurance1 As Short
    Public Insurance2 As Short
    Public ReferencePrice As Short
    Public PatPayAmount As Short
    Public Technical As Short
    Public Hon As Short
    Public s As Short
    Public ID As Short
    Public Kode As Short
    Public TakstID As Short
    Public SIG As Short
    Public StudentOK As Short
    Public Files As Short
End Structure
