Option Strict Off
Option Explicit On

Imports OPUS.UI
Imports OPUS.UI.General
Imports OPUS.Data
Imports OPUS.Global
Imports OPUS.BusinessLogic
Imports Microsoft.VisualBasic.Compatibility

Imports System.Data.SqlClient

Partial Public Module modFaktura





    Private Sub PrintFGatheredInvoices_SV3(ByVal lngFaktID As Integer, Optional ByRef printInSwedish As Boolean = False)
        Dim rsSamling As ADODB.Recordset = New ADODB.Recordset
        Dim dsTreat As DataSet
        Dim treatmentIds As New System.Collections.Generic.List(Of Tuple(Of Integer, Integer?, Integer?))
        Dim formIds As New System.Collections.Generic.List(Of Tuple(Of Integer, Integer?, Integer?))
        Dim betID As Integer?
        Dim fakID As Integer?

        Dim SQL As String = " SELECT Sv3TreatmentId, FaktId, BetId FROM Journal "
        SQL &= " WHERE TakstIDText Is Not NULL And Sv3TreatmentId Is Not NULL And FKHon Is Not NULL And FKHon <> 0 "
        ' This takes every journal row that shares a TVRID with this invoice, whatever that row's
        ' own FaktId is. Rows with Kode 22000 are left out of that TVRID lookup.
        SQL &= " AND TVRID IN (SELECT DISTINCT TVRID FROM Journal WHERE FaktId = " & lngFaktID & " AND Kode <> 22000); "
        rsSamling.Open(SQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        While Not rsSamling.EOF
            ' A DBNull FaktId or BetId is passed on as Nothing.
            fakID = CType(If(IsDBNull(rsSamling.Fields("FaktId").Value), Nothing, rsSamling.Fields("FaktId").Value), Integer?)
            betID = CType(If(IsDBNull(rsSamling.Fields("BetId").Value), Nothing, rsSamling.Fields("BetId").Value), Integer?)

            treatmentIds.Add(New Tuple(Of Integer, Integer?, Integer?)(CType(rsSamling.Fields("Sv3TreatmentId").Value, Integer), fakID, betID))
            rsSamling.MoveNext()
        End While
        rsSamling.Close()

        For Each t In treatmentIds
            dsTreat = OPUS.Global.OpusGlobal.Instance.DentalWebService.GetSv3TreatmentFiById(t.Item1, 0)

            ' Treatments with no form rows are skipped, and only the first row's form is used.
            If (dsTreat.Tables(0).Rows.Count >= 1) Then
                Dim formId As Integer = CType(dsTreat.Tables(0).Rows(0).Item("FiSv3Form_ID"), Integer)

                Dim newT As New Tuple(Of Integer, Integer?, Integer?)(formId, t.Item2, t.Item3)
                ' Tuples compare by value, so a form is printed once per distinct FaktId and BetId
                ' pair. The same form with a different FaktId or BetId is printed again.
                If Not formIds.Contains(newT) Then
                    formIds.Add(newT)
                End If
            End If
        Next


        For Each f In formIds
            modFinsk.PrintSv3Reports(f.Item1, printInSwedish, f.Item2, f.Item3)
        Next
    End Sub
End Module
