Option Strict Off
Option Explicit On
' Left out: members moved unchanged out of MainOpus.4.vb; they wait for the forms/reports InngGiro2, Notatblokk, Reseptutskrift, SetExaminationInterval, Utestående (issues 14, 15); members of left-out code ExaminationReimbursementIsValid, PasVelg; what stands nowhere: DoRefreshDentalForms, Kassa.
' Re-checked s7-T: StartUtestående and StartNotatblokk (MainOpus.4.vb) came back. 1 wait; first errors: CheckExaminationInterval: BC30002 Type 'SetExaminationInterval' is not defined.
Imports ADODB
Imports OPUS.UI
Imports OPUS.UI.General
Imports OPUS.[Global]
Imports OPUS.Data.Main
Imports Rallavik.BusinessLogic
Imports ActiveReports
Imports OPUS.LIS
Imports OPUS.GalbemexLink
Imports OPUS.Kassa
Imports VBA = Microsoft.VisualBasic.Compatibility
Imports System.Drawing.Printing
Imports System.Linq

Partial Module MainOpus
    Public Sub CheckExaminationInterval()
        Dim sSQL As String

        Dim rs As Object = New ADODB.Recordset
        Dim bDoRefresh As Boolean

        ' SAA01 and SAA02 rows after 2015 count, and SAA03 rows only from treatment year 2017,
        ' using Dato when BehDato is empty. The inner join leaves out rows whose BID has no
        ' EmployeeActor.
        sSQL = "SELECT ID, FaktID , Fordeling, " & _
                    "        BetID , " & _
                    "       TVRID , " & _
                    "       Hon , " & _
                    "       FKHon2 , " & _
                    "       FKHon , " & _
                    "       CodeX , " & _
                    "       Tekst , " & _
                    "       UtskTekst , " & _
                    "       TakstIDText , " & _
                    "       RefDato , " & _
                    "       Dato , " & _
                    "       BehDato , " & _
                    "       BID , " & _
                    "       RID , " & _
                    "       Tann , " & _
                    "       PID , " & _
                    "       Debitering , " & _
                    "       AdditionalCharge , " & _
                    "       ForhojdErs , " & _
                    vbTab & "      ExaminationInterval," & _
                    "        ea.ProviderID FROM Journal INNER JOIN EmployeeActor ea ON Journal.BID = ea.EmployeeLicenseID WHERE " & _
                    " PID = {0} " & _
                    "   AND (ISNUmeric(fordeling) = 1 AND Fordeling > 1) " & _
                    "    AND (Dato > '2015-01-01' AND (TakstIDText = 'SAA01' OR TakstIDText = 'SAA02' OR (TakstIDText = 'SAA03' AND Year(ISNULL(BehDato, Dato)) >= 2017))) " & _
                    "   AND FaktId IS NULL"
        bDoRefresh = False
        rs.Open(String.Format(sSQL, GLBPID), AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
        If Not rs.EOF Then
            While Not rs.EOF
                If IsDBNull(rs.Fields("ExaminationInterval").Value) Then
                    ' The dialog gets the open recordset positioned on this row, so the FkHon
                    ' check below reads that same row.
                    Dim setInterval As New SetExaminationInterval(rs)
                    setInterval.ShowDialog()
                End If
                ' Only rows with reimbursement are checked, and an invalid one gets FkHon 0.
                ' Intervals 12 and 24 are passed as two separate flags.
                If rs.Fields("FkHon").Value > 0 Then
                    Dim id As Integer = rs.Fields("ID").Value
                    ' BehDato must be set here, because CDate of DBNull throws.
                    Dim valid As Boolean = ExaminationReimbursementIsValid(id, rs.Fields("TakstIdText").Value, CDate(rs.Fields("BehDato").Value), (rs.Fields("ExaminationInterval").Value = 12), (rs.Fields("ExaminationInterval").Value = 24), CBool(rs.Fields("Fordeling").Value = 2))
                    If Not valid Then
                        rs.Fields("FkHon").Value = 0
                        rs.Update()
                        bDoRefresh = True
                    End If
                End If
                rs.MoveNext()
            End While
        End If
        rs.Close()
        ' Hvis vi har endret FkHon, kjør 
        If bDoRefresh Then
            OpusGlobal.Instance().DoRefreshDentalForms(Nothing, False, False)
        End If


    End Sub
End Module
