Option Strict Off
Option Explicit On
' Left out: members moved unchanged out of modFaktura.9.vb; they wait for the forms/reports rptIsKvittering, rptIsMinikvittering, rptMinikvittering, rptTVR99 (issues 14, 15); members of left-out code HentRapportTekst, PrintReport, PrintTVRLines.
' Re-checked s7-T (with today's forms in): 1 wait, none compiles yet; first errors: PrintTVR99: BC30456 'ReReport' is not a member of 'PrintType'.
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.UI.General

Partial Module modFaktura
    Public Sub PrintTVR99(ByRef PID As Integer, ByRef TVRID As Integer, ByRef RID As Integer, Optional ByRef lngFaktID As Integer = 0)
        Dim rpt As rptTVR99
        On Error Resume Next
        rpt = New rptTVR99
        With rpt
            ' A non-zero invoice id takes precedence, and TVRID and PID are then not set.
            If lngFaktID <> 0 Then
                .FaktID = lngFaktID
            Else
                .TVRID = TVRID
                .PID = PID
            End If
        End With
        PrintUI.PrintReport(rpt, PrintType.ReReport)
        rpt = Nothing
    End Sub
End Module
