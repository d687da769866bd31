Option Strict Off
Option Explicit On
' The FK claim reversal's members that JOURNAL1.RollBackTVR calls, after the FK code beside it: 022's SeClaimMessage
' fetch by ID and the TandenReverseAndSaveClaimRequest_Vn facades that 009's DentalWebService serves.
Imports System.Data.SqlClient

Partial Public Module JOURNAL1

    ''' <summary>
    ''' RollBackTVR's check: the claim message still stands (active, not reversed: RollBackTVR deactivates it or marks
    ''' it reversed), so a claim is never taken back from the record twice. lngTVRID gets the claim's own record row
    ''' (the 2008-system 32001 row whose TVRID is the message, other than the chosen row lngJRID), which pAterforJournal
    ''' takes back first; 0 when there is none.
    ''' </summary>
    Public Function OKToRollBackTVR(ByVal lngJRID As Long, ByRef lngTVRID As Long, ByVal seClaimMessageID As Long) As Boolean
        Try
            Dim rs As ADODB.Recordset = ClaimCommand("SELECT COUNT(*) FROM SeClaimMessage WHERE SeClaimMessageID = ? AND Active <> 0 AND ClaimType <> ?", seClaimMessageID, enumFKGroupStatus.ReverseClaimingCode).Execute()
            Dim standing As Boolean = DataKonv.IkkeNullTall(rs.Fields(0).Value) > 0
            rs.Close()
            If Not standing Then
                UserMessage.ShowInformation("Ersättningsbegäran är redan återförd.")
                Return False
            End If

            rs = ClaimCommand("SELECT ID FROM Journal WHERE InsuranceSystem = 200807 AND Kode = 32001 AND TVRID = ? AND ID <> ?", seClaimMessageID, lngJRID).Execute()
            lngTVRID = If(rs.EOF, 0, DataKonv.IkkeNullTall(rs.Fields("ID").Value))
            rs.Close()
            Return True
        Catch ex As Exception
            ' As its sibling OKToMarkAsLoss: the failure is shown here and nothing is taken back.
            UserMessage.ShowError(Err.Number & " " & Err.Description & vbCrLf & "Journal1: OKToRollBackTVR")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' RollBackTVR: the stored claim message (SeClaimMessage with its treatments, as the claim form loads it), read only
    ''' where a reversal may be sent to FK (the 2008 system and SendReverseClaim). False, after a message, when it cannot
    ''' be read; nothing is open then.
    ''' </summary>
    Public Function RollBackTVRGetClaimMessageById(ByVal OpusBas As OpusGlobal, ByVal seClaimMessageID As Long, ByVal RID As Integer, ByVal insuranceSystem As Integer, ByVal SendReverseClaim As Boolean, ByRef dsSeClaimMessage As DataSet) As Boolean
        If Not (insuranceSystem = 200807 And SendReverseClaim) Then Return True
        dsSeClaimMessage = OpusBas.DentalWebService.GetClaimMessageByID_V8(CInt(seClaimMessageID))
        If dsSeClaimMessage Is Nothing OrElse Not dsSeClaimMessage.Tables.Contains("SeClaimMessage") Then
            UserMessage.ShowError("Ersättningsbegäran kunde inte hämtas. Journal1: RollBackTVR")
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' RollBackTVR: sends the reversal of the claim to FK with the service version in use (each version calls the
    ''' facade one number higher, as the other FK calls do; the first, TandenV2, is the unnumbered one) and saves it.
    ''' The facade opens the connection and transaction the reversal is saved in and hands them back; RollBackTVR
    ''' commits them after the record. Returns the saved reversal message (its new SeClaimMessageID and RequestID).
    ''' </summary>
    Public Function ReverseSeClaimMessage(ByVal dsSeClaimMessage As DataSet, ByRef cnSeClaimMessage As SqlConnection, ByRef trSeClaimMessage As SqlTransaction) As DataSet
        Dim op As OpusGlobal = OpusGlobal.Instance()
        Dim ds As DataSet = NewReverseSeClaimMessage(dsSeClaimMessage)
        Dim businessID As Integer = op.ActiveBusiness.ActorID
        Dim orgNo As String = op.ActiveBusiness.OrgNo
        Select Case op.App.FKServiceVersion
            Case FKServiceVersion.V2 : Return op.DentalWebService.TandenReverseAndSaveClaimRequest_V3(businessID, orgNo, ds, cnSeClaimMessage, trSeClaimMessage)
            Case FKServiceVersion.V3 : Return op.DentalWebService.TandenReverseAndSaveClaimRequest_V4(businessID, orgNo, ds, cnSeClaimMessage, trSeClaimMessage)
            Case FKServiceVersion.V4 : Return op.DentalWebService.TandenReverseAndSaveClaimRequest_V5(businessID, orgNo, ds, cnSeClaimMessage, trSeClaimMessage)
            Case FKServiceVersion.V5 : Return op.DentalWebService.TandenReverseAndSaveClaimRequest_V6(businessID, orgNo, ds, cnSeClaimMessage, trSeClaimMessage)
            Case FKServiceVersion.V6 : Return op.DentalWebService.TandenReverseAndSaveClaimRequest_V7(businessID, orgNo, ds, cnSeClaimMessage, trSeClaimMessage)
            Case FKServiceVersion.V7 : Return op.DentalWebService.TandenReverseAndSaveClaimRequest_V8(businessID, orgNo, ds, cnSeClaimMessage, trSeClaimMessage)
            Case Else : Return op.DentalWebService.TandenReverseAndSaveClaimRequest(businessID, orgNo, ds, cnSeClaimMessage, trSeClaimMessage)
        End Select
    End Function

    ''' <summary>
    ''' The reversal message of a stored claim: a new SeClaimMessage row of the reversal kind (the claim list shows it
    ''' as "återföring") for the same patient and clinic, naming the claim FK gave (OriginalClaimID, which the facades
    ''' send as the claim to reverse), not yet sent or answered; the database gives its ID (-1 until then, as 022's
    ''' DentalAccessor.InsertSeClaimMessage does) and the facade its RequestID. The treatments stay with the claim.
    ''' </summary>
    Public Function NewReverseSeClaimMessage(ByVal dsSeClaimMessage As DataSet) As DataSet
        Dim ds As DataSet = dsSeClaimMessage.Clone()
        Dim reverse As DataRow = ds.Tables("SeClaimMessage").NewRow()
        reverse.ItemArray = dsSeClaimMessage.Tables("SeClaimMessage").Rows(0).ItemArray
        reverse("SeClaimMessageID") = -1
        reverse("ClaimType") = OPUS.Main.SeClaimMessageType.ReverseClaim
        reverse("OriginalClaimID") = reverse("ClaimID")
        reverse("ClaimID") = DBNull.Value
        reverse("RequestID") = DBNull.Value
        reverse("Submitted") = 0
        reverse("SubmittedDate") = DBNull.Value
        reverse("FKResponse") = 0
        reverse("FKResponseDate") = DBNull.Value
        reverse("FKResponseMessage") = DBNull.Value
        ds.Tables("SeClaimMessage").Rows.Add(reverse)
        Return ds
    End Function

    Private Function ClaimCommand(ByVal sql As String, ByVal first As Long, ByVal second As Long) As ADODB.Command
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = AdoCon
        cmd.CommandText = sql
        cmd.Parameters.Append(cmd.CreateParameter("first", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , first))
        cmd.Parameters.Append(cmd.CreateParameter("second", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , second))
        Return cmd
    End Function

End Module
