Option Strict Off
Option Explicit On

Imports ADODB
Imports Microsoft.VisualBasic.Compatibility

Imports OPUS.UI.General
Imports OPUS.BusinessLogic.Controllers
Imports OPUS.Global

Partial Public Module Svensk

    Public GlbsJrVisning As String = "" '***2008-03-11

    Public bShowSETVRRestored As Boolean

    ''' <summary>
    ''' Journal codes for the final, partial and collective bill rows. The journal code below
    ''' compares Kode with 32000 and 32001, and FinnTVRPID negates the first two to get a customer
    ''' number.
    ''' </summary>
    Public Const oKodeTVRSluttRakning As Short = 32000
    Public Const oKodeTVRDelRakning As Short = 32001
    Public Const oKodeTVRSamlingsRakning As Short = 32002

    'Kod för start av TVR 2003
    Public Const oKodeInngHKArvode As Short = 1100 'Inngripande HK-arvode
    Public Const oKodeDelrakningInnsand As Short = 1200 'Delräkning innan 2002-01-01
    Public Const oKodeStartBehOmgang As Short = 1300
    Public Const oKodeInngKarens As Short = 1400
    Public Const oKodeInngKarens65 As Short = 1401
    Public Const oKodeInngKarens2008 As Short = 1402
    Public Const oKodeDelrakningInnsandTVR99 As Short = 1500 'Delräkning innan 2002-01-01
    Public Const oKodeForhandsprovning As Short = 22301

    Public Const oKodeForhandsprovningGodkand As Short = 22305

    Public gSenasteRaknDatum As String = ""

    Public Total98N As Double
    Public Total98N_Delsum As Double
    Public Total98N_InHk As Double
    Public Total98N_Adel As Double
    Public Total98P As Double
    Public Total98F As Double
    Public Total98B As Double
    Public Total98N_Pat As Double
    Public Total98N_FK As Double

    Public Total98_Delbetalning As Double
    Public Total98N_PatFromOldTVR As Double

    Public PartPat1 As Double
    Public PartPat2 As Double
    Public PartPat3 As Double

    Public PartFK2 As Double
    Public PartFK3 As Double

    Public Total99N As Double
    Public Total99N_FK1 As Double
    Public Total99N_FK2 As Double
    Public Total99P As Double
    Public Total99F As Double
    Public Total99B As Double
    Public Total99N_Pat As Double
    Public Total99N_FK As Double
    Public Total99N_FK1_Visning As Double
    Public Total99N_FK2_Visning As Double
    Public Total99N_FKProt65 As Double

    Public Total As Double

    ''' <summary>
    ''' Cached ActorIDs for customer numbers -32000 and -32001. -1 marks a value not yet read; any
    ''' other value, 0 included, is reused without a new query.
    ''' </summary>
    Private FK32000Actor As Integer = -1
    Private FK32001Actor As Integer = -1

    ''' <summary>
    ''' Returns the ActorID linked to a customer number in CustomerActor, read through sqlGet and
    ''' converted with Val. Only -32000 and -32001 go through the cache fields; every other number
    ''' queries the table on each call.
    ''' </summary>
    Public Function FinnTVRPID(ByVal Code1 As Integer) As Integer

        If Code1 = -oKodeTVRSluttRakning Then
            If Not FK32000Actor = -1 Then
                FinnTVRPID = FK32000Actor
            Else
                FK32000Actor = Val(sqlGet("Select ActorID from CustomerActor where CustomerNo = " & Code1, True, Nothing))
                FinnTVRPID = FK32000Actor
            End If
        ElseIf Code1 = -oKodeTVRDelRakning Then
            If Not FK32001Actor = -1 Then
                FinnTVRPID = FK32001Actor
            Else
                FK32001Actor = Val(sqlGet("Select ActorID from CustomerActor where CustomerNo = " & Code1, True, Nothing))
                FinnTVRPID = FK32001Actor
            End If
        Else
            FinnTVRPID = Val(sqlGet("Select ActorID from CustomerActor where CustomerNo = " & Code1, True, Nothing))
        End If
    End Function

    ''' <summary>
    ''' Maps a rate code to insurance type 1 or 2. Codes 70-76 and 78-79 depend on the date and on
    ''' the distribution marker: with "Ä" on or after 2002-07-01 they give 2; otherwise 75/76 give 1
    ''' from year 2001 on, 70-74/78-79 give 1 from 2002-04-01 on, and 2 before that. Example: code
    ''' 72 dated 2002-05-10 with "Ä" is before 2002-07-01, so the first test fails; it is past
    ''' 2002-04-01, so the result is 1.
    ''' </summary>
    Public Function TVRGetTypeOfInsurance(ByVal lngRate As Integer, ByVal Dato As Date, ByVal strFordelning As String) As Integer
        Select Case lngRate
            Case 11 To 16, 18, 19, 22, 24 To 25, 31 To 35, 41 To 43, 51, 54 To 56, 91 To 93, 97 To 99
                'Huvudinsats 1
                TVRGetTypeOfInsurance = 1
            Case 61 To 68, 681 To 682, 77, 81, 83 To 89, 881 To 887, 891 To 894
                'Huvudinsats 2
                TVRGetTypeOfInsurance = 2
            Case 75, 76
                If strFordelning = "Ä" And DateDiff(DateInterval.Day, DataKonv.MakeDate("2002", "07", "01"), Dato) >= 0 Then
                    'Typfall 1
                    TVRGetTypeOfInsurance = 2
                ElseIf DatePart(DateInterval.Year, Dato) > 2000 Then
                    'Typfall 3
                    TVRGetTypeOfInsurance = 1
                Else
                    'Typfall 4
                    TVRGetTypeOfInsurance = 2
                End If
            Case 70 To 74, 78 To 79
                If strFordelning = "Ä" And DateDiff(DateInterval.Day, DataKonv.MakeDate("2002", "07", "01"), Dato) >= 0 Then
                    'Tidigare 70to72 och 74
                    TVRGetTypeOfInsurance = 2
                ElseIf DateDiff(DateInterval.Day, DataKonv.MakeDate("2002", "04", "01"), Dato) >= 0 Then
                    'Typfall 3
                    TVRGetTypeOfInsurance = 1
                Else
                    'Typfall 4
                    TVRGetTypeOfInsurance = 2
                End If
            ' Unlisted codes, such as 60, 69, 80, 82 and 90, count as type 1.
            Case Else
                TVRGetTypeOfInsurance = 1
        End Select
    End Function
    ''' <summary>
    ''' Tells whether an action code counts as basic care. For 70-76 and 78-79 it applies the same
    ''' date and "Ä" rules as TVRGetTypeOfInsurance, and returns True exactly where that function
    ''' returns 1. Codes below 60 and 91-93, 97-99 are always True; every other code is False.
    ''' </summary>
    Public Function TVRBasTV(ByVal lÅtgärd As Integer, ByVal Dato As Date, ByVal strFordelning As String) As Boolean

        Select Case lÅtgärd
            Case Is < 60
                TVRBasTV = True
            Case 91 To 93, 97 To 99
                TVRBasTV = True
            Case 75, 76
                If strFordelning = "Ä" And DateDiff(DateInterval.Day, DataKonv.MakeDate("2002", "07", "01"), Dato) >= 0 Then
                    'Typfall 1
                    TVRBasTV = False
                ElseIf DatePart(DateInterval.Year, Dato) > 2000 Then
                    'Typfall 3
                    TVRBasTV = True
                Else
                    'Typfall 4
                    TVRBasTV = False
                End If
            Case 70 To 74, 78 To 79
                If strFordelning = "Ä" And DateDiff(DateInterval.Day, DataKonv.MakeDate("2002", "07", "01"), Dato) >= 0 Then
                    'Tidigare 70to72 och 74
                    TVRBasTV = False
                ElseIf DateDiff(DateInterval.Day, DataKonv.MakeDate("2002", "04", "01"), Dato) >= 0 Then
                    'Typfall 3
                    TVRBasTV = True
                Else
                    'Typfall 4
                    TVRBasTV = False
                End If
            Case Else
                TVRBasTV = False
        End Select

    End Function
    ''' <summary>
    ''' Age category from a birth date: 0 when the date is DBNull, else 1 under 22, 2 for 22-29, 3
    ''' for 30-64 and 4 from 65 on.
    ''' </summary>
    Public Function TVRAldersKategori(ByVal FDato As Object, ByVal Dato As Date) As Integer
        Dim Alder As Long
        'Not Used - Check 2013-02-11
        TVRAldersKategori = 0
        If Not IsDBNull(FDato) Then
            ' DateDiff by year counts year boundaries between the birth date and 1 January of
            ' Dato's year, ignoring the birthday itself. Example: born 1990-11-30 with Dato in
            ' 2015 gives 2015 - 1990 = 25, category 2.
            Alder = DateDiff(DateInterval.Year, CDate(FDato), CDate(VB6.Format(Dato, "yyyy") & "-01-01"))


            Select Case Alder
                Case Is < 22
                    'Barn
                    TVRAldersKategori = 1
                Case 22 To 29
                    'Vuxen
                    TVRAldersKategori = 2
                Case Is >= 65
                    '65 år eller äldre
                    TVRAldersKategori = 4
                Case Else
                    'Pensionär
                    TVRAldersKategori = 3
            End Select
        End If
    End Function

    ''' <summary>
    ''' Undoes a bill's journal rows in one transaction on its own connection. With a TVRID it voids
    ''' the bill rows and detaches the other rows, but first refuses if the claim was already
    ''' submitted or a billed row hits SjekkOmPIDErTVR. With TVRID 0 it deletes the current 32001
    ''' row when its CodeX is -1. Kode, CodeX, ID and InsuranceSystem are read from the current row
    ''' of objJr.rs, so that row must be the one being reset.
    ''' </summary>
    Public Sub ResettTVRLinjer(ByVal TVRID As Integer, ByVal lRid As Integer)

        'Deletes inserted rows before sending OR restores Deleted rows
        'Nollar dagens sista TVRID och sätter RTXID till NULL
        Dim ReSettConn As Connection
        ReSettConn = New Connection
        Dim SQLString As String

        ' Same database as AdoCon but its own connection, so the commit or rollback below covers
        ' only these statements.
        ReSettConn.ConnectionString = AdoCon.ConnectionString
        ReSettConn.Open()
        ReSettConn.BeginTrans()

        If TVRID <> 0 Then
            Dim TVRSkapandeTranaction As New Recordset
            Dim FKToDelete As Object

            ' Only rows with this TVRID, this RID and the insurance system of the current journal
            ' row are touched.
            SQLString = "SELECT Hon,Tekst,Kode,CodeX, Fakturert,PID,TVRID, InsuranceSystem From Journal " & _
                        "WHERE Journal.TVRID=" & TVRID & " AND Journal.RID=" & lRid & " AND InsuranceSystem = " & DataKonv.IkkeNullTall(objJr.rs.Fields("InsuranceSystem").Value)

            'Not too nice time to check if  we delete a row which is included in a samlingsräkning.
            TVRSkapandeTranaction.Open(SQLString, ReSettConn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)

            ' The first pass only checks and changes nothing, so a refusal rolls back with no rows
            ' edited.
            If Not TVRSkapandeTranaction.EOF Then

                While Not TVRSkapandeTranaction.EOF
                    ' Kode is taken from the current objJr row, not from the looped row;
                    ' InsuranceSystem and CodeX come from the looped row.
                    If objJr.rs.Fields("Kode").Value = 32001 And (DataKonv.IkkeNullTall(TVRSkapandeTranaction.Fields("InsuranceSystem").Value) = 200807) Then
                        If Not DataKonv.IkkeNullTall(TVRSkapandeTranaction.Fields("CodeX").Value) = -2 Then

                            ' Submitted is read from the claim message whose ID equals the TVRID,
                            ' limited to status null, 0 or 3. A value of 1 stops the reset.
                            FKToDelete = DataKonv.IkkeNullTall(sqlGet("SELECT Submitted FROM SeClaimMessage WHERE (preassessmentclaimstatus is null or preassessmentclaimstatus = 0 or preassessmentclaimstatus = 3) AND SeClaimMessageID = " & TVRID, False, ReSettConn))


                            If FKToDelete = 1 Then
                                Call UserMessage.ShowInformation("Denna räkningen är skickad till FK och får ej tas bort.")
                                TVRSkapandeTranaction.Close()
                                ReSettConn.RollbackTrans()
                                ReSettConn.Close()
                                Exit Sub
                            End If
                        End If
                    End If
                    ' A row marked Fakturert, on a 32000 or 32001 journal row, is refused when
                    ' SjekkOmPIDErTVR returns True for its PID. The message shown says the bill
                    ' belongs to a collective bill.
                    If (objJr.rs.Fields("Kode").Value = 32001 Or objJr.rs.Fields("Kode").Value = 32000) And (TVRSkapandeTranaction.Fields("Fakturert").Value = True) Then
                        If SjekkOmPIDErTVR(TVRSkapandeTranaction.Fields("PID").Value) Then
                            Call UserMessage.ShowInformation("Denna räkningen ingår i en samlingsräkning, får ej tas bort.")
                            TVRSkapandeTranaction.Close()
                            ReSettConn.RollbackTrans()
                            ReSettConn.Close()
                            Exit Sub
                        End If
                    End If
                    TVRSkapandeTranaction.MoveNext()
                End While
                ' MoveFirst needs a cursor that can scroll back, which the dynamic cursor opened
                ' above allows.
                TVRSkapandeTranaction.MoveFirst()

                While Not TVRSkapandeTranaction.EOF
                    ' Bill rows are kept but voided: Kode is set to 0, the amount is moved into
                    ' the text and Hon is cleared. Example: Tekst "Delräkning" with Hon 1500
                    ' becomes "Makulerad: Delräkning ;kr 1500" with Hon NULL.
                    If TVRSkapandeTranaction.Fields("Kode").Value = 32000 Or TVRSkapandeTranaction.Fields("Kode").Value = 32001 Then
                        TVRSkapandeTranaction.Fields("Kode").Value = 0
                        TVRSkapandeTranaction.Fields("Tekst").Value = "Makulerad: " & TVRSkapandeTranaction.Fields("Tekst").Value & " ;kr " & CStr(TVRSkapandeTranaction.Fields("Hon").Value)
                        TVRSkapandeTranaction.Fields("Hon").Value = System.DBNull.Value
                    Else
                        ' Other rows stay but lose their TVRID, so they no longer point at this
                        ' bill.
                        TVRSkapandeTranaction.Fields("TVRID").Value = System.DBNull.Value
                    End If
                    TVRSkapandeTranaction.Update()
                    TVRSkapandeTranaction.MoveNext()
                End While

            End If
            TVRSkapandeTranaction.Close()
            TVRSkapandeTranaction = Nothing


            ' For insurance system 200807 the claim message is removed as well: its treatments
            ' first, then the message, each only while the status is null or 0. This runs even
            ' when the recordset was empty.
            If (DataKonv.IkkeNullTall(objJr.rs.Fields("InsuranceSystem").Value) = 200807) AndAlso TVRID > 0 Then
                ReSettConn.Execute("DELETE SeClaimMessageTreatments WHERE seClaimMessage_ID IN (SELECT seClaimMessageID FROM SeClaimMessage WHERE (preassessmentclaimstatus is null or preassessmentclaimstatus = 0) AND seClaimMessageID = " & TVRID & ")")
                ReSettConn.Execute("DELETE SeClaimMessage WHERE (preassessmentclaimstatus is null or preassessmentclaimstatus = 0) AND seClaimMessageID = " & TVRID)

                ' A message in status 3 is not deleted; it is set back to status 2 and marked as
                ' not submitted.
                ReSettConn.Execute("UPDATE seclaimmessage SET preassessmentclaimstatus = 2, submitted = 0 WHERE preassessmentclaimstatus = 3 and seclaimmessageID = " & TVRID)
            End If

            ReSettConn.CommitTrans()
            ReSettConn.Close()
        ElseIf TVRID = 0 And objJr.rs.Fields("CodeX").Value = -1 Then
            ' Deletes the current journal row only if it is still a 32001 row with CodeX -1 and no
            ' TVRID.
            ReSettConn.Execute("Delete journal where CodeX = -1 AND TVRID is null AND KODE = 32001 AND ID = " & objJr.rs.Fields("ID").Value)
            ReSettConn.CommitTrans()
            ReSettConn.Close()
        Else
            ReSettConn.RollbackTrans()
            ReSettConn.Close()
        End If
    End Sub

    ''' <summary>
    ''' Deletes an ATB row of a dental contract after two gates: the contract message must not yet
    ''' be sent to Försäkringskassan, and the user must enter today's code. Returns True only after
    ''' the deletes; the warning path and every rejected code leave the result False.
    ''' </summary>
    Public Function DeleteATBForDentalContract(ByVal journalId As Integer, ByVal refTBID As Integer, ByVal form As frmBase) As Boolean
        If IsSubscriptionMessageSentToFk(refTBID) Then
            UserMessage.ShowWarning("Denna rad är redan skickad till Försäkringskassan och kan inte tas bort!")
        Else
            Dim msg As String = "Att ta bort ATB för abonnemang kräver dagens kod" _
                                & Environment.NewLine & "Kontakta Opus support för kod" _
                                & Environment.NewLine & "KOD: " & OpusGlobal.Instance.ActiveBusiness.BLID * 6


            ' The expected code is the shown value, BLID * 6, multiplied by today's OLE Automation
            ' date, which is a whole day count. Example: BLID 10 shows 60, and on a day whose
            ' ToOADate is 45000 the answer is 2700000.
            Dim today As Double = (OpusGlobal.Instance.ActiveBusiness.BLID * 6) * Date.Today.ToOADate()
            Dim response As String = UserMessage.InputBox(form, "Dagens kod", msg, "", HorizontalAlignment.Left, 150)
            Dim enteredCode As Double

            ' Empty, non-numeric or unequal input returns False with nothing deleted. The
            ' comparison is exact Double equality.
            If response.Length = 0 OrElse Not Double.TryParse(response, enteredCode) OrElse Not today = enteredCode Then
                Return False
            End If

            Dim pid0 = FinnTVRPID(-oKodeTVRSluttRakning)
            Dim conn As New Connection
            conn.ConnectionString = AdoCon.ConnectionString
            conn.Open()
            conn.BeginTrans()
            ' All three deletes run in one transaction: the chosen 32005 row, then its 200807
            ' counterpart on the -32000 actor with the same RefTBID, then the contract message
            ' itself.
            conn.Execute("DELETE FROM Journal WHERE ID = " & journalId & " AND kode = 32005 AND RefTBID = " & refTBID)
            ' The subquery is compared with =, so it must return at most one ID for the statement
            ' to run.
            conn.Execute("DELETE FROM Journal WHERE ID = (SELECT ID FROM Journal WHERE RefTBID = " & refTBID & " AND Kode = 32005 AND InsuranceSystem = 200807 AND PID = " & pid0 & ")")
            conn.Execute("DELETE FROM SeDentalCareContractMessage WHERE SeDentalCareContractMessageID = " & refTBID)
            conn.CommitTrans()
            conn.Close()

            Return True
        End If
    End Function

    ''' <summary>
    ''' Asks TandenFetcher whether a contract message ID has been sent to Försäkringskassan.
    ''' DeleteATBForDentalContract uses this as its first gate.
    ''' </summary>
    Public Function IsSubscriptionMessageSentToFk(ByVal subscriptionMessageId As Integer) As Boolean
        Dim tandenFetcher As New OPUS.DataAccess.Dental.TandenFetcher
        Return tandenFetcher.CheckIfSubscriptionMessageIsSentToFk_V4(subscriptionMessageId)
    End Function

    ''' <summary>
    ''' Same kind of check, for a subscription ID (the AID); DeleteDentalContract passes the current
    ''' row's AID.
    ''' </summary>
    Private Function IsSubscriptionSentToFk(ByVal subscriptionId As Integer) As Boolean
        Dim tandenFetcher As New OPUS.DataAccess.Dental.TandenFetcher
        Return tandenFetcher.CheckIfSubscriptionIsSentToFk_V4(subscriptionId)
    End Function

    ''' <summary>
    ''' A positive AID on the current objJr row marks a dental contract row.
    ''' </summary>
    Public Function IsDentalContract() As Boolean
        Return DataKonv.IkkeNullInteger(objJr.rs.Fields("AID").Value) > 0
    End Function

    ''' <summary>
    ''' Deletes the subscription of the current journal row after three checks in order: not sent to
    ''' Försäkringskassan, row dated today, and a Yes from the user. JournalController does the
    ''' delete itself, by AID.
    ''' </summary>
    Public Sub DeleteDentalContract(ByVal form As frmBase)
        Dim aid As Integer = DataKonv.IkkeNullInteger(objJr.rs.Fields("AID").Value)

        If IsSubscriptionSentToFk(aid) Then
            UserMessage.ShowWarning(form, "Abonnemanget är redan skickat till Försäkringskassan och kan inte tas bort!")
            Exit Sub
        End If

        ' Dates are compared as short-date text, so only the calendar day matters, not the time.
        If VB6.Format(objJr.rs.Fields("Dato").Value, "Short Date") <> VB6.Format(Now, "Short Date") Then
            UserMessage.ShowInformation(form, LoadResString(4066))
            Exit Sub
        End If

        Dim response As DialogResult = UserMessage.ShowQuestion(form, "Abonnemanget kommer att raderas, fortsätt?")
        If response = DialogResult.Yes Then
            Dim ctrl As New JournalController
            ctrl.DeleteDentalContract(aid)
        End If
    End Sub


    ''' <summary>
    ''' Undoes the reversal of an ATB 32005 row and of its 200807 counterpart on the -32000 actor,
    ''' then reactivates the contract message. For each pair the original row gets its code and text
    ''' back. The restoring row is deleted when unsigned or voided with SetMakulerat when signed,
    ''' and the JrRestored link is removed. Always returns True.
    ''' </summary>
    Public Function DeleteReversedATB32005(ByVal lngOrgID As Integer, ByVal lngRestoredID As Integer, ByVal lngJrRestoredID As Integer, ByVal lngKode As Integer, ByVal strOrgText As String, ByVal bSignerad As Boolean) As Boolean
        Dim rs As New Recordset

        Dim txt = ""
        Dim JrRestoredID = 0
        Dim OrgKode = 0
        Dim JrOrg_ID = 0
        Dim JrRestored_ID = 0
        Dim ReSettConn As Connection

        Dim SQLString As String

        Dim RefTBID As Integer = -1
        Dim pid0 As Integer = FinnTVRPID(-oKodeTVRSluttRakning)

        SQLString = "Select ID, RefTBID " & _
                     "FROM Journal WHERE ID = " & lngOrgID

        rs.Open(SQLString, AdoCon, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

        If Not rs.EOF Then
            ' RefTBID links the row to its SeDentalCareContractMessage. It is used to find the
            ' counterpart and, at the end, to reactivate the message.
            RefTBID = rs.Fields("RefTBID").Value
        End If
        rs.Close()

        ' Finds the JrRestored entry of the counterpart: the row with OrgKode 32005 on 200807 with
        ' the same RefTBID on the -32000 actor. If there is none, txt stays empty and the IDs stay
        ' 0, so the counterpart statements below target ID 0.
        SQLString = "SELECT * FROM JRRestored " & _
                    "WHERE JrOrg_ID = (SELECT ID FROM Journal " & _
                    "WHERE OrgKode = 32005 AND InsuranceSystem = 200807 " & _
                    "AND RefTBID = " & RefTBID & " AND PID = " & pid0 & ")"

        rs.Open(SQLString, AdoCon, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
        If Not rs.EOF Then
            txt = rs.Fields("OrgText").Value
            JrRestoredID = rs.Fields("JrRestoredID").Value
            OrgKode = rs.Fields("OrgKode").Value
            JrOrg_ID = rs.Fields("JrOrg_ID").Value
            JrRestored_ID = rs.Fields("JrRestored_ID").Value
        End If

        rs.Close()
        rs = Nothing

        ReSettConn = New Connection
        ReSettConn.ConnectionString = AdoCon.ConnectionString
        ReSettConn.Open()

        ' Every change below runs in one transaction on a separate connection and is committed
        ' together at the end.
        ReSettConn.BeginTrans()

        ' Apostrophes in the text are doubled so the string literal stays valid SQL.
        ReSettConn.Execute("UPDATE Journal SET OrgKode = NULL, " & _
                            "Tekst = '" & Replace(strOrgText, "'", "''") & "', " & _
                            "Kode = " & lngKode & " " & _
                            "WHERE ID = " & lngOrgID)


        ' The caller tells whether the restoring row was signed; signed rows are kept and voided
        ' rather than deleted.
        If Not bSignerad Then

            ReSettConn.Execute("DELETE FROM Journal WHERE ID = " & lngRestoredID)
        Else
            SetMakulerat(lngRestoredID, ReSettConn)

        End If


        ReSettConn.Execute("DELETE FROM JrRestored WHERE JrRestoredID = " & lngJrRestoredID)

        ' The same restore, void and unlink steps for the counterpart, using the values read from
        ' JrRestored above.
        ReSettConn.Execute("UPDATE Journal SET OrgKode = NULL, " & _
                           "Tekst = '" & Replace(txt, "'", "''") & "', " & _
                           "Kode = " & OrgKode & " " & _
                           "WHERE ID = " & JrOrg_ID)
        If Not bSignerad Then

            ReSettConn.Execute("DELETE FROM Journal WHERE ID = " & JrRestored_ID)
        Else
            SetMakulerat(JrRestored_ID, ReSettConn)

        End If
        ReSettConn.Execute("DELETE FROM JrRestored WHERE JrRestoredID = " & JrRestoredID)

        ' The contract message becomes active again.
        ReSettConn.Execute("UPDATE SeDentalCareContractMessage SET Active = 1 WHERE SeDentalCareContractMessageID = " & RefTBID)

        ReSettConn.CommitTrans()
        ReSettConn.Close()
        Return True
    End Function
End Module
