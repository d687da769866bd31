Option Strict Off
Option Explicit On
' Left out: members moved unchanged out of Svensk.2.2.vb; they wait for members of left-out code pAterforJournal; what stands nowhere: UiTandenMain.
' Re-checked s7-T (with today's forms in): 3 wait, none compiles yet; first errors: RollBackDentalContractATB, RollBackDentalContractRow: BC30451 'CancelPatientDentalCareContract' is not declared; CancelPatientDentalCareContract: BC30002 Type 'UiTandenMain' is not defined.
' Re-checked s9-norsk: 3 wait; first error: CancelPatientDentalCareContract: BC30002 Type 'UiTandenMain' is not defined (032 leaves both copies out: 009's DentalWebService.TandenModifyDentalCareContract_V4 waits).
Imports OPUS.UI.General
Imports OPUS.Data.Main
Imports OPUS.DataAccess.Dental
Imports DataTable = System.Data.DataTable
Imports OPUS.[Global]
Imports OPUS.UI.Main.Tanden
Imports Rallavik.ERecept
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Module Svensk
    Private Function CancelPatientDentalCareContract(seDentalCareContractId As Integer) As Boolean
        Dim uiMain As UiTandenMain = New UiTandenMain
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

            If bSubscriptionSentToFk Then
                strSQL = "SELECT * FROM SeDentalCareContractMessage WHERE SeDentalCareContractMessageID = " & RefTBID
                rsJr.Open(strSQL, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

                If Not rsJr.EOF Then
                    seDentalCareContractID = CInt(rsJr.Fields("SeDentalCareContract_ID").Value)
                    dentalContractIsCancelled = IsDentalContractCancelledOrClosed(AID)

                    If Not dentalContractIsCancelled AndAlso (Not OkToReverseSubscription(form) OrElse Not CancelPatientDentalCareContract(seDentalCareContractID)) Then
                        Return False
                    End If
                End If
            End If

            rsJr.Close()
            rsJr = Nothing

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            adoTempCon = New ADODB.Connection
            adoTempCon.ConnectionString = UpgradeSupport.AdoCon.ConnectionString
            adoTempCon.CommandTimeout = 200
            adoTempCon.Open()
            adoTempCon.BeginTrans()
            JOURNAL1.pAterforJournal(CInt(lngJRID), reversed, -1, adoTempCon, -1)

            'Finn blanket-ID for å reversere den
            tmpRs = New ADODB.Recordset
            strSQL = "SELECT ID ,Kode,Fakturert,PID From Journal WHERE InsuranceSystem = 200807 AND Kode = 32005 AND RefTBID = " & RefTBID & " AND PID = " & FinnTVRPID(-32000)
            tmpRs.Open(strSQL, adoTempCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

            If Not tmpRs.EOF Then
                lngJRID = CLng(tmpRs.Fields("ID").Value)
            Else
                HandleError_RollBackDentalContractATB(adoTempCon)
                Return False
            End If

            tmpRs.Close()
            tmpRs = Nothing
            JOURNAL1.pAterforJournal(CInt(lngJRID), reversed, -1, adoTempCon, -1)

            'Slett blankettdataene
            adoTempCon.Execute("DELETE FROM Abonnement WHERE Contract_ID = " & seDentalCareContractID)
            adoTempCon.Execute("DELETE FROM SeDentalCareContractMessage WHERE SeDentalCareContract_ID = " & seDentalCareContractID)
            adoTempCon.Execute("DELETE FROM SeDentalCareContractDiagnosis WHERE SeDentalCareContract_ID = " & seDentalCareContractID)
            adoTempCon.Execute("DELETE FROM SeDentalCareContract WHERE SeDentalCareContractID = " & seDentalCareContractID)

            'Forhindre person peke til et ikke-eksisterende abonnement
            adoTempCon.Execute("UPDATE Journal SET AID = NULL WHERE AID = " & AID)

            'Dersom "JA, skal avsluttes fra nå" valgt skal ikke abostatus endres
            If Not bSubscriptionSentToFk OrElse Not dentalContractIsCancelled Then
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

    Public Function RollBackDentalContractRow(lngJRID As Long, AID As Integer, form As OPUS.UI.General.frmBase) As Boolean
        Dim adoTempCon As ADODB.Connection = Nothing
        Dim reversed As Boolean = True
        Dim dentalContractIsCancelled As Boolean
        Dim seDentalCareContractID As Integer = 0

        Try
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
            JOURNAL1.pAterforJournal(CInt(lngJRID), reversed, -1, adoTempCon, -1)

            If Not dentalContractIsCancelled Then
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
