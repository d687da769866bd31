Option Strict Off
Option Explicit On
' Written from its callers (s8): frmJrLinje.SetTreatmentsDataGridView shows the material pick lists for such a code, and
' Journal deletes the line's MaterialItem rows with it.
Partial Module JOURNAL1

    ' A treatment code has material when a material is linked to it (lnkMaterialTreatmentCode, the link the material
    ' lists of GetMaterialLinerByOCode read).
    Public Function IsCodeWithMaterial(ByVal code As Integer) As Boolean
        Dim parameters As New List(Of System.Data.SqlClient.SqlParameter)
        parameters.Add(New System.Data.SqlClient.SqlParameter("@Code", code))
        Return OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteScalar("SELECT COUNT(*) FROM lnkMaterialTreatmentCode WHERE TreatmentCode_ID = @Code", Nothing, parameters) > 0
    End Function

End Module
