' ReverseInvoice undoes an invoice for one patient. If CheckOtherPayer reports another payer, the
' work is handed to DeleteInvoiceAndOtherPayer. Otherwise the Betaling row whose ID is FaktID is
' opened and checked: it must have no payments and no paid sibling rows. It is then marked Slettet
' and the parent row's RestBel is restored. Cleanup of Journal lines follows, chosen by
' UpgradeSupport.OpusLang, and last every remaining Journal line is detached from the invoice. All
' SQL runs on the shared UpgradeSupport.AdoCon connection, and the country cleanup must run while
' the Journal lines still carry FaktID.
Option Strict Off
Option Explicit On


Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.UI.General
Imports OPUS.BusinessLogic
Partial Public Module JOURNAL1
    ''' <summary>
    ''' Returns True when the reversal went through, or when the user agrees to go on although no
    ''' Betaling row exists. Every Exit Function and refused path leaves the default False.
    ''' insuranceSystem and seFKResponseMessageID are read only in the OpusLang 1 branch.
    ''' </summary>
    Public Function ReverseInvoice(
    ByVal lngJRID As Integer,
    ByVal FaktID As Integer,
    ByVal PID As Integer,
    ByVal Plan As Boolean,
    ByVal bShowMsg As Boolean,
    ByVal insuranceSystem As Integer,
    ByVal seFKResponseMessageID As Integer,
    ByVal form As frmBase) As Boolean

        Dim SQLst, SQLInSi As String
        Dim rkollisjon As Integer, iAnt As Integer, er As Boolean
        Dim rs1, rs2, RsJournal, rs4, rs5 As ADODB.Recordset
        Dim HSSKID As Object
        Dim Summary1, Summary2 As Double

        ' This Swedish check runs before any recordset is opened, so the early Return has nothing
        ' to close.
        If OPUS.Global.OpusGlobal.Instance.App.Country = OPUS.Main.OpusCountry.Sweden Then
            If PID = Svensk.FinnTVRPID(-32000) Then
                If HasPatientPaidSioCorrection(PID, FaktID) Then
                    'Cannot delete invoice for this patient, because correction invoice exists. First, reverse the Correction invoice.
                    UserMessage.ShowInformation(ProjectResources.CardList_CannotDeletePaidOrInvoicedRecords)
                    Return False
                End If
            End If
        End If

        ' When another payer exists, nothing below runs, including DeleteDivisionPayment at the
        ' end.
        If CheckOtherPayer(FaktID, PID) Then
            ' Delete invoice for a patient has other payer.   
            ReverseInvoice = DeleteInvoiceAndOtherPayer(lngJRID, FaktID, PID, Plan, bShowMsg)
        Else
            rs1 = New ADODB.Recordset
            RsJournal = New ADODB.Recordset
            ' A keyset cursor with optimistic locking lets the row be edited in place, so Slettet
            ' can be set through this recordset later.
            RsJournal.Open("Select * from Betaling where ID = " & FaktID, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            ' A missing Betaling row skips all checks and goes to the confirmation in the final
            ' Else.
            If Not (RsJournal.BOF Or RsJournal.EOF) Then
                If Plan = False Then
                    ' The invoice counts as untouched when RestBel has not moved from Bel towards
                    ' zero. Bel 500 with RestBel 500 passes, but RestBel 200 fails and falls to
                    ' the Type messages. Bel -300 needs RestBel ≤ -300. With Bel 0 both clauses
                    ' together accept any RestBel.
                    If (RsJournal.Fields("Bel").Value >= 0 And RsJournal.Fields("RestBel").Value >= RsJournal.Fields("Bel").Value) Or (RsJournal.Fields("Bel").Value <= 0 And RsJournal.Fields("RestBel").Value <= RsJournal.Fields("Bel").Value) Then
                        iAnt = 0
                        ' The count runs only when NoX is positive. It looks for rows sharing this
                        ' No that have NoX ≥ 1 and a nonzero Betalt for the same patient. Val
                        ' turns the returned text into a number.
                        If DataKonv.IkkeNullTall(RsJournal.Fields("NoX").Value) > 0 Then iAnt = Val(modODBC.sqlGet("SELECT Count(*) as Antall FROM Betaling WHERE Betaling.[No] = " & RsJournal.Fields("No").Value & " and Nox >= 1 and Betalt <> 0 And PID = " & PID, False, Nothing))
                        ' RsJournal is closed here because this exit never reaches the close at
                        ' the end.
                        If iAnt > 0 Then
                            UserMessage.ShowInformation(form, UpgradeSupport.LoadResString(4030))
                            ' If the invoice already paid,you can't remove the bill card
                            RsJournal.Close()
                            RsJournal = Nothing
                            Exit Function
                        End If
                        ' With bShowMsg False no question is asked and the reversal goes ahead. If
                        ' the user answers No, er stays False, nothing is changed and the result
                        ' stays False.
                        If bShowMsg = True Then If UserMessage.ShowQuestion(form, UpgradeSupport.LoadResString(4031)) = Windows.Forms.DialogResult.Yes Then er = True
                        If bShowMsg = False Then er = True

                        If er = True Then
                            ' For NoX = 1 the row with the same No and a null NoX is rebuilt. Its
                            ' RestBel becomes Bel, plus Summary1 when that is positive, plus
                            ' Summary2 when it is nonzero. For example, Bel 1000, Summary1 50 and
                            ' Summary2 -200 give RestBel 850.
                            If DataKonv.IkkeNullTall(RsJournal.Fields("NoX").Value) = 1 Then
                                rs1.Open("SELECT RestBel,Bel FROM Betaling WHERE Betaling.[No] = " & RsJournal.Fields("No").Value & " and NoX is null And PID=" & PID, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
                                If rs1.EOF = False Then
                                    Summary1 = FinnOgResetRenter(RsJournal.Fields("ID").Value, PID, form)
                                    Summary2 = SumPayments(RsJournal.Fields("ID").Value, PID)
                                    ' A Summary1 of zero or below is ignored and RestBel starts
                                    ' again from Bel.
                                    If Summary1 > 0 Then rs1.Fields("RestBel").Value = rs1.Fields("Bel").Value + Summary1 _
                                    Else rs1.Fields("RestBel").Value = rs1.Fields("Bel").Value
                                    If Summary2 <> 0 Then rs1.Fields("RestBel").Value += Summary2
                                    rs1.Update()
                                End If
                                rs1.Close()
                                rs1 = Nothing
                            End If

                            ' The row is flagged as deleted, not removed, and this happens before
                            ' its Journal lines are detached.
                            RsJournal.Fields("Slettet").Value = True
                            RsJournal.Update()
                            If UpgradeSupport.OpusLang = 3 Then
                                ' This check reads the journal entry held in MainOpus.objJr.rs,
                                ' not the FaktID parameter. Lines with Kode 2501 are deleted only
                                ' when that entry has Kode 22000 and the current patient's
                                ' ContactType is -32000.
                                If MainOpus.objJr.rs.Fields("Kode").Value = 22000 AndAlso UpgradeSupport.objPas.ContactType = -32000 Then
                                    OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteNonQuery("DELETE FROM Journal WHERE Kode=2501 AND FaktID=" & MainOpus.objJr.rs.Fields("FaktID").Value)
                                End If
                            End If
                            rs4 = New ADODB.Recordset
                            rs5 = New ADODB.Recordset
                            ' Only the first row of each recordset is compared. rs4 holds the
                            ' invoice's Journal lines, and rs5 holds the Abonnement rows linked to
                            ' them through AID.
                            rs4.Open("SELECT * FROM Journal WHERE FaktID = " & FaktID & " And PID=" & PID, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
                            rs5.Open("SELECT * From Abonnement WHERE AbID In (Select AID from Journal WHERE FaktID = " & FaktID & ")", UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
                            If rs5.EOF = False Then
                                ' Dates are compared in Short Date format, so the time of day is
                                ' ignored. AboDato gets True for a match on FaktDato2 and False
                                ' for a match on FaktDato3, and only when Kode is 24300 or 32005.
                                If VB6.Format(rs4.Fields("Dato").Value, "Short Date") = VB6.Format(rs5.Fields("FaktDato2").Value, "Short Date") Then
                                    If rs4.Fields("Kode").Value = 24300 Or rs4.Fields("Kode").Value = 32005 Then AboDato(FaktID, PID, True)
                                ElseIf VB6.Format(rs4.Fields("Dato").Value, "Short Date") = VB6.Format(rs5.Fields("FaktDato3").Value, "Short Date") Then
                                    If rs4.Fields("Kode").Value = 24300 Or rs4.Fields("Kode").Value = 32005 Then AboDato(FaktID, PID, False)
                                End If
                            End If
                            rs4.Close()
                            rs4 = Nothing
                            rs5.Close()
                            rs5 = Nothing

                            ' Each OpusLang branch must run before the common update below. Every
                            ' query here finds its lines through FaktID, which that update sets to
                            ' NULL.
                            If UpgradeSupport.OpusLang = 0 Then
                                rs2 = New ADODB.Recordset
                                rs2.Open("Select * From Journal Where FaktID = " & FaktID & " AND KODE IN (7500,7501,3400)", UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                                Do Until rs2.EOF
                                    ' Lines with codes 7500, 7501 or 3400 dated on the Betaling
                                    ' row's Dato get a negated Kode. Their Tekst is extended with
                                    ' resource texts, the invoice No and the old Hon, and Hon is
                                    ' then cleared. Lines with other dates are detached at once.
                                    If VB6.Format(rs2.Fields("Dato").Value, "Short Date") = VB6.Format(RsJournal.Fields("Dato").Value, "Short Date") Then
                                        rs2.Fields("Kode").Value = -1 * rs2.Fields("Kode").Value
                                        rs2.Fields("Tekst").Value = UpgradeSupport.LoadResString(4044) & ": " & rs2.Fields("Tekst").Value & "," & UpgradeSupport.LoadResString(4457) & " " & CStr(RsJournal.Fields("No").Value) & " ; " & Utils.GetCurrencyString(Utils.TypeOfCoin.OpusCurrencyPound) & " " & CStr(rs2.Fields("Hon").Value)
                                        rs2.Fields("Fakturert").Value = True
                                        rs2.Fields("Hon").Value = System.DBNull.Value
                                    Else
                                        rs2.Fields("FaktID").Value = System.DBNull.Value
                                        rs2.Fields("Fakturert").Value = False
                                    End If
                                    rs2.Update()
                                    rs2.MoveNext()
                                Loop
                                rs2.Close()
                            ElseIf UpgradeSupport.OpusLang = 1 Then
                                ' Lines with codes 7500, 7501 and 2500 of this invoice and patient
                                ' are deleted outright.
                                SQLInSi = "DELETE FROM Journal WHERE FaktID = " & FaktID & " AND PID =" & PID & " AND KODE IN (7500,7501,2500)"
                                modODBC.sqlExecute(SQLInSi, 0, True)

                                ' This runs only for insuranceSystem 200807 when the current
                                ' patient's ContactType is -32000. It deletes the Kode 24100
                                ' lines, resets the claim through ResetSeClaimMessageTreated and
                                ' marks the response message as not handled.
                                If CInt(insuranceSystem) = 200807 And UpgradeSupport.objPas.ContactType = -32000 Then
                                    Dim strExecute As String
                                    strExecute = "DELETE from journal Where FaktID = " & FaktID & " And PID=" & PID & " AND InsuranceSystem = 200807 AND KODE = 24100"
                                    modODBC.sqlExecute(strExecute, 0, True)
                                    ResetSeClaimMessageTreated(seFKResponseMessageID, FaktID)
                                    strExecute = "UPDATE SeFKResponseMessage SET Handled = 0 WHERE SeFKResponseMessageID = " & seFKResponseMessageID.ToString
                                    modODBC.sqlExecute(strExecute, 0, True)
                                    Dim sqlStr As String
                                    ' This UPDATE must come before the DELETE below it. Both find
                                    ' their claims through the Kode 32010, CodeX -2 Journal lines
                                    ' with FKResponse 9, so after the delete the update would
                                    ' match nothing.
                                    sqlStr = "UPDATE SeClaimMessage SET Treated = -1, CorrectionAuto = NULL, CorrectionFKDR_ID = NULL, CorrectionPATDR_ID = NULL, CorrectionAmount = NULL, CorrectionType = NULL WHERE SeClaimMessageID IN (SELECT TVRID FROM Journal J LEFT JOIN SeClaimMessage CM ON J.TVRID = CM.SeClaimMessageID WHERE J.FaktID = " & FaktID & " AND J.PID= " & PID & " AND J.Kode = 32010 AND J.CodeX = -2 AND CM.FKResponse = 9)"
                                    modODBC.sqlExecute(sqlStr, 0, True)
                                    strExecute = "DELETE FROM Journal WHERE Kode = 32010 AND CodeX = -2 AND TVRID IN (SELECT TVRID FROM Journal J LEFT JOIN SeClaimMessage CM ON J.TVRID = CM.SeClaimMessageID WHERE J.FaktID = " & FaktID & " AND J.PID= " & PID & " AND J.Kode = 32010 AND J.CodeX = -2 AND CM.FKResponse = 9)"
                                    modODBC.sqlExecute(strExecute, 0, True)
                                End If
                            ElseIf UpgradeSupport.OpusLang = 2 Then
                                ' Clears TransHon on the invoice's lines and ratereduction on the
                                ' DKDanmarkJournal rows linked to them. The subquery depends on
                                ' FaktID still being set.
                                SQLInSi = "UPDATE Journal SET TransHon = NULL WHERE FaktID = " & FaktID & " AND PID=" & PID
                                modODBC.sqlExecute(SQLInSi, 0, True)
                                SQLInSi = "UPDATE DKDanmarkJournal SET ratereduction = 0 WHERE Journal_ID  IN (SELECT ID FROM Journal WHERE FaktID = " & FaktID & " AND PID=" & PID & ")"
                                modODBC.sqlExecute(SQLInSi, 0, True)
                            ElseIf UpgradeSupport.OpusLang = 3 Then
                                ' Deletes lines with codes 7500 and 7501 of this invoice and
                                ' patient.
                                SQLInSi = "Delete from journal Where FaktID = " & FaktID & " And PID=" & PID & " AND KODE IN (7500,7501)"
                                modODBC.sqlExecute(SQLInSi, 0, True)
                            End If

                            '.. Sørge for at reverseringsstatistikk ikke blir med i vanlig omsetningsliste
                            rs2 = New ADODB.Recordset
                            ' This query has no PID filter, so lines of every patient carrying
                            ' this FaktID are scanned.
                            rs2.Open("SELECT * FROM Journal where FaktID = " & FaktID, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
                            Do While rs2.EOF = False
                                Select Case DataKonv.IkkeNullInteger(rs2.Fields("Kode").Value)
                                    Case 2200, 2300, 2000, 2100
                                        ' Kredittrenter, avskrivningsrenter, omkostningsreserve
                                        Dim iTemp As Integer
                                        iTemp = DataKonv.IkkeNullInteger(rs2.Fields("OldFaktId").Value)
                                        ' Lines with codes 2200, 2300, 2000 or 2100 that have an
                                        ' OldFaktId above zero are moved back to that invoice and
                                        ' marked not invoiced. Because their FaktID no longer
                                        ' matches, the detach below leaves them alone.
                                        If (iTemp > 0) Then
                                            rs2.Fields("FaktId").Value = iTemp
                                            rs2.Fields("OldFaktId").Value = System.DBNull.Value
                                            rs2.Fields("Fakturert").Value = 0
                                            rs2.Update()
                                        End If
                                End Select
                                rs2.MoveNext()
                            Loop
                            rs2.Close()
                            ' Detaches every remaining line of this invoice and patient.
                            ' rkollisjon receives a value from sqlExecute, and a value of 0 shows
                            ' messages 4033 and 4034.
                            modODBC.sqlExecute("Update Journal Set Fakturert = 0, FaktID = NULL WHERE FaktID = " & FaktID & " And PID=" & PID, rkollisjon, True)
                            ReverseInvoice = True
                            If rkollisjon = 0 Then If UserMessage.ShowQuestion(form, UpgradeSupport.LoadResString(4033) & vbLf & UpgradeSupport.LoadResString(4034)) = Windows.Forms.DialogResult.Yes Then ReverseInvoice = True
                        End If

                    ElseIf RsJournal.Fields("Type").Value = 0 Or RsJournal.Fields("Type").Value = 5 Then
                        ' 0 Egenandel
                        ' 5 Frikort
                        UserMessage.ShowInformation(form, UpgradeSupport.LoadResString(4035) & vbLf & UpgradeSupport.LoadResString(4036))
                    ElseIf RsJournal.Fields("Type").Value = 2 Then
                        ' 2 Ettersending
                        UserMessage.ShowInformation(form, UpgradeSupport.LoadResString(4030))
                    Else
                        UserMessage.ShowInformation(form, UpgradeSupport.LoadResString(4037) + vbCr + UpgradeSupport.LoadResString(4038))
                    End If
                Else
                    ' The Plan branch accepts only RestBel ≥ Bel, with no separate rule for
                    ' negative amounts. For example, Bel -300 with RestBel -100 passes here, while
                    ' the other branch would refuse it.
                    If RsJournal.Fields("RestBel").Value >= RsJournal.Fields("Bel").Value Then
                        iAnt = 0
                        If DataKonv.IkkeNullTall(RsJournal.Fields("NoX").Value) > 0 Then
                            ' Same paid-sibling count as above, read through a read-only recordset
                            ' instead of sqlGet.
                            rs1.Open("SELECT Count(*) as Antall FROM Betaling WHERE Betaling.[No] = " & RsJournal.Fields("No").Value & " and Nox >= 1 and Betalt <> 0 And PID=" & PID, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                            If rs1.EOF = False Then iAnt = rs1.Fields("Antall").Value
                            rs1.Close()
                            rs1 = Nothing
                        End If

                        If iAnt > 0 Then
                            UserMessage.ShowInformation(form, UpgradeSupport.LoadResString(4030))
                            ' If the invoice already paid,you can't remove the bill card
                            RsJournal.Close()
                            RsJournal = Nothing
                            Exit Function
                        End If
                        ' This branch always asks the user and ignores bShowMsg.
                        If UserMessage.ShowQuestion(form, UpgradeSupport.LoadResString(4031)) = Windows.Forms.DialogResult.Yes Then
                            RsJournal.Fields("Slettet").Value = True
                            RsJournal.Update()
                            rs2 = New ADODB.Recordset

                            ' This finds the Kode 29370 line whose FaktID equals the Betaling
                            ' row's No, not the FaktID parameter.
                            rs2.Open("SELECT FaktID, Fakturert FROM Journal WHERE Kode = 29370 AND FaktID = " & RsJournal.Fields("No").Value & " AND PID = " & PID, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic) ' Behandleravtale
                            If Not rs2.EOF Then
                                'Behandleravtalen kan ikke kreditres
                                rs2.Fields("FaktID").Value = DBNull.Value

                                rs2.Fields("Fakturert").Value = False
                                rs2.Update()
                            End If
                            rs2.Close()
                            rs2 = Nothing

                            If DataKonv.IkkeNullTall(RsJournal.Fields("NoX").Value) = 1 Then
                                ' Unlike the other branch, RestBel is simply reset to Bel, with no
                                ' interest or payment sums added.
                                SQLst = "Update Betaling set RestBel = bel Where Betaling.[No] = " & RsJournal.Fields("No").Value & " and NoX is null And PID=" & PID
                                modODBC.sqlExecute(SQLst, 0, True)
                            End If

                            ' IkkeNullTall turns a missing RefTBID into 0, which skips the update.
                            ' This lookup filters on FaktID, so it has to run before the detach
                            ' below.
                            HSSKID = DataKonv.IkkeNullTall(modODBC.sqlGet("SELECT RefTBID FROM Journal WHERE Skjult = 0 AND CodeX = 1 AND Kode = 29370 AND FaktID = " & FaktID & " AND PID=" & PID, True, Nothing))
                            If HSSKID <> 0 Then
                                SQLst = "UPDATE kjoBehAvtale Set Type = 1 WHERE ID = " & CInt(HSSKID) & " AND PID = " & PID
                                modODBC.sqlExecute(SQLst, 0, True)
                            End If

                            ' Detaches every remaining line of this invoice and patient, as in the
                            ' other branch.
                            modODBC.sqlExecute("Update Journal Set Fakturert = 0, FaktID = NULL WHERE FaktID = " & FaktID & " And PID=" & PID, rkollisjon, True)
                            UserMessage.ShowInformation(form, UpgradeSupport.LoadResString(4039))

                            ReverseInvoice = True
                            If rkollisjon = 0 Then If UserMessage.ShowWarningQuestion(form, UpgradeSupport.LoadResString(4033) & vbLf & UpgradeSupport.LoadResString(4034)) = Windows.Forms.DialogResult.Yes Then ReverseInvoice = True
                        End If
                    ElseIf RsJournal.Fields("Type").Value = 4 Then
                        'Minus type
                        'fjern faktura betalinger først
                        UserMessage.ShowInformation(form, UpgradeSupport.LoadResString(4030))
                    Else
                        UserMessage.ShowInformation(form, UpgradeSupport.LoadResString(4037) + vbCr + UpgradeSupport.LoadResString(4038))
                    End If
                End If
            Else
                ' When no Betaling row exists, answering Yes counts as success, so
                ' DeleteDivisionPayment still runs.
                If UserMessage.ShowQuestion(form, UpgradeSupport.LoadResString(4040) & vbLf & UpgradeSupport.LoadResString(4041)) = Windows.Forms.DialogResult.Yes Then ReverseInvoice = True
            End If
            ' Every path that ends with True removes the division payment for lngJRID. The
            ' connection argument is passed as Nothing.
            If ReverseInvoice = True Then
                Dim cnnConnection As ADODB.Connection = Nothing
                modFaktura.DeleteDivisionPayment(lngJRID, cnnConnection)
            End If
            ' Every path that does not exit early closes RsJournal here, including a refusal by
            ' the user.
            RsJournal.Close()
            RsJournal = Nothing
        End If
    End Function
End Module
