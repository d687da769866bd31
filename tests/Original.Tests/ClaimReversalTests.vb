Imports System.Data
Imports OPUS.Original
Imports Xunit

' The FK claim reversal (JOURNAL1.RollBackTVR's ReverseSeClaimMessage): the message sent is a new, unsent SeClaimMessage
' of the reversal kind for the same patient and clinic that names the claim FK gave; the stored claim stays as it is.
Public Class ClaimReversalTests

    <Fact>
    Public Sub ReversalIsANewUnsentMessageNamingTheStoredClaim()
        Dim stored As New DataSet()
        Dim claims As DataTable = stored.Tables.Add("SeClaimMessage")
        For Each c In {"SeClaimMessageID", "PatientActor_ID", "ClinicID", "Submitted", "FKResponse", "ClaimType"}
            claims.Columns.Add(c, GetType(Integer))
        Next
        For Each c In {"ClaimID", "OriginalClaimID", "FKResponseMessage"}
            claims.Columns.Add(c, GetType(String))
        Next
        claims.Columns.Add("RequestID", GetType(Guid))
        claims.Columns.Add("SubmittedDate", GetType(Date))
        claims.Columns.Add("FKResponseDate", GetType(Date))
        stored.Tables.Add("SeClaimMessageTreatments").Columns.Add("Record_ID", GetType(Integer))
        Dim claim As DataRow = claims.Rows.Add(41, 7, 1234, 1, 2, 1, "FK-778", DBNull.Value, "Avvisad", Guid.NewGuid(), #3/1/2024#, #3/4/2024#)
        stored.Tables("SeClaimMessageTreatments").Rows.Add(900)

        Dim reversal As DataSet = JOURNAL1.NewReverseSeClaimMessage(stored)

        Dim r As DataRow = reversal.Tables("SeClaimMessage").Rows.Cast(Of DataRow)().Single()
        Assert.Equal(DataRowState.Added, r.RowState)
        Assert.Equal(New Object() {-1, 7, 1234, 0, 0, 3}, New Object() {r("SeClaimMessageID"), r("PatientActor_ID"), r("ClinicID"), r("Submitted"), r("FKResponse"), r("ClaimType")})
        Assert.Equal("FK-778", r("OriginalClaimID"))
        Assert.All(New Object() {r("ClaimID"), r("RequestID"), r("SubmittedDate"), r("FKResponseDate"), r("FKResponseMessage")}, Sub(v) Assert.Equal(DBNull.Value, v))
        Assert.Empty(reversal.Tables("SeClaimMessageTreatments").Rows)
        Assert.Equal(New Object() {41, 1}, New Object() {claim("SeClaimMessageID"), claim("ClaimType")})
        Assert.Equal(1, stored.Tables("SeClaimMessageTreatments").Rows.Count)
    End Sub

End Class
