Option Strict Off
Option Explicit On
' Left out: a member moved unchanged out of JOURNAL1.3.vb (re-swept s8, the rest came back): RollBackTVR, the reversal of a
' Swedish FK claim, waits for OKToRollBackTVR, RollBackTVRGetClaimMessageById, ReverseSeClaimMessage and
' PatientHandler.GetMessageFromFKAsync (the FK reversal claim and its answer), which stand nowhere.
' Re-checked s9: those three still stand nowhere (the competing JOURNAL1.9.vb calls them too); GetMessageFromFKAsync stands
' in 009's left-out Global/PatientHandler.cs; RollBackTVR's callers wait as well (Service.Forms.vb's RollBackTVR2008, 018's
' frmTVR2008List.Waiting.cs).

Partial Module JOURNAL1

    ' From JOURNAL1.3.vb; waits for: 'OKToRollBackTVR' is not declared. It may be inaccessible due to its protection level.
    Public Function RollBackTVR(ByVal lngJRID As Long, ByVal seClaimMessageID As Long, ByVal RID As Integer, ByVal insuranceSystem As Integer, ByVal SendReverseClaim As Boolean) As Boolean

        On Error GoTo ErrorHandler

        Dim lngTVRID As Long
        Dim Rec As ADODB.Recordset
        Dim SQL As String
        Dim AdoCon2 As ADODB.Connection
        Dim cnSeClaimMessage As System.Data.SqlClient.SqlConnection
        Dim trSeClaimMessage As System.Data.SqlClient.SqlTransaction
        Dim dsSeClaimMessage As System.Data.DataSet
        Dim dt As DataTable
        Dim dr As DataRow

        Dim seClaimMessageIDReverse As Integer = 0
        Dim RequestReverseID As System.Guid = System.Guid.Empty
        Dim blnSent As Boolean = False

        RollBackTVR = False

        Dim OpusBas As OpusGlobal = OpusGlobal.Instance

        ' lngTVRID is not assigned anywhere else in this function before pAterforJournal uses it.
        If OKToRollBackTVR(lngJRID, lngTVRID, seClaimMessageID) = True Then

            'Hent up-to-date informasjon om krevende tilskuddoppgaven
            If Not RollBackTVRGetClaimMessageById(OpusBas, seClaimMessageID, RID, insuranceSystem, SendReverseClaim, dsSeClaimMessage) Then
                ' No connection is open and the cursor is unchanged at this point, so there is
                ' nothing to roll back.
                Return False
            End If

            System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

            AdoCon2 = New ADODB.Connection
            AdoCon2.ConnectionString = AdoCon.ConnectionString
            AdoCon2.CommandTimeout = 200
            AdoCon2.Open()
            AdoCon2.BeginTrans()

            cnSeClaimMessage = Nothing
            trSeClaimMessage = Nothing
            ' A reversal is offered only for insurance system 200807 when SendReverseClaim is set,
            ' and only for a message that was submitted, was not Accepted or SemiAccepted, and has
            ' a ClaimID. In every other case the journal is updated without asking.
            If insuranceSystem = 200807 And SendReverseClaim = True Then
                If dsSeClaimMessage.Tables("SeClaimMessage").Rows.Count > 0 Then
                    dt = dsSeClaimMessage.Tables("SeClaimMessage")
                    dr = dt.Rows(0)

                    If Not IsDBNull(dr("SubmittedDate")) Then
                        If (Not dr("FKResponse") = OPUS.Main.FKResponseResultType.Accepted) And (Not dr("FKResponse") = OPUS.Main.FKResponseResultType.SemiAccepted) Then
                            If (Not DataKonv.IkkeNull(dr("ClaimID")) = "") Then

                                ' Yes builds the reversal message. No asks for the daily code.
                                ' Cancel rolls back and returns False.
                                Dim result As DialogResult = UserMessage.ShowQuestionCancel(OpusBas.DentalWebService.GetTestimonalMessage)

                                If result = DialogResult.Yes Then
                                    ' cnSeClaimMessage and trSeClaimMessage are Nothing before
                                    ' this call. They are committed at the end, or rolled back in
                                    ' the handler, only if a connection is set after it.
                                    dsSeClaimMessage = ReverseSeClaimMessage(dsSeClaimMessage, cnSeClaimMessage, trSeClaimMessage)
                                    If dsSeClaimMessage.Tables("SeClaimMessage").Rows.Count > 0 Then
                                        seClaimMessageIDReverse = dsSeClaimMessage.Tables("SeClaimMessage").Rows(0).Item("SeClaimMessageID")
                                        RequestReverseID = dsSeClaimMessage.Tables("SeClaimMessage").Rows(0).Item("RequestID")
                                    End If
                                ElseIf result = DialogResult.No Then
                                    ' Any answer other than the expected code rolls back the open
                                    ' transaction and returns False, so the journal is left
                                    ' unchanged.
                                    If Val(InputBox("För att kunna återföra raden i patientens journal utan att skicka återföringen till FK måste dagens kod anges!" & vbLf & vbLf & "Dagens kod:" & Val(pubCID) * 2)) = Val(pubCID) * 2 * DateValue(VB6.Format(Now, "Short Date")).ToOADate() Then
                                        'Falls through to update journal
                                        GoTo UPDATE_JOURNAL
                                    Else
                                        AdoCon2.RollbackTrans()
                                        AdoCon2.Close()
                                        RollBackTVR = False
                                        AdoCon2 = Nothing
                                        Return RollBackTVR
                                    End If
                                Else
                                    AdoCon2.RollbackTrans()
                                    AdoCon2.Close()
                                    RollBackTVR = False
                                    AdoCon2 = Nothing
                                    Return RollBackTVR
                                End If
                            End If
                        End If
                    End If
                End If
            End If
UPDATE_JOURNAL:
            pAterforJournal(lngTVRID, blnSent, seClaimMessageID, AdoCon2, seClaimMessageIDReverse)
            ' ClaimType is set to the reverse code only when the reversal was sent, requested and
            ' created. Otherwise the message is just deactivated.
            If blnSent = True And SendReverseClaim = True And seClaimMessageIDReverse > 0 Then
                AdoCon2.Execute("UPDATE SeClaimMessage SET ClaimType = " & enumFKGroupStatus.ReverseClaimingCode & " WHERE seClaimMessageID = " & seClaimMessageID)
            Else
                AdoCon2.Execute("UPDATE SeClaimMessage SET Active = 0 WHERE seClaimMessageID = " & seClaimMessageID)
            End If

            Rec = New ADODB.Recordset

            'Rullerer kun hvis priskode ikke allerede er rullert ifbm TVR. Meldingen kan være avvist som en "vanlig" avregningsmelding
            If lngJRID > 0 Then
                SQL = "SELECT Hon,Tekst,Kode,Fakturert,PID,TVRID From Journal WHERE Journal.TVRID = (SELECT TVRID FROM Journal WHERE ID = " & lngJRID & ")"
            Else
                'Journal shall not be updated on a message.There must be a journalline connected to be updated
                SQL = "SELECT Hon,Tekst,Kode,Fakturert,PID,TVRID From Journal WHERE InsuranceSystem = 200807 AND TVRID = " & seClaimMessageID
            End If
            Rec.Open(SQL, AdoCon2, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            If Rec.EOF = False Then
                Do Until Rec.EOF
                    ' The row is updated even when TVRID is kept.
                    If Rec.Fields("Kode").Value = 32000 Or Rec.Fields("Kode").Value = 32001 Or Rec.Fields("Kode").Value = 32010 Then 'Takstendring - her skal TVRID beholdes
                    Else
                        Rec.Fields("TVRID").Value = System.DBNull.Value
                    End If
                    Rec.Update()
                    Rec.MoveNext()
                Loop
            End If
            Rec.Close()
            Rec = Nothing

            ' This is called a second time, now with the journal line ID rather than lngTVRID,
            ' after the TVRID links have been cleared.
            pAterforJournal(lngJRID, blnSent, seClaimMessageID, AdoCon2, seClaimMessageIDReverse)
            ' The ADODB transaction is committed before the SqlClient one.
            AdoCon2.CommitTrans()
            AdoCon2.Close()
            AdoCon2 = Nothing
            If Not cnSeClaimMessage Is Nothing Then
                trSeClaimMessage.Commit()
                cnSeClaimMessage.Close()
                cnSeClaimMessage = Nothing
            End If
            RollBackTVR = True
            System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

            'Skicka tillbakarullering
            If SendReverseClaim = True And seClaimMessageIDReverse > 0 Then
                OpusBas.StartFKInfoWaitAnimation(Nothing, New EventArgs())
                DirectCast(OpusBas.ActiveCustomerHandler, PatientHandler).GetMessageFromFKAsync(RequestReverseID)
            End If

            Exit Function

        Else
            RollBackTVR = False
            Exit Function

        End If

        Exit Function
ErrorHandler:
        UserMessage.ShowError(Err.Number & " " & Err.Description & vbCrLf & "Journal1: RollBackTVR")
        ' Resume Next lets cleanup continue when a connection or transaction is Nothing or already
        ' closed.
        On Error Resume Next
        AdoCon2.RollbackTrans()
        AdoCon2.Close()
        AdoCon2 = Nothing
        If Not cnSeClaimMessage Is Nothing Then
            trSeClaimMessage.Rollback()
            cnSeClaimMessage.Close()
            cnSeClaimMessage = Nothing
        End If
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

    End Function
End Module
