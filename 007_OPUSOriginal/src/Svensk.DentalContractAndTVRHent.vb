Option Strict Off
Option Explicit On

Imports OPUS.UI.General
Imports OPUS.Data.Main
Imports OPUS.DataAccess.Dental
Imports DataTable = System.Data.DataTable
Imports OPUS.[Global]
Imports OPUS.UI.Main.Tanden
Imports Rallavik.ERecept
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Module Svensk



    ' Slett start/ikke avtale i OPUS
    Private Sub CancelDentalContractInOpus(adoTempCon As ADODB.Connection, seDentalCareContractID As Integer)
        ' The patient comes from the global active customer, so this must only run while the
        ' patient who owns the contract is active. Every statement runs on the caller's connection
        ' and inside its open transaction, so nothing is committed here.
        Dim PatientID As Integer = CType(OpusGlobal.Instance().ActiveCustomer, Actor).ActorID
        ' The patient is unlinked from the subscription and reset to class 1 even when the
        ' contract ID is 0 or less.
        adoTempCon.Execute("UPDATE SePatientActor SET SubscriptionID = NULL, PatientClass = 1 WHERE ActorID = " & PatientID & ";")
        If seDentalCareContractID > 0 Then
            ' Only the status of the Abonnement row for this contract changes; the row itself is
            ' kept.
            adoTempCon.Execute("UPDATE Abonnement SET [Status] = 3 WHERE Contract_ID = " & seDentalCareContractID & ";")
            ' The inner select maps the Swedish contract row to its DentalCareContractID, so every
            ' SeDentalCareContract row that shares that ID is made inactive and given the server's
            ' current date as EndDate.
            adoTempCon.Execute("UPDATE SeDentalCareContract SET [Active] = 0, EndDate = GETDATE() WHERE DentalCareContractID = (SELECT DentalCareContractID FROM SeDentalCareContract WHERE SeDentalCareContractID = " & seDentalCareContractID & ");")
        End If
        ' The in-memory patient object is brought in line with the database changes above, so
        ' later code sees no subscription and class 1.
        UpgradeSupport.objPas.AID = 0
        UpgradeSupport.objPas.SikringsType1 = 1
    End Sub

    ''' <summary>
    ''' Sjekk Försäkringskassas dagens status for kontraktet.
    ''' </summary>
    ''' <returns>Returnerer true hvis kontraktet er avbrutt eller lukket</returns>
    ''' <remarks></remarks>
    Private Function IsDentalContractCancelledOrClosed(AID As Integer) As Boolean
        Dim fetcher As New TandenFetcher
        ' The contract ID is read from the Abonnement row; when no row exists, 0 is passed on to
        ' the message lookup.
        Dim seDentalCareContractID As Object = GetSeDentalCareContractID(AID)
        Dim cancelMessages As DataSet = fetcher.GetCancelContractMessages(CInt(seDentalCareContractID))

        ' One cancel message is enough for True; an empty first table means the contract is still
        ' treated as open.
        Return cancelMessages.Tables(0).Rows.Count > 0
    End Function

    Private Sub HandleError_RollBackDentalContractATB(adoTempCon As ADODB.Connection)
        Try
            ' Both rollback functions call this from their error paths. Setting the parameter to
            ' Nothing below only clears this ByVal copy, not the caller's variable.
            adoTempCon.RollbackTrans()
            adoTempCon.Close()
            adoTempCon = Nothing
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            ' The text comes from the VB Err object, not from the exception that the caller
            ' caught.
            UserMessage.ShowError(Err.Number & " " & Err.Description & vbNewLine & "Journal1: RollBackDentalContract")
        End Try
    End Sub


    Private Function OkToReverseSubscription(form As OPUS.UI.General.frmBase) As Boolean
        Dim glb As OpusGlobal = OpusGlobal.Instance()

        ' The warning is shown before the code is asked for, whatever the user answers afterwards.
        OPUS.UI.General.UserMessage.ShowWarning("En begäran om att kontraktet ska avbrytas kommer att skickas till Försäkringskassan!")

        ' The expected code is the business ID times six, multiplied by today's date as an OLE
        ' Automation number. The prompt shows only the first factor, and the value changes every
        ' day.
        Dim secJoke As Double = (CType(glb.ActiveBusiness, BusinessBase).BLID * 6) * Date.Today.ToOADate()
        Dim svar As String = OPUS.UI.General.UserMessage.InputBox(form, "Dagens kod", "Att återföra abonnemang med ATB kräver dagens kod" & Environment.NewLine & "Kontakta Opus support för kod" & Environment.NewLine & "KOD: " & CStr(CType(glb.ActiveBusiness, BusinessBase).BLID * 6), "", HorizontalAlignment.Left, 150)
        Dim svarKode As Double
        ' All three checks must pass: a non-empty answer, a value that parses as Double, and exact
        ' equality with the expected code. A cancelled or empty dialog gives False.
        If svar.Length > 0 AndAlso Double.TryParse(svar, svarKode) AndAlso secJoke = svarKode Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Sjekker om abonnementsraden kan reverseres. Rader som er registrert i dag og
    ''' ikke er meldt inn til Försäkringskassan skal heller slettes.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function OkToReverseSubscriptionRow() As Boolean

        'Er linjen allerede eksportert, kan den reverseres.
        If DataKonv.IkkeNullInteger(MainOpus.objJr.rs.Fields("EcoExport_ID").Value) > 0 Then
            ' A row whose EcoExport_ID is above zero counts as exported and can be reversed
            ' without any further checks.
            Return True
        End If

        'Dersom den er meldt inn finnes det et abonnement i databasen.
        Dim intAid As Integer = DataKonv.IkkeNullInteger(MainOpus.objJr.rs.Fields("AID").Value)
        ' An AID of 0 or less means no subscription is stored for this journal row.
        If intAid <= 0 Then
            'Dersom abonnementet ikke finnes i databasen, men rad i Journal ble registrert i dag,
            'trenger vi ikke å lage Blanket-rad men heller kunne slette raden helt.
            If VB6.Format(MainOpus.objJr.rs.Fields("Dato").Value, "Short Date") <> VB6.Format(Now, "Short Date") Then
                ' Both dates are formatted as short-date strings, so the time of day is ignored. A
                ' row from any earlier day can be reversed, while one from today should be deleted
                ' instead.
                Return True
            Else
                OPUS.UI.General.UserMessage.ShowWarning("Raden är skapad idag, försök istället att ta bort raden!")
                Return False
            End If
        ElseIf Not IsSubscriptionSentToFk(intAid) Then
            'Dersom abonnementet ble opprettet i dag, men personen er ikke meldt inn til Försäkringskassan,
            'trenger vi ikke å lage Blanket-rad men heller kunne slette raden helt.
            If VB6.Format(MainOpus.objJr.rs.Fields("Dato").Value, "Short Date") <> VB6.Format(Now, "Short Date") Then
                ' The same date rule applies to a subscription that exists but has not been sent
                ' to Försäkringskassan.
                Return True
            Else
                OPUS.UI.General.UserMessage.ShowWarning("Abonnemanget är inte skickat till Försäkringskassan, försök istället att ta bort raden!")
                Return False
            End If
        Else
            ' A subscription that has been sent to Försäkringskassan can be reversed whatever the
            ' row's date.
            Return True
        End If
    End Function

    Public Function GetSeDentalCareContractID(AID As Integer) As Integer
        Dim tmpRs As ADODB.Recordset
        tmpRs = New ADODB.Recordset
        ' Returns 0 when no Abonnement row has this AbID.
        Dim sqlUpdate As String = "SELECT Contract_ID FROM Abonnement WHERE AbID = " & AID
        tmpRs.Open(sqlUpdate, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        Dim seDentalCareContractID As Integer = 0

        If Not tmpRs.EOF Then
            ' A null Contract_ID passes through IkkeNull before the implicit conversion to
            ' Integer.
            seDentalCareContractID = DataKonv.IkkeNull(tmpRs.Fields("Contract_ID").Value)
        End If

        tmpRs.Close()
        tmpRs = Nothing
        Return seDentalCareContractID
    End Function

    ''' <summary>
    ''' Slett aut korrigering kode 32010
    ''' </summary>
    ''' <param name="TVRID">ID til blanketten</param>
    ''' <param name="RID">Journallinje-ID til korrigeringen</param>
    ''' <param name="BID">Blanket-ID til korrigeringen</param>
    ''' <remarks></remarks>
    Public Sub DeleteCorrection32010(TVRID As Integer, RID As Integer, BID As Integer)
        Dim cmd As ADODB.Connection

        ' A separate connection with its own transaction makes clearing the correction fields and
        ' deleting the correction line commit together.
        cmd = New ADODB.Connection
        cmd.ConnectionString = UpgradeSupport.AdoCon.ConnectionString
        cmd.Open()
        cmd.BeginTrans()
        cmd.Execute("UPDATE SeClaimMessage SET CorrectionFKDR_ID = null, CorrectionPATDR_ID = null, CorrectionAmount = null, CorrectionType = null WHERE SeClaimMessageID = " & TVRID)
        ' Only the journal line with code 32010, insurance system 200807 and exactly this TVRID,
        ' RID and BID triple is deleted.
        cmd.Execute("DELETE Journal WHERE Kode = 32010 AND InsuranceSystem = 200807 AND TVRID = " & TVRID & " AND RID = " & RID & " AND BID = " & BID)
        cmd.CommitTrans()
        cmd.Close()
    End Sub

    Public Function SjekkOmPIDErTVR(PID As Integer) As Boolean
        On Error GoTo Feil

        Dim lInst As Double

        ' Val turns an empty or non-numeric result into 0, which yields False.
        lInst = Val(modODBC.sqlGet("Select CustomerNo from Customer where ActorID = " & PID, True, Nothing))

        ' Only customer numbers -32000 and -32001 give True; any other value, including a missing
        ' customer, gives False.
        If lInst = -32000 Or lInst = -32001 Then
            SjekkOmPIDErTVR = True
        Else
            SjekkOmPIDErTVR = False
        End If

        Exit Function
Feil:
        ' Any error during the lookup is cleared and reported as False.
        SjekkOmPIDErTVR = False
        Err.Clear()
    End Function

    Public Function TVRHentFraFKasse(lFKID As Integer, ByRef vntErsGrund As Object, ByRef vntTNavn As Object, ByRef vntPatFromOldTVr As Object) As Boolean

        Dim tmpRs As ADODB.Recordset
        tmpRs = New ADODB.Recordset
        Dim strSQL As String
        Dim bRetVal As Boolean
        bRetVal = True

        'Hente data fra Fkassen
        strSQL = "Select Top 1 dAnt_Total2,tNavn,pTotal7 " & "from Fkassen " & "Where FKID = " & lFKID & " Order by Side Desc"

        ' Top 1 with Side descending picks this FKID's Fkassen row with the highest Side.
        tmpRs.Open(strSQL, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        If Not tmpRs.EOF Then
            vntErsGrund = tmpRs.Fields("dAnt_Total2").Value
            vntTNavn = tmpRs.Fields("tNavn").Value

            vntPatFromOldTVr = tmpRs.Fields("pTotal7").Value

        Else
            ' With no row the three ByRef outputs keep the caller's values, and only the return
            ' value shows the miss.
            bRetVal = False
        End If
        TVRHentFraFKasse = bRetVal
        tmpRs.Close()
        tmpRs = Nothing
    End Function

    Private Function TVRHentKarensFraFKasse(lFKID As Integer, ByRef vntTotFK2 As Object, ByRef vntTotFK265 As Object, ByRef dblProtetikASBas As Double) As Boolean
        Dim tmpRs As ADODB.Recordset
        tmpRs = New ADODB.Recordset
        Dim strSQL As String
        Dim bRetVal As Boolean

        ' Both totals are reset first, so the one not chosen by Fordeling is 0 on return.
        ' dblProtetikASBas is changed only when a row is found.
        vntTotFK265 = 0
        vntTotFK2 = 0
        bRetVal = True

        'Hente data fra Fkassen
        strSQL = "Select Top 1 F.FK2_0, J.Fordeling  " & _
            ",(Select Sum(FKHON2) from journal Where TVRID = " & lFKID & " " & _
            "AND ((TakstID IN ('75', '76') AND Year(Dato) > '2000' AND NOT (Dato > " & DataKonv.sqlDato(DataKonv.MakeDate("2002", "07", "01"), False, "") & " AND Fordeling = 'Ä'))  " & _
            "OR (TakstID IN ('70', '71', '72', '73', '74', '78', '79') AND Dato > " & DataKonv.sqlDato(DataKonv.MakeDate("2002", "04", "01"), False, "") & " AND NOT (Dato > " & DataKonv.sqlDato(DataKonv.MakeDate("2002", "07", "01"), False, "") & " AND Fordeling = 'Ä')))) as ProtetikASBas " & _
            " from Fkassen AS F INNER JOIN Journal AS J On J.TVRID = F.FKID " & _
            "Where F.FKID = " & lFKID & " And J.Kode = 32001 Order by Side Desc"

        ' The query joins the highest-Side Fkassen row to a journal line with code 32001 on the
        ' same TVRID. Its subquery sums FKHON2 over that TVRID's journal lines in the listed
        ' TakstID groups and date windows. Lines with Fordeling 'Ä' after the later cut-off are
        ' left out of the sum.
        tmpRs.Open(strSQL, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        If tmpRs.EOF Then
            bRetVal = False
        Else
            ' Fordeling 'Ä' puts FK2_0 into vntTotFK265; any other value, including null, puts it
            ' into vntTotFK2.
            If DataKonv.IkkeNull(tmpRs.Fields("Fordeling").Value) = "Ä" Then
                vntTotFK265 = tmpRs.Fields("FK2_0").Value
            Else
                vntTotFK2 = tmpRs.Fields("FK2_0").Value
            End If
            ' When no journal line matches the subquery, the sum is null and goes through
            ' IkkeNullTall.
            dblProtetikASBas = DataKonv.IkkeNullTall(tmpRs.Fields("ProtetikASBas").Value)
        End If
        TVRHentKarensFraFKasse = bRetVal
        tmpRs.Close()
        tmpRs = Nothing
    End Function

    Private Function TVRHentProtFraFKasse(lFKID As Integer, ByRef vntProt As Object) As Boolean
        Dim tmpRs As ADODB.Recordset
        tmpRs = New ADODB.Recordset
        Dim strSQL As String
        Dim bRetVal As Boolean
        bRetVal = True


        'Hente data fra Fkassen
        strSQL = "Select top 1 FK2_0 " &
            "from Fkassen " &
            "Where FKID = " & lFKID & " Order by Side Desc"

        tmpRs.Open(strSQL, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        ' The row is chosen by the same highest-Side rule as in TVRHentFraFKasse.
        If Not tmpRs.EOF Then
            vntProt = tmpRs.Fields("FK2_0").Value
        Else
            bRetVal = False
            ' On a miss the user is told directly, vntProt is left unchanged and False is
            ' returned.
            UserMessage.ShowInformation("Delräkning finns inte i databasen.")
        End If

        TVRHentProtFraFKasse = bRetVal
        tmpRs.Close()
        tmpRs = Nothing
    End Function

    Private Function TVRHelpHentBetaling() As Double
        On Error GoTo Error_Renamed
        Dim strSQL As String
        Dim tmpRs As ADODB.Recordset
        Dim dblHjelp As Double

        tmpRs = New ADODB.Recordset
        ' Only journal lines are summed that belong to the current patient and RID, start at the
        ' treatment start line, have no form yet (TVRID null), have a code from 2000 to 2300
        ' inclusive and are not hidden.
        strSQL = "Select Hon From Journal Where PID=" & UpgradeSupport.GLBPID & " And RID=" & UpgradeSupport.pubCID & " And ID>=" & GlbPasBehStartLinjeId & " And TVRID Is Null And Kode Between 2000 And 2300 And Skjult= 0"
        tmpRs.Open(strSQL, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        dblHjelp = 0
        ' With no rows the return value is never set, so the function returns 0. For example, Hon
        ' values of 300 and 150 return 450.
        If Not tmpRs.EOF Then
            Do While Not tmpRs.EOF
                dblHjelp = dblHjelp + tmpRs.Fields("Hon").Value
                tmpRs.MoveNext()
            Loop
            TVRHelpHentBetaling = dblHjelp
        End If

        tmpRs.Close()
        tmpRs = Nothing
        Exit Function
Error_Renamed:
        ' The error is shown, and because the return value is only set after the loop, the
        ' function returns 0.
        UserMessage.ShowError(ErrorToString(Err.Number))
    End Function

    Private Function TVRHelpHentBetalingJTOT() As Double
        On Error GoTo Error_Renamed
        Dim strSQL As String
        Dim tmpRs As ADODB.Recordset
        Dim dblHjelp As Double

        tmpRs = New ADODB.Recordset
        ' Unlike TVRHelpHentBetaling, this query has no Skjult filter, so hidden lines count too.
        ' The date order does not affect the sum.
        strSQL = "Select Hon,Dato From Journal Where PID=" & UpgradeSupport.GLBPID & " And RID=" & UpgradeSupport.pubCID & " And ID>=" & GlbPasBehStartLinjeId & " And TVRID Is Null And Kode Between 2000 And 2300 Order by Dato"
        tmpRs.Open(strSQL, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        dblHjelp = 0
        If Not tmpRs.EOF Then
            Do While Not tmpRs.EOF
                ' Null Hon values are skipped instead of being added.
                If Not tmpRs.Fields("Hon").Value Is System.DBNull.Value Then
                    dblHjelp = dblHjelp + tmpRs.Fields("Hon").Value
                End If
                tmpRs.MoveNext()
            Loop
            TVRHelpHentBetalingJTOT = dblHjelp
        End If
        tmpRs.Close()
        tmpRs = Nothing
        Exit Function
Error_Renamed:
        UserMessage.ShowError(ErrorToString(Err.Number))

    End Function


    Private Function CancelPatientDentalCareContract(seDentalCareContractId As Integer) As Boolean
        Dim uiMain As UiTandenMain = New UiTandenMain
        ' Returns whatever TandenModifyDentalCareContract reports; a False here stops both
        ' rollback functions before any database change.
        Return uiMain.TandenModifyDentalCareContract(True, Nothing, seDentalCareContractId)
    End Function

    ''' <summary>
    ''' Reverser abonnementet og blanketten, og slett kontraktdataene.
    ''' </summary>
    ''' <param name="lngJRID">ID på blanketlinjen som skal reverseres</param>
    ''' <param name="RefTBID">SeDentalCareContractMessage.SeDentalCareContractMessageID</param>
    ''' <param name="AID">Abonnement.AbID</param>
    ''' <param name="form">Skjemaet som eier dialogen for dagens kod.</param>
    ''' <returns>Hvorvidt behandlingen var vellykket</returns>
    ''' <remarks></remarks>
    Public Function RollBackDentalContractATB(lngJRID As Long, RefTBID As Integer, AID As Integer, form As OPUS.UI.General.frmBase) As Boolean
        Dim tmpRs As ADODB.Recordset
        Dim strSQL As String
        Dim rsJr As New ADODB.Recordset
        Dim adoTempCon As ADODB.Connection = Nothing
        Dim reversed As Boolean = True
        Dim dentalContractIsCancelled As Boolean
        Dim seDentalCareContractID As Integer = 0

        Try
            'Skal bare be om stopp for kontrakt dersom kontraktet har blitt meldt inn til Försäkringskassan
            Dim bSubscriptionSentToFk As Boolean = IsSubscriptionSentToFk(AID)

            ' Only a subscription that has already been sent leads to the contract message lookup.
            ' Otherwise seDentalCareContractID stays 0 for the deletes below.
            If bSubscriptionSentToFk Then
                strSQL = "SELECT * FROM SeDentalCareContractMessage WHERE SeDentalCareContractMessageID = " & RefTBID
                rsJr.Open(strSQL, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

                If Not rsJr.EOF Then
                    seDentalCareContractID = CInt(rsJr.Fields("SeDentalCareContract_ID").Value)
                    dentalContractIsCancelled = IsDentalContractCancelledOrClosed(AID)

                    ' For a contract that is not yet cancelled, the day code must be accepted and
                    ' the cancel request must succeed. Because of OrElse, a wrong code means no
                    ' request is sent, and either failure returns before any data is changed.
                    If Not dentalContractIsCancelled AndAlso (Not OkToReverseSubscription(form) OrElse Not CancelPatientDentalCareContract(seDentalCareContractID)) Then
                        Return False
                    End If
                End If
            End If

            rsJr.Close()
            rsJr = Nothing

            ' The wait cursor is set only after the dialogs are closed.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            ' One private transaction covers both journal reversals, the deletes and the status
            ' updates, so they commit or roll back together. The command timeout is 200 seconds.
            adoTempCon = New ADODB.Connection
            adoTempCon.ConnectionString = UpgradeSupport.AdoCon.ConnectionString
            adoTempCon.CommandTimeout = 200
            adoTempCon.Open()
            adoTempCon.BeginTrans()
            ' The subscription line given by the caller is reversed first; lngJRID is then reused
            ' for the form line.
            JOURNAL1.pAterforJournal(CInt(lngJRID), reversed, -1, adoTempCon, -1)

            'Finn blanket-ID for å reversere den
            tmpRs = New ADODB.Recordset
            ' The form line is found by insurance system 200807, code 32005, the same RefTBID and
            ' the PID returned by FinnTVRPID(-32000).
            strSQL = "SELECT ID ,Kode,Fakturert,PID From Journal WHERE InsuranceSystem = 200807 AND Kode = 32005 AND RefTBID = " & RefTBID & " AND PID = " & FinnTVRPID(-32000)
            tmpRs.Open(strSQL, adoTempCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

            If Not tmpRs.EOF Then
                lngJRID = CLng(tmpRs.Fields("ID").Value)
            Else
                ' Without a form line the whole transaction, including the first reversal, is
                ' rolled back and False is returned.
                HandleError_RollBackDentalContractATB(adoTempCon)
                Return False
            End If

            tmpRs.Close()
            tmpRs = Nothing
            JOURNAL1.pAterforJournal(CInt(lngJRID), reversed, -1, adoTempCon, -1)

            'Slett blankettdataene
            adoTempCon.Execute("DELETE FROM Abonnement WHERE Contract_ID = " & seDentalCareContractID)
            ' Message and diagnosis rows that refer to the contract are deleted before the
            ' contract row itself.
            adoTempCon.Execute("DELETE FROM SeDentalCareContractMessage WHERE SeDentalCareContract_ID = " & seDentalCareContractID)
            adoTempCon.Execute("DELETE FROM SeDentalCareContractDiagnosis WHERE SeDentalCareContract_ID = " & seDentalCareContractID)
            adoTempCon.Execute("DELETE FROM SeDentalCareContract WHERE SeDentalCareContractID = " & seDentalCareContractID)

            'Forhindre person peke til et ikke-eksisterende abonnement
            adoTempCon.Execute("UPDATE Journal SET AID = NULL WHERE AID = " & AID)

            'Dersom "JA, skal avsluttes fra nå" valgt skal ikke abostatus endres
            If Not bSubscriptionSentToFk OrElse Not dentalContractIsCancelled Then
                ' This is skipped only when the subscription was sent and Försäkringskassan
                ' already shows the contract as cancelled. Because the Abonnement and contract
                ' rows were deleted above in the same transaction, the contract updates in
                ' CancelDentalContractInOpus find no rows. What still takes effect is the patient
                ' reset and the in-memory update.
                CancelDentalContractInOpus(adoTempCon, seDentalCareContractID)
            End If

            ' The commit happens only after every step has succeeded.
            adoTempCon.CommitTrans()
            adoTempCon.Close()
            adoTempCon = Nothing

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Return True
        Catch ex As Exception
            'Feilmelding vil bli vist i HandleError_RollBackDentalContractATB.
            HandleError_RollBackDentalContractATB(adoTempCon)
            Return False
        End Try
    End Function

    Public Function RollBackDentalContractRow(lngJRID As Long, AID As Integer, form As OPUS.UI.General.frmBase) As Boolean
        Dim adoTempCon As ADODB.Connection = Nothing
        Dim reversed As Boolean = True
        Dim dentalContractIsCancelled As Boolean
        Dim seDentalCareContractID As Integer = 0

        Try
            ' Unlike RollBackDentalContractATB, this never checks whether the subscription was
            ' sent, so any open contract needs the day code and the cancel request. Both lookups
            ' here use the shared connection, outside the transaction.
            seDentalCareContractID = GetSeDentalCareContractID(AID)
            dentalContractIsCancelled = IsDentalContractCancelledOrClosed(AID)

            If Not dentalContractIsCancelled Then
                If Not OkToReverseSubscription(form) OrElse Not CancelPatientDentalCareContract(seDentalCareContractID) Then
                    Return False
                End If
            End If

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            adoTempCon = New ADODB.Connection
            adoTempCon.ConnectionString = UpgradeSupport.AdoCon.ConnectionString
            adoTempCon.CommandTimeout = 200
            adoTempCon.Open()
            adoTempCon.BeginTrans()
            ' Only this one journal line is reversed; no form line is looked up and no contract
            ' rows are deleted.
            JOURNAL1.pAterforJournal(CInt(lngJRID), reversed, -1, adoTempCon, -1)

            If Not dentalContractIsCancelled Then
                ' A contract that is already cancelled at Försäkringskassan keeps its status in
                ' the local database.
                CancelDentalContractInOpus(adoTempCon, seDentalCareContractID)
            End If

            adoTempCon.CommitTrans()
            adoTempCon.Close()
            adoTempCon = Nothing

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Return True
        Catch ex As Exception
            'Feilmelding vil bli vist i HandleError_RollBackDentalContractATB.
            HandleError_RollBackDentalContractATB(adoTempCon)
            Return False
        End Try
    End Function
End Module
