Option Strict Off
Option Explicit On
' Left out: members moved unchanged out of JOURNAL1.7.vb; they wait for members of left-out code GetToothName, HentSisteOvfID; what stands nowhere: Lang, RecordIsExportedToKasseDagbok.
' Re-checked s7-T (with today's forms in): 1 wait, none compiles yet; first errors: CheckDeleteEconomicSoftware: BC30451 'RecordIsExportedToKasseDagbok' is not declared.
Imports System.Collections.Generic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports OPUS.UI.General

Partial Module JOURNAL1

    ''' <summary>
    ''' Entries with code 2100, 2000 or 22000, a nonzero amount or an invoice ID are refused when
    ''' their ID is at or below HentSisteOvfID() and strStatus is not "P". They are also refused
    ''' when RecordIsExportedToKasseDagbok holds and the objJr status is not "P". Both export checks
    ''' run only when that first group holds.
    ''' </summary>
    Public Function CheckDeleteEconomicSoftware(ByVal lngJRID As Integer, ByVal lngKode As Integer, ByVal dblAmount As Double, ByVal lngFaktID As Integer, ByVal strStatus As String) As Boolean

        'Checks if record may be deleted
        'CODE 2100, 2000 and 22000 CAN'T BE DELETED
        'CAN'T DELETE RECORDS IF THIS IS THE LAST RECORD EXPORTED
        'OPUS VERSION 10 AND HIGER


        If (lngKode = 2100 Or lngKode = 22000 Or lngKode = 2000 Or dblAmount <> 0 _
            Or lngFaktID > 0) _
            AndAlso (HentSisteOvfID() >= lngJRID And strStatus <> "P") Then
            UserMessage.ShowWarning(LoadResString(4048))
            CheckDeleteEconomicSoftware = False

        ElseIf (lngKode = 2100 Or lngKode = 22000 Or lngKode = 2000 Or dblAmount <> 0 _
        Or lngFaktID > 0) _
        AndAlso (RecordIsExportedToKasseDagbok(lngJRID) And objJr.rs.Fields("Status").Value <> "P") Then
            ' When ProgRegn10 or ProgRegn11 holds, message 4048 is shown as in the first branch;
            ' otherwise 4161.
            If ProgRegn10() Or ProgRegn11() Then
                UserMessage.ShowWarning(LoadResString(4048))
                CheckDeleteEconomicSoftware = False
            Else
                UserMessage.ShowWarning(LoadResString(4161))
                CheckDeleteEconomicSoftware = False
            End If

        Else
            CheckDeleteEconomicSoftware = True

        End If

    End Function
End Module
