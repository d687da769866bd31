Option Strict Off
Option Explicit On
' Left out: members moved unchanged out of Norsk.30.vb; they wait for what stands nowhere: OpuslangTyper, aBitt.
' Re-checked s7-T (with today's forms in): 3 wait, none compiles yet; first errors: IsFrikortRef24, IsFrikortRef15: BC30456 'aBitt' is not a member of 'Norsk.OpusNRefType15'; ThGruppe: BC30451 'OpuslangTyper' is not declared.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Module Norsk
    Public Function IsFrikortRef24(ByVal Ref As OpusNRefType15, Optional ByVal TakstNr As String = "") As Boolean
        'Sjekker om det er Takstkort
        Select Case Ref
            Case OpusNRefType15.PerioB, OpusNRefType15.Bitt, OpusNRefType15.aBitt, OpusNRefType15.BittF
                IsFrikortRef24 = True
            Case Else
                IsFrikortRef24 = False
        End Select
    End Function

    Public Function IsFrikortRef15(ByVal Ref As OpusNRefType15, Optional ByVal TakstNr As String = "") As Boolean
        'Sjekker om det er Takstkort
        Select Case Ref
            Case OpusNRefType15.Bitt, OpusNRefType15.aBitt, OpusNRefType15.BittF
                IsFrikortRef15 = True
            Case Else
                IsFrikortRef15 = False
        End Select
    End Function

    ''' <summary>
    ''' An explicit group wins: any "B…" becomes "B", C1, C2 and E are kept, and every other value
    ''' is replaced by an age-based group. Returns "" when there is no usable group and no date
    ''' after OA date zero.
    ''' </summary>
    Public Function ThGruppe(ByVal Gruppe As String, ByVal FDato As Date) As String
        ThGruppe = ""
        If Not Left(Gruppe, 1) = "B" And Not Gruppe = "C1" And Not Gruppe = "C2" And Not Gruppe = "E" Then Gruppe = ""
        If Gruppe <> "" Then
            If Left(Gruppe, 1) = "B" Then Gruppe = "B"
            ThGruppe = Gruppe
        ElseIf IsDate(FDato) And FDato > Date.FromOADate(0) Then
            Select Case UpgradeSupport.OpusLang
                Case OpuslangTyper.Norsk
                    ' Age is the difference in calendar years, not exact age. Someone born 31 Dec
                    ' 2005 counts the same as someone born 1 Jan 2005, and a future date gives a
                    ' negative value, which falls into the youngest group.
                    If Year(Now) - Year(FDato) <= 19 Then
                        ThGruppe = "A"
                    ElseIf Year(Now) - Year(FDato) > 19 Then
                        ThGruppe = "F"
                    End If
                Case Else
                    ' Other languages: 0-2 gives A1, 3-18 gives A2, 19-20 gives D, and above 20
                    ' gives F.
                    If Year(Now) - Year(FDato) <= 2 Then
                        ThGruppe = "A1"
                    ElseIf Year(Now) - Year(FDato) <= 18 Then
                        ThGruppe = "A2"
                    ElseIf Year(Now) - Year(FDato) <= 20 Then
                        ThGruppe = "D"
                    ElseIf Year(Now) - Year(FDato) > 20 Then
                        ThGruppe = "F"
                    End If
            End Select
        End If
    End Function
End Module
