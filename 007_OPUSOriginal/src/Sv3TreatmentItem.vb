' Sv3TreatmentItem, a KELA treatment of the Finnish SV3 examination form (frmExaminationRptFiSv3), as that form uses it:
' the available
' treatments of the price list (code and name) and the chosen ones read back from FiSv3Treatment (with their row id and
' whether a journal line is connected); the lists show it by its ToString; Copy gives a new, unsaved entry.
Friend Class Sv3TreatmentItem
    Public KelaCode As String
    Public KelaTreatmentName As String
    Public ItemDbId As Integer
    Public HasConnection As Boolean

    Public Sub New(ByVal kelaCode As String, ByVal kelaTreatmentName As String, Optional ByVal itemDbId As Integer = 0, Optional ByVal hasConnection As Boolean = False)
        Me.KelaCode = kelaCode
        Me.KelaTreatmentName = kelaTreatmentName
        Me.ItemDbId = itemDbId
        Me.HasConnection = hasConnection
    End Sub

    Public Function Copy() As Sv3TreatmentItem
        Return New Sv3TreatmentItem(KelaCode, KelaTreatmentName)
    End Function

    Public Overrides Function ToString() As String
        Return KelaCode & " " & KelaTreatmentName
    End Function
End Class
