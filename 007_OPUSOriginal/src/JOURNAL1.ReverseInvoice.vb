' Reverses an invoice stored as a Betaling row. It marks the row Slettet, detaches its Journal
' lines so the next invoice run can pick them up again, and makes per-language clean-ups. Work is
' handed to DeleteInvoiceAndOtherPayer when CheckOtherPayer reports another payer. Otherwise Plan
' selects one of two paths, and each path refuses rows whose RestBel shows money already settled.
' The module-level AdoCon connection and the shared objJr and objPas objects are read along the
' way. When the result is True, DeleteDivisionPayment runs for lngJRID as the final step.
Imports System.Data.SqlClient
Imports OPUS.Main
Imports OPUS.[Global]
Imports OPUS.UI.General
Imports ADODB
Imports Microsoft.VisualBasic.Compatibility
Imports BL = OPUS.BusinessLogic
Imports GalbemexLink = OPUS.GalbemexLink

Partial Public Module JOURNAL1



    ''' <summary>
    ''' Returns True only when a reversal was carried out or the user accepted the follow-up
    ''' prompts. Every refusal, and each early Exit Function, leaves the default False. bShowMsg
    ''' only controls the confirmation on the non-Plan path; the Plan path always asks.
    ''' </summary>
    Public Function ReverseInvoice(ByVal lngJRID As Integer, ByVal FaktID As Integer, ByVal PID As Integer, ByVal Plan As Boolean, ByVal bShowMsg As Boolean, ByVal insuranceSystem As Integer, ByVal seFKResponseMessageID As Integer, ByVal form As UI.General.frmBase) As Boolean
        ' Passed to AboDato as True when the Journal date matches FaktDato2 and as False (Not
        ' AbonnementUpdate) when it matches FaktDato3.
        Const AbonnementUpdate As Boolean = True
        Dim AntallAndreBet As Integer
        Dim lRecords As Integer
        Dim sCurrentString As String
        Dim sSQl As String
        Dim rsRest As ADODB.Recordset = Nothing
        Dim datars As ADODB.Recordset = Nothing
        Dim bRes As Boolean
        Dim deleteEarlierRateAfterClaimInvoice As Object
        Dim recordset As ADODB.Recordset = Nothing
        Dim rs_journal As ADODB.Recordset = Nothing
        Dim rs_abonnement As ADODB.Recordset = Nothing

        'Prevent Invoices Belonging to Finnish TVRs from being deleted
        If OpusGlobal.Instance().App.Country = OpusCountry.Finland Then
            ' This guard reads App.Country, while the branches further down test OpusLang; the two
            ' settings are checked separately.
            If PID = Svensk.FinnTVRPID(-32000) Then
                If HasPatientPaidSioCorrection(PID, FaktID) Then
                    UserMessage.ShowInformation(ProjectResources.CardList_CannotDeletePaidOrInvoicedRecords)
                    Return False
                End If
            End If
        End If

        ' When this holds, the other-payer routine does all the work and its result is returned
        ' directly, so DeleteDivisionPayment below is not reached on this route.
        If CheckOtherPayer(FaktID, PID) Then
            Return DeleteInvoiceAndOtherPayer(lngJRID, FaktID, PID, Plan, bShowMsg)
        End If

        rsRest = New ADODB.Recordset
        datars = New ADODB.Recordset
        ' A keyset cursor with optimistic locking lets Slettet be written back on this same row
        ' later.
        datars.Open("Select * from Betaling where ID = " & FaktID, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        ' BOF or EOF here means no Betaling row has this ID, which leads to the final Else prompt.
        If Not (datars.BOF Or datars.EOF) Then

            'Delete reduction Code
            If Plan = False Then
                ' An invoice counts as untouched when RestBel has not moved below Bel in absolute
                ' terms. For example, Bel 500 with RestBel 500 passes and Bel 500 with RestBel 300
                ' fails; Bel -200 with RestBel -200 passes. A Bel of 0 passes for any RestBel.
                If ((datars("Bel").Value >= 0) And (datars("RestBel").Value >= datars("Bel").Value)) Or ((datars("Bel").Value <= 0) And (datars("RestBel").Value <= datars("Bel").Value)) Then

                    AntallAndreBet = 0
                    If DataKonv.IkkeNullTall(datars("NoX").Value) > 0 Then
                        ' Counts rows of the same patient sharing this No with NoX of at least 1
                        ' and a nonzero Betalt; any such row blocks the reversal.
                        AntallAndreBet = Val(sqlGet("SELECT Count(*) as Antall FROM Betaling WHERE Betaling.[No] = " & datars("No").Value & " and Nox >= 1 and Betalt <> 0 And PID = " & PID, False, Nothing))
                    End If

                    If AntallAndreBet > 0 Then
                        UserMessage.ShowInformation(form, LoadResString(4030))
                        datars.Close()
                        ' datars is closed before leaving because the shared close at the end of
                        ' the function is skipped.
                        Exit Function
                    End If
                    ' With bShowMsg False the reversal goes ahead without asking.
                    If bShowMsg = True Then
                        If (UserMessage.ShowQuestion(form, LoadResString(4031)) = DialogResult.Yes) Then
                            bRes = True
                        End If
                    Else
                        bRes = True
                    End If
                    If bRes = True Then
                        Dim dblPayments As Double
                        Dim dblRenter As Double

                        ' When NoX is 1, the Betaling row with the same No and a null NoX is
                        ' restored. For example, Bel 1000, dblRenter 50 and dblPayments 200 give
                        ' RestBel 1250. A dblRenter of zero or less is ignored.
                        If DataKonv.IkkeNullTall(datars("NoX").Value) = 1 Then

                            rsRest.Open("SELECT RestBel,Bel FROM Betaling WHERE Betaling.[No] = " & datars("No").Value & " and NoX is null And PID=" & PID, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)

                            If rsRest.EOF <> True Then
                                ' Both values are computed before RestBel is overwritten; only the
                                ' first matching rsRest row is updated.
                                dblRenter = FinnOgResetRenter(datars("ID").Value, PID, form)
                                dblPayments = SumPayments(datars("ID").Value, PID)

                                If dblRenter > 0 Then
                                    rsRest("RestBel").Value = rsRest("Bel").Value + dblRenter
                                Else
                                    rsRest("RestBel").Value = rsRest("Bel").Value
                                End If
                                If dblPayments <> 0 Then rsRest("RestBel").Value = rsRest("RestBel").Value + dblPayments
                                rsRest.Update()
                            End If

                            rsRest.Close()
                            rsRest = Nothing

                        End If

                        'Mark invoice as deleted
                        datars("Slettet").Value = True
                        ' The Slettet flag is saved before any Journal rows are touched.
                        datars.Update()

                        If OpusLang = Opuslanguage.Finland Then
                            'diagnos D5000 - Forudindbetaling  - journal kan forekomme
                            If objJr.rs("Kode").Value = 22000 And objPas.ContactType = -32000 Then
                                ' The row to delete is keyed on the FaktID of the shared objJr
                                ' record, not on the FaktID argument.
                                OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteNonQuery("DELETE FROM Journal WHERE Kode=2501 AND FaktID=" & objJr.rs("FaktID").Value)
                            End If
                        End If

                        recordset = New ADODB.Recordset
                        rs_abonnement = New ADODB.Recordset
                        recordset.Open("SELECT * FROM Journal WHERE FaktID = " & FaktID & " And PID=" & PID, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
                        ' Only the first Journal row and the first Abonnement row are compared.
                        ' The Abonnement rows are found through the AID of Journal lines on this
                        ' invoice, without a PID filter.
                        rs_abonnement.Open("SELECT * From Abonnement WHERE AbID In (Select AID from Journal WHERE FaktID = " & FaktID & ")", AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)

                        'This section of code changes FORWARD or CHANGE codes into deletion codes        
                        If rs_abonnement.EOF <> True Then
                            ' Dates are compared as Short Date strings, so the time of day is
                            ' ignored.
                            If VB6.Format(recordset("Dato").Value, "Short Date") = VB6.Format(rs_abonnement("FaktDato2").Value, "Short Date") Then 'Forward Code
                                If recordset("Kode").Value = 24300 Or recordset("Kode").Value = 32005 Then 'Reminder
                                    AboDato(FaktID, PID, AbonnementUpdate)
                                End If
                            ElseIf VB6.Format(recordset("Dato").Value, "Short Date") = VB6.Format(rs_abonnement("FaktDato3").Value, "Short Date") Then 'Change Code
                                If recordset("Kode").Value = 24300 Or recordset("Kode").Value = 32005 Then 'Reminder
                                    AboDato(FaktID, PID, Not (AbonnementUpdate))
                                End If
                            End If
                        End If
                        recordset.Close()
                        rs_abonnement.Close()

                        If OpusLang = Opuslanguage.Sweden Then
                            Dim rs As ADODB.Recordset
                            rs = New ADODB.Recordset
                            ' This query is not filtered by PID, so every Journal line carrying
                            ' this FaktID and one of these codes is processed.
                            rs.Open("Select * From Journal Where FaktID = " & FaktID & " AND KODE IN (" & 7500 & "," & 7501 & "," & 3400 & ")", AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

                            'flytta FO uppri datum på betaling
                            While rs.EOF = False

                                'Full Correction
                                If VB6.Format(rs("Dato").Value, "Short Date") = VB6.Format(datars("Dato").Value, "Short Date") Then

                                    ' A line dated the same day as the invoice has its Kode
                                    ' negated (7500 becomes -7500) and stays invoiced. Tekst is
                                    ' rebuilt from the old Hon before Hon is cleared, so these
                                    ' assignments must stay in this order.
                                    rs("Kode").Value = rs("Kode").Value * -1
                                    rs("Tekst").Value = LoadResString(4044) & ": " & rs("Tekst").Value & "," & LoadResString(4457) & " " & CStr(datars("No").Value) & " ; " & Utils.GetCurrencyString(Utils.TypeOfCoin.OpusCurrencyPound) & " " & CStr(rs("Hon").Value)
                                    rs("Fakturert").Value = True
                                    rs("Hon").Value = DBNull.Value

                                Else

                                    ' A line from a different date is only detached from the
                                    ' invoice and marked not invoiced.
                                    rs("FaktID").Value = DBNull.Value
                                    rs("Fakturert").Value = False

                                End If

                                rs.Update()
                                rs.MoveNext()

                            End While
                            rs.Close()

                        ElseIf OpusLang = Opuslanguage.Norway Then
                            ' VB6283
                            sSQl = "DELETE FROM Journal WHERE FaktID = " & FaktID & " AND PID =" & PID & " AND KODE IN (" & 7500 & "," & 7501 & "," & 2500 & ")"
                            sqlExecute(sSQl, 0, True)

                            ' The insurance clean-up only runs for insurance system 200807
                            ' combined with the shared patient's ContactType -32000.
                            If insuranceSystem = 200807 And objPas.ContactType = -32000 Then
                                sSQl = "DELETE from journal Where FaktID = " & FaktID & " And PID=" & PID & " AND InsuranceSystem = 200807 AND KODE = 24100"
                                sqlExecute(sSQl, 0, True)

                                sSQl = "UPDATE SeFKResponseMessage SET Handled = 0 WHERE SeFKResponseMessageID = " & seFKResponseMessageID.ToString
                                sqlExecute(sSQl, 0, True)

                                ' The UPDATE must run before the DELETE below, because both
                                ' subqueries find their targets through the same Journal rows
                                ' (Kode 32010, CodeX -2), and the DELETE removes those rows.
                                sSQl = "UPDATE SeClaimMessage SET Treated = -1, CorrectionAuto = NULL, CorrectionFKDR_ID = NULL, CorrectionPATDR_ID = NULL, CorrectionAmount = NULL, CorrectionType = NULL WHERE SeClaimMessageID IN (SELECT TVRID FROM Journal J LEFT JOIN SeClaimMessage CM ON J.TVRID = CM.SeClaimMessageID WHERE J.FaktID = " & FaktID & " AND J.PID= " & PID & " AND J.Kode = 32010 AND J.CodeX = -2 AND CM.FKResponse = 9)" 'Sets Correction to be untreated
                                sqlExecute(sSQl, 0, True)

                                sSQl = "DELETE FROM Journal WHERE Kode = 32010 AND CodeX = -2 AND TVRID IN (SELECT TVRID FROM Journal J LEFT JOIN SeClaimMessage CM ON J.TVRID = CM.SeClaimMessageID WHERE J.FaktID = " & FaktID & " AND J.PID= " & PID & " AND J.Kode = 32010 AND J.CodeX = -2 AND CM.FKResponse = 9)"
                                sqlExecute(sSQl, 0, True)

                            End If

                        ElseIf OpusLang = Opuslanguage.Denmark Then  'Set Customized Lines to be removed from list

                            ' Both Danish statements select rows by FaktID, so they must run
                            ' before the general UPDATE further down sets FaktID to NULL.
                            sSQl = "UPDATE Journal SET TransHon = NULL WHERE FaktID = " & FaktID & " AND PID=" & PID
                            sqlExecute(sSQl, 0, True)

                            'Remove Faktura
                            sSQl = "UPDATE DKDanmarkJournal SET ratereduction = 0 " &
                                   "WHERE Journal_ID  IN (SELECT ID FROM Journal " &
                                   "WHERE FaktID = " & FaktID & " AND PID=" & PID & ")"
                            sqlExecute(sSQl, 0, True)
                        ElseIf OpusLang = Opuslanguage.Finland Then

                            ' VB6610 - Deleting Full credits from patient receipts and insurance claims
                            sSQl = "Delete from journal Where FaktID = " & FaktID & " And PID=" & PID & " AND KODE IN (" & 7500 & "," & 7501 & ")"
                            sqlExecute(sSQl, 0, True)

                        End If

                        'betling - makulering
                        rs_journal = New ADODB.Recordset
                        ' Lines with codes 2000, 2100, 2200 or 2300 that carry an OldFaktId are
                        ' moved back to that earlier invoice. For example, FaktID 120 with
                        ' OldFaktId 95 becomes FaktID 95, which keeps them out of the FaktID reset
                        ' that follows.
                        rs_journal.Open("SELECT * FROM Journal where FaktID = " & FaktID, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
                        Do Until rs_journal.EOF
                            Dim vKode As Integer
                            vKode = DataKonv.IkkeNullInteger(rs_journal.Fields("Kode").Value)
                            If vKode = 2200 Or vKode = 2300 Or vKode = 2000 Or vKode = 2100 Then
                                Dim vOldFaktId As Integer
                                vOldFaktId = DataKonv.IkkeNullInteger(rs_journal.Fields("OldFaktId").Value)
                                If vOldFaktId > 0 Then
                                    rs_journal.Fields("FaktId").Value = vOldFaktId
                                    rs_journal.Fields("OldFaktId").Value = DBNull.Value
                                    rs_journal.Fields("Fakturert").Value = 0
                                    rs_journal.Update()
                                End If
                            End If
                            rs_journal.MoveNext()
                        Loop
                        rs_journal.Close()
                        ' Clears every remaining line of this invoice for the patient so it can be
                        ' invoiced again; lRecords is what the zero check below reads.
                        sqlExecute("Update Journal Set Fakturert = 0, FaktID = NULL WHERE FaktID = " & FaktID & " And PID=" & PID, lRecords, True)
                        ReverseInvoice = True

                        If lRecords = 0 Then 'Må vises hvis flere enn EN faktura har samme faktora
                            If (UserMessage.ShowQuestion(form, LoadResString(4033) & Chr(10) & LoadResString(4034)) = DialogResult.Yes) Then
                                ReverseInvoice = True
                            End If
                        End If

                    End If


                Else
                    ' The refusal message depends on Type: 0 or 5 share one text, 2 has its own,
                    ' and every other Type gets a third.
                    If datars("Type").Value = 0 Or datars("Type").Value = 5 Then
                        UserMessage.ShowInformation(form, LoadResString(4035) & Chr(10) & LoadResString(4036))
                    ElseIf datars("Type").Value = 2 Then
                        UserMessage.ShowInformation(form, LoadResString(4030))
                    Else 'reduksjoner kan ikke slettes
                        UserMessage.ShowInformation(form, LoadResString(4037) & Chr(13) & LoadResString(4038))
                    End If
                End If

            Else 'Plan penger på regning for pas. for oblikk timer


                ' Only RestBel >= Bel is tested here, with no separate rule for negative amounts.
                ' Bel -100 with RestBel -150 is refused, while Bel -100 with RestBel -100 passes.
                If datars("RestBel").Value >= datars("Bel").Value Then

                    AntallAndreBet = 0
                    If DataKonv.IkkeNullTall(datars("NoX").Value) > 0 Then
                        ' Same blocking count as the non-Plan path, read through rsRest instead of
                        ' sqlGet.
                        rsRest.Open("SELECT Count(*) as Antall FROM Betaling WHERE Betaling.[No] = " & datars("No").Value & " and Nox >= 1 and Betalt <> 0 And PID=" & PID, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                        If (rsRest.EOF) <> True Then
                            AntallAndreBet = rsRest("Antall").Value
                        End If
                        rsRest.Close()
                        rsRest = Nothing
                    End If

                    If AntallAndreBet > 0 Then
                        UserMessage.ShowInformation(form, LoadResString(4030))
                        datars.Close()
                        Exit Function
                    End If

                    ' Unlike the non-Plan path, the confirmation is shown whatever bShowMsg says.
                    If (UserMessage.ShowQuestion(form, LoadResString(4031)) = DialogResult.Yes) Then
                        'Mark invoice as deleted
                        datars("Slettet").Value = True
                        datars.Update()
                        Dim dataRS2 As New ADODB.Recordset
                        'Delete payment part of the cost
                        dataRS2.Open("SELECT FaktID, Fakturert FROM Journal WHERE Kode = 29370 AND FaktID = " & datars("No").Value & " AND PID = " & PID, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                        If Not dataRS2.EOF Then
                            dataRS2("FaktID").Value = DBNull.Value
                            dataRS2("Fakturert").Value = False
                            dataRS2.Update()
                        End If
                        dataRS2.Close()
                        dataRS2 = Nothing

                        'Null the amount the customer has paid
                        If DataKonv.IkkeNullTall(datars("NoX").Value) = 1 Then
                            ' The companion row with a null NoX gets RestBel reset to bel, without
                            ' the dblRenter and payment adjustments used on the other path.
                            sCurrentString = "Update Betaling set RestBel = bel Where Betaling.[No] = " & datars("No").Value & " and NoX is null And PID=" & PID
                            sqlExecute(sCurrentString, 0, True)
                        End If


                        ' The RefTBID of a visible Kode 29370 line with CodeX 1 on this invoice
                        ' points to a kjoBehAvtale row, and that row's Type is set to 1.
                        deleteEarlierRateAfterClaimInvoice = DataKonv.IkkeNullTall(sqlGet("SELECT RefTBID FROM Journal WHERE Skjult = 0 AND CodeX = 1 AND Kode = " & 29370 & " AND FaktID = " & FaktID & " AND PID=" & PID, True, Nothing))
                        If deleteEarlierRateAfterClaimInvoice <> 0 Then
                            sCurrentString = "UPDATE kjoBehAvtale Set Type = 1 WHERE ID = " & CInt(deleteEarlierRateAfterClaimInvoice) & " AND PID = " & PID
                            sqlExecute(sCurrentString, 0, True)
                        End If

                        'Remove invoice so it can be included in the next invoice run
                        sqlExecute("Update Journal Set Fakturert = 0, FaktID = NULL WHERE FaktID = " & FaktID & " And PID=" & PID, lRecords, True)
                        UserMessage.ShowInformation(form, LoadResString(4039))
                        ReverseInvoice = True

                        If lRecords = 0 Then
                            'Notify user so he can delete the changes
                            If (UserMessage.ShowWarningQuestion(form, LoadResString(4033) & Chr(10) & LoadResString(4034)) = DialogResult.Yes) Then
                                ReverseInvoice = True
                            End If
                        End If

                    End If

                Else 'Kan ikke slette påminnelse
                    ' A row that fails the RestBel test gets one message for Type 4 and another
                    ' for every other Type.
                    If datars("Type").Value = 4 Then
                        UserMessage.ShowInformation(form, LoadResString(4030))
                    Else
                        UserMessage.ShowInformation(form, LoadResString(4037) & Chr(13) & LoadResString(4038))
                    End If

                End If

            End If 'Remainder


        Else 'No invoice is found with the given invoice number
            ' With no Betaling row found, a Yes answer still returns True, so the division payment
            ' step below runs.
            If (UserMessage.ShowQuestion(form, LoadResString(4040) & Chr(10) & LoadResString(4041)) = DialogResult.Yes) Then
                ReverseInvoice = True
            End If
        End If

        If ReverseInvoice Then
            Dim dbConnection As ADODB.Connection = Nothing
            ' The division payment is removed for lngJRID, the Journal ID argument, only on
            ' success, and is given a connection variable that is Nothing.
            modFaktura.DeleteDivisionPayment(lngJRID, dbConnection)
        End If
        ' This close covers every path except the two early exits, which close datars themselves.
        datars.Close()
        datars = Nothing
    End Function
End Module
